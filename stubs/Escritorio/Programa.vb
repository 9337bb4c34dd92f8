' Stands in for the desktop programs that the code hands work to and that these machines lack.
' The same program runs under the name of each: its own file name, or its first argument when the
' scripts of path/ start it as Escritorio.exe.
' - xdg-open (the desktop's opener of a file by its type) and explorer.exe (or Explorer): a window
'   naming the program and what it was asked to open (for a file, its name and size);
' - iexplore.exe: fetches the address it was given and shows the answer;
' - calc.exe: a window naming the calculator;
' - Actualizador<version>_0_Redist.exe, the updater's installer (<program folder>\Actualizacion):
'   ends at once;
' - LoaderActualizacion.exe, the updater's loader (program folder): shows what it was asked.
Imports System.Windows.Forms

Module Programa

    Sub Main(ByVal args As String())
        Dim programa As String = IO.Path.GetFileName(Reflection.Assembly.GetEntryAssembly().Location)
        If programa = "Escritorio.exe" AndAlso args.Length > 0 Then
            programa = args(0)
            args = args.Skip(1).ToArray()
        End If
        ' The installer ends at once, so the program goes on to start the loader.
        If programa.StartsWith("Actualizador") Then Return

        Dim lineas As New List(Of String) From {programa & ":"}
        For Each arg As String In args
            If programa = "iexplore.exe" Then
                lineas.Add(arg)
                lineas.Add(Pagina(arg))
            ElseIf IO.File.Exists(arg) Then
                lineas.Add(arg.Substring(arg.LastIndexOfAny({"/"c, "\"c}) + 1) & " (" & New IO.FileInfo(arg).Length & " bytes)")
            Else
                lineas.Add(arg)
            End If
        Next
        If args.Length = 0 Then lineas.Add("(sin argumentos)")

        Dim ventana As New Form With {.Text = programa, .Width = 560, .Height = 360}
        ventana.Controls.Add(New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both,
                                               .Text = String.Join(vbLf, lineas).Replace(vbCr, "").Replace(vbLf, vbCrLf)})
        Application.Run(ventana)
    End Sub

    ''' <summary>
    ''' The answer to a GET of the address, or the error that fetching it gave.
    ''' </summary>
    Private Function Pagina(ByVal direccion As String) As String
        Try
            Using cliente As New Net.WebClient With {.Encoding = Text.Encoding.UTF8}
                Return cliente.DownloadString(direccion)
            End Using
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

End Module
