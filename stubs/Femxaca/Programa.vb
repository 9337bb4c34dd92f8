' Stands in for the legacy program femxaca.exe ("Telrivel Captación"), which can't be had here.
' It shows a window naming the form and the arguments it was asked for
' (/m 1 /a <app> /f <form> /s <IdUsuario> /t <IdTipoUsuario> /o /z /y /ser <server> /bas <database>)
' and ends when the window is closed.
Imports System.Windows.Forms

Module Programa

    Sub Main(ByVal args As String())
        Dim argumentos As New Dictionary(Of String, String)
        Dim clave As String = Nothing
        For Each arg As String In args
            If arg.StartsWith("/") Then
                clave = arg.Substring(1)
                argumentos(clave) = String.Empty
            ElseIf clave IsNot Nothing Then
                argumentos(clave) = (argumentos(clave) & " " & arg).Trim()
            End If
        Next
        Dim formulario As String = If(argumentos.ContainsKey("f"), argumentos("f"), String.Empty)

        Dim ventana As New Form With {.Text = "Telrivel Captación - " & formulario, .Width = 480, .Height = 320}
        Dim lista As New ListBox With {.Dock = DockStyle.Fill}
        lista.Items.Add("Formulario: " & formulario)
        For Each par In argumentos
            lista.Items.Add("/" & par.Key & " " & par.Value)
        Next
        ventana.Controls.Add(lista)
        Application.Run(ventana)
    End Sub

End Module
