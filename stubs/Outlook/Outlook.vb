' Stands in for Microsoft Outlook, which can't be had here: CreateObject("Outlook.Application")
' makes this Application (Mono's CreateObject finds it by its ProgId in the program's folder). A
' mail program: each mail sent is kept as an .eml file (with its attachments) in
' Application.CarpetaEnviados (<temp>/Office/Outlook/Enviados), each mail shown in
' Application.CarpetaMostrados (<temp>/Office/Outlook/Mostrados); SaveAs writes the same file
' where the program says.
Imports System.IO
Imports System.Net.Mail
Imports System.Runtime.InteropServices

Namespace StandIn.Outlook

    <ProgId("Outlook.Application")>
    Public Class Application

        Public Shared ReadOnly Property CarpetaEnviados As String = Path.Combine(Path.GetTempPath(), "Office", "Outlook", "Enviados")
        Public Shared ReadOnly Property CarpetaMostrados As String = Path.Combine(Path.GetTempPath(), "Office", "Outlook", "Mostrados")

        ''' <summary>Item type 0 is a mail.</summary>
        Public Function CreateItem(ByVal ItemType As Integer) As MailItem
            ' Outlook's CreateItem also makes appointments, contacts, tasks and other items for
            ' nonzero types; this stub makes only mails and throws for any other type.
            If ItemType <> 0 Then Throw New NotSupportedException("Sólo se crean correos (olMailItem).")
            Return New MailItem()
        End Function

        ''' <summary>
        ''' Empty here, while Outlook's Quit closes the application.
        ''' </summary>
        Public Sub Quit()
        End Sub
    End Class

    Public Class Attachments
        Inherits List(Of KeyValuePair(Of String, String))

        ''' <summary>
        ''' Outlook's Add reads the file at once and returns an Attachment object; this stub only
        ''' records the path and returns it, so a missing file fails later, when the mail is sent,
        ''' shown or saved.
        ''' </summary>
        Public Overloads Function Add(ByVal Source As String, Optional ByVal Type As Object = Nothing, Optional ByVal Position As Object = Nothing,
                                      Optional ByVal DisplayName As Object = Nothing) As String
            Add(New KeyValuePair(Of String, String)(Source, If(DisplayName Is Nothing, Path.GetFileName(Source), CStr(DisplayName))))
            Return Source
        End Function
    End Class

    Public Class MailItem
        Public Property [To] As String = String.Empty
        Public Property CC As String = String.Empty
        Public Property BCC As String = String.Empty
        Public Property Subject As String = String.Empty
        Public Property Body As String = String.Empty
        Public Property HTMLBody As String = String.Empty
        Public Property SentOnBehalfOfName As String = String.Empty
        Public Property ReadReceiptRequested As Boolean
        Public ReadOnly Property Attachments As New Attachments
        Public Property Sent As Boolean

        Public Sub Send()
            Sent = True
            Guardar(CarpetaNueva(Application.CarpetaEnviados))
        End Sub

        ''' <summary>
        ''' Modal is ignored and no window opens, unlike Outlook's Display.
        ''' </summary>
        Public Sub Display(Optional ByVal Modal As Object = Nothing)
            Guardar(CarpetaNueva(Application.CarpetaMostrados))
        End Sub

        ''' <summary>Writes the mail as a MIME message (type 3, olMSG, and every other type alike).</summary>
        Public Sub SaveAs(ByVal Path As String, Optional ByVal Type As Object = Nothing)
            Guardar(Path)
        End Sub

        Private Function CarpetaNueva(ByVal carpeta As String) As String
            Directory.CreateDirectory(carpeta)
            Return IO.Path.Combine(carpeta, DateTime.Now.ToString("yyyyMMddHHmmssfff") & "_" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".eml")
        End Function

        Private Sub Guardar(ByVal ruta As String)
            Dim carpeta As String = IO.Path.GetDirectoryName(ruta)
            If carpeta <> String.Empty Then Directory.CreateDirectory(carpeta)
            Using mensaje As New MailMessage()
                mensaje.From = New MailAddress(If(SentOnBehalfOfName <> String.Empty AndAlso SentOnBehalfOfName.Contains("@"), SentOnBehalfOfName, "outlook@localhost"))
                For Each direccion As String In Direcciones([To])
                    mensaje.To.Add(direccion)
                Next
                For Each direccion As String In Direcciones(CC)
                    mensaje.CC.Add(direccion)
                Next
                For Each direccion As String In Direcciones(BCC)
                    mensaje.Bcc.Add(direccion)
                Next
                mensaje.Subject = Subject
                mensaje.IsBodyHtml = HTMLBody <> String.Empty
                mensaje.Body = If(HTMLBody <> String.Empty, HTMLBody, Body)
                If ReadReceiptRequested Then mensaje.Headers.Add("Disposition-Notification-To", mensaje.From.Address)
                For Each adjunto As KeyValuePair(Of String, String) In Attachments
                    mensaje.Attachments.Add(New Attachment(adjunto.Key) With {.Name = adjunto.Value})
                Next
                EscribirMime(mensaje, ruta)
            End Using
        End Sub

        Private Shared Function Direcciones(ByVal lista As String) As IEnumerable(Of String)
            If String.IsNullOrEmpty(lista) Then Return New String() {}
            Return lista.Split(";"c, ","c).Select(Function(d) d.Trim()).Where(Function(d) d <> String.Empty)
        End Function

        ''' <summary>Writes the message through SmtpClient's pickup directory, then moves the .eml to the path.</summary>
        Private Shared Sub EscribirMime(ByVal mensaje As MailMessage, ByVal ruta As String)
            Dim recogida As String = IO.Path.Combine(IO.Path.GetTempPath(), "Office", "Outlook", "recogida_" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(recogida)
            Try
                Using cliente As New SmtpClient("localhost") With {.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory, .PickupDirectoryLocation = recogida}
                    If mensaje.To.Count + mensaje.CC.Count + mensaje.Bcc.Count = 0 Then mensaje.To.Add("sin-destinatario@localhost")
                    cliente.Send(mensaje)
                End Using
                Dim escrito As String = Directory.GetFiles(recogida).First()
                If File.Exists(ruta) Then File.Delete(ruta)
                File.Move(escrito, ruta)
            Finally
                Directory.Delete(recogida, True)
            End Try
        End Sub
    End Class

End Namespace
