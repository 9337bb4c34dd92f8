Imports Recursos.Comun
Imports Recursos.Comun.Office

Namespace EnviosEmail

    ''' <summary>
    ''' Sends through Outlook. One GestorOutlook2 serves the whole run: InicializarProcesadoEmail
    ''' creates it and FinalizarProcesadoEmail releases it, so ProcesarEmail depends on the first
    ''' having run.
    ''' </summary>
    Public Class RemitenteEmailsOutlook
        Inherits RemitenteEmails

#Region " Declaraciones "

        Private myGestorOutlook As GestorOutlook2

#End Region 'Declaraciones

#Region " Métodos "

        Protected Overrides Sub InicializarProcesadoEmail()

            'Inicializar el gestor de outlook
            myGestorOutlook = New GestorOutlook2
            myGestorOutlook.Inicializar()

        End Sub

        Protected Overrides Sub ProcesarEmail(ByRef email As Email, ByRef listRegistrosRelacionados As List(Of DataRow), ByVal enviarSinvisualizar As Boolean, ByVal asignarAModuloArchivos As Boolean)
            'En el caso de usar outlook, adjuntarlo antes de enviarlo

            'Guardar el adjuntos en una colección de archivos adjuntos
            Dim coleccionAdjuntosAAdjuntar As New Office.ArchivoAdjuntoColeccion
            For Each adjunto As ArchivoAdjunto In email.Adjuntos
                ' Attachments with an empty path are left out.
                If adjunto.Ruta <> String.Empty Then
                    coleccionAdjuntosAAdjuntar.Add(adjunto.Ruta, adjunto.Nombre)
                End If
            Next

            'Enviar el mensaje de correo
            Dim resultEmail As Object

            If enviarSinvisualizar Then
                resultEmail = myGestorOutlook.EnviarMail(email.Para, email.CC, email.CCO, email.Asunto, email.Mensaje, coleccionAdjuntosAAdjuntar, String.Empty, False, email.SolicitarConfirmacionLectura)
            Else
                resultEmail = myGestorOutlook.MostrarMail(email.Para, email.CC, email.CCO, email.Asunto, email.Mensaje, coleccionAdjuntosAAdjuntar, String.Empty, True, email.SolicitarConfirmacionLectura)
            End If

            ' The mail item returned by either call is saved to a uniquely named .msg under the
            ' temporary Informes folder. It is then filed against every related record.
            If asignarAModuloArchivos Then
                'Generar el nombre del archivo con formato email
                Dim nombreArchivoTemporal As String = WindowsAPI.CogerCarpetaTemporalGalvara & "\Informes\" & "Email" & GeneraNombreArchivo() & ".msg"

                'Guadar el objeto MailItem
                Office.GuardarMailItem(resultEmail, nombreArchivoTemporal)

                'Asignar el email al module de archivos para todos los registros relacionados
                AsignarEmailAModuloArchivos(nombreArchivoTemporal, listRegistrosRelacionados)

            End If

        End Sub

        Protected Overrides Sub FinalizarProcesadoEmail()
            myGestorOutlook.Destruir()
        End Sub

#End Region 'Métodos

    End Class

End Namespace
