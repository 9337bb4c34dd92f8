' Loads the program's configuration DataSet from an XML file under GLOBAL_Ruta and writes it back;
' if the write fails for any reason, the user is offered an elevated restart or told which folder
' needs write access, depending on GLOBAL_ExigirPrivilegiosAdministrador.
Option Explicit On

Imports System.IO

Namespace Comun
Public Class Configuracion

    Public Shared Function Cargar() As DataSet

        Dim tDataset As New DataSet
        ' Errors from ReadXml, such as a missing file, are not caught and reach the caller.
        tDataset.ReadXml(GLOBAL_Ruta & "\" & GLOBAL_ArchivoConfiguracion)

        Return tDataset
    End Function

    Public Shared Sub Guardar(ByRef dataSet As DataSet)

        Try
            dataSet.WriteXml(GLOBAL_Ruta & "\" & GLOBAL_ArchivoConfiguracion)
        Catch
            'Este programa no tiene suficientes permisos para modificar los archivos de configuración.

            If GLOBAL_ExigirPrivilegiosAdministrador Then
                If MsgBox("Este programa no tiene permisos suficientes para modificar la configuración. El programa se reiniciará para ejecutarse con los permisos necesarios.", vbInformation + vbOKCancel, "Atención") = vbOK Then

                    Dim Dirfichero As String = GLOBAL_Ruta & "\" & GLOBAL_EnsambladoEntrada & ".exe"
                    Dim pro As New Process()

                    pro.StartInfo.FileName = Dirfichero
                    ' The runas verb asks Windows to start the same executable elevated; this
                    ' instance then exits without having written the DataSet.
                    pro.StartInfo.Verb = "runas"
                    pro.Start()

                    Application.Exit()
                End If

            Else
                Dim sCarpetaEscritura As String

                Try
                    ' GetParent returns Nothing for a root folder, which makes FullName throw; the
                    ' catch then names GLOBAL_Ruta itself.
                    sCarpetaEscritura = Directory.GetParent(GLOBAL_Ruta).FullName
                Catch
                    sCarpetaEscritura = GLOBAL_Ruta
                End Try

                MsgBox("Este programa no tiene permisos suficientes para modificar la configuración. Por favor arranque el programa con permisos de escritura en: " & sCarpetaEscritura, vbInformation, "Atención")
            End If

        End Try
    End Sub
End Class
End Namespace
