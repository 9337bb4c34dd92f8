' Fills an email template with the values of one grid row and sends it over SMTP from the
' identity's default mail account. EnviarCorreo loads the template and replaces placeholders named
' after the grid's column headers. It then checks the recipient list and packs the result,
' including the sender account's settings, into a one-row DataTable. Enviar works through that
' table as a queue, building one MailMessage per row on a shared SmtpClient whose host and
' credentials change only when a row's account differs from the previous row's. Errors are logged
' through ControlErrores and are not raised to the caller.
Imports System.Net.Mail
Imports Recursos.Comun
Imports System.Threading
Imports System.Windows.Forms

Namespace EnviosEmail
Public Class EnvioEmail
    ''' <summary>
    ''' Placeholders take the form &lt;#Header#&gt;, where Header is a column's HeaderText in the
    ''' row's DataGridView. If the template or the default account is missing, the method returns
    ''' without sending. If the recipients fail validation, Enviar still runs, but on an empty
    ''' table, so nothing is sent.
    ''' </summary>
    Sub EnviarCorreo(ByVal idPlantillaEmail As Integer, ByVal destinatario As String, ByVal idIdentidad As Integer, ByVal myDataGridViewRow As DataGridViewRow)

        Dim myDataTableCorreo As DataTable
        Dim myDataTableCorreoEnvio As DataTable
        Dim strAsunto As String
        Dim strDestinatario As String
        Dim strAdjunto As String
        Dim strCc As String
        Dim strCco As String
        Dim strMensaje As String
        Dim i As Integer
        Dim myDataRowCorreo As DataRow
        Dim myDataRowEnvio As DataRow
        Dim myDataTableIdentidadCorreo As DataTable
        Dim myArray As New ArrayList
        Dim validacion As Boolean
        Dim id As Integer = 0
        Dim strDescripcion As String = String.Empty

        Try
            myDataTableCorreo = Datos.Select("up_PlantillasEmails_Select", "@IdPlantillaEmail", idPlantillaEmail)
            If myDataTableCorreo Is Nothing OrElse myDataTableCorreo.Rows.Count = 0 Then Exit Sub
            ' The send table has the column layout Enviar reads by name. Enviar does not read
            ' Fecha, ConAdjunto, Id, IdOrigenImpresion, FormularioPadre or Descripcion.
            myDataTableCorreoEnvio = New DataTable
            myDataTableCorreoEnvio.Columns.Add("Email", GetType(String))
            myDataTableCorreoEnvio.Columns.Add("Asunto", GetType(String))
            myDataTableCorreoEnvio.Columns.Add("Mensaje", GetType(String))
            myDataTableCorreoEnvio.Columns.Add("Adjunto", GetType(String))
            myDataTableCorreoEnvio.Columns.Add("CC", GetType(String))
            myDataTableCorreoEnvio.Columns.Add("CCO", GetType(String))
            myDataTableCorreoEnvio.Columns.Add("Fecha", GetType(Date))
            myDataTableCorreoEnvio.Columns.Add("Remitente", GetType(String))
            myDataTableCorreoEnvio.Columns.Add("RemitenteVisualizar", GetType(String))
            myDataTableCorreoEnvio.Columns.Add("ConfirmacionEntrega", GetType(Boolean))
            myDataTableCorreoEnvio.Columns.Add("ConAdjunto", GetType(String))
            myDataTableCorreoEnvio.Columns.Add("Id", GetType(Int32))
            myDataTableCorreoEnvio.Columns.Add("IdOrigenImpresion", GetType(Int32))
            myDataTableCorreoEnvio.Columns.Add("FormularioPadre", GetType(String))
            myDataTableCorreoEnvio.Columns.Add("Descripcion", GetType(String))
            ' Only the first row the template query returns is used. Of the template fields, only
            ' Adjunto gets an empty-string default when it is null.
            myDataRowCorreo = myDataTableCorreo.Rows(0)
            id = 0
            strDescripcion = String.Empty
            strAsunto = myDataRowCorreo("Asunto")
            strDestinatario = destinatario
            strAdjunto = Datos.IsNullOrNothing(myDataRowCorreo("Adjunto"), "")
            strCc = myDataRowCorreo("Cc")
            strCco = myDataRowCorreo("Cco")
            strMensaje = myDataRowCorreo("Mensaje")
            For i = 0 To myDataGridViewRow.Cells.Count - 1
                If Not myDataGridViewRow.Cells(i).Value Is Nothing Then
                    ' Replace uses binary comparison by default, so a placeholder must match the
                    ' header text exactly, including case.
                    strDestinatario = Replace(strDestinatario, "<#" + myDataGridViewRow.DataGridView.Columns(i).HeaderText + "#>", myDataGridViewRow.Cells(i).Value.ToString)
                    strAsunto = Replace(strAsunto, "<#" + myDataGridViewRow.DataGridView.Columns(i).HeaderText + "#>", myDataGridViewRow.Cells(i).Value.ToString)
                    ' The body is stored as HTML, so its placeholders appear escaped. A header
                    ' "Código" is looked for as "&lt;#C&oacute;digo#&gt;". Cell values go in
                    ' HTML-escaped.
                    strMensaje = Replace(strMensaje, "&lt;#" + HtmlEncode(myDataGridViewRow.DataGridView.Columns(i).HeaderText) + "#&gt;", Net.WebUtility.HtmlEncode(myDataGridViewRow.Cells(i).Value.ToString))
                    strAdjunto = Replace(strAdjunto, "<#" + myDataGridViewRow.DataGridView.Columns(i).HeaderText + "#>", myDataGridViewRow.Cells(i).Value.ToString)
                    strCc = Replace(strCc, "<#" + myDataGridViewRow.DataGridView.Columns(i).HeaderText + "#>", myDataGridViewRow.Cells(i).Value.ToString)
                    strCco = Replace(strCco, "<#" + myDataGridViewRow.DataGridView.Columns(i).HeaderText + "#>", myDataGridViewRow.Cells(i).Value.ToString)
                End If
            Next

            If strDestinatario = "" OrElse Datos.RegExp.ValidarExpresion(strDestinatario, "^(?<Email>[\w._%-]+@(?:[\w_-]+\.)+[\w_%-]{2,7})(\s*;\s*(?<Email>[\w._%-]+@(?:[\w_-]+\.)+[\w_%-]{2,7}))*$") = False Then
                validacion = False
            Else
                validacion = True
            End If

            ' Both checks must pass: the pattern check and the accented-vowel check in
            ' ValidarEmail.
            If validacion And ValidarEmail(strDestinatario) Then

                ' The @Predeterminado flag of 1 selects the identity's default account, and only
                ' the first returned row is used.
                myDataTableIdentidadCorreo = Datos.Select("up_SeguridadUnificada_Identidad_Correos_Select", "@IdIdentidad", idIdentidad, "@Predeterminado", 1)
                If myDataTableIdentidadCorreo Is Nothing OrElse myDataTableIdentidadCorreo.Rows.Count = 0 Then
                    Exit Sub
                End If
                myDataRowEnvio = myDataTableCorreoEnvio.NewRow
                myDataRowEnvio("Email") = strDestinatario
                myDataRowEnvio("Asunto") = strAsunto
                myDataRowEnvio("Mensaje") = strMensaje
                myDataRowEnvio("Adjunto") = strAdjunto
                ' ConAdjunto records "Sí" whenever an attachment path was configured, even if the
                ' file does not exist; Enviar checks existence separately.
                If strAdjunto = "" Then
                    myDataRowEnvio("ConAdjunto") = "No"
                Else
                    myDataRowEnvio("ConAdjunto") = "Sí"
                End If
                myDataRowEnvio("CC") = strCc
                myDataRowEnvio("CCO") = strCco
                myDataRowEnvio("Fecha") = Now
                ' Enviar splits this string on ';' and reads the values by position: 0 user, 1
                ' password, 2 SMTP server, 3 SSL flag. The order here must stay in step with that.
                myDataRowEnvio("Remitente") = myDataTableIdentidadCorreo.Rows(0)("Usuario").ToString & ";" & myDataTableIdentidadCorreo.Rows(0)("Contraseña").ToString & ";" & myDataTableIdentidadCorreo.Rows(0)("ServidorSMTP").ToString & ";" & myDataTableIdentidadCorreo.Rows(0)("SSL").ToString
                myDataRowEnvio("RemitenteVisualizar") = CStr(myDataTableIdentidadCorreo.Rows(0)("Cuenta"))
                myDataRowEnvio("ConfirmacionEntrega") = CBool(myDataRowCorreo("ConfirmacionEntrega"))

                myDataRowEnvio("Id") = id
                myDataRowEnvio("Descripcion") = strDescripcion
                myDataTableCorreoEnvio.Rows.Add(myDataRowEnvio)
            End If
            myArray.Clear()
            ' Runs even when validation failed and no row was added; with an empty table Enviar's
            ' loop body never executes.
            Enviar(myDataTableCorreoEnvio)
            myDataRowCorreo = Nothing
        Catch ex As Exception
            ControlErrores.LogModulo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Takes ownership of the rows: each one is removed as it is processed, so the table is empty
    ''' or holds only failed rows when this returns. Only an error from Send is retried. Any other
    ''' exception while building a message goes to the outer Catch and ends the whole batch.
    ''' </summary>
    Private Sub Enviar(ByVal myDataTableEnvio As DataTable)
        Dim mySmtpClient As SmtpClient = Nothing
        Dim myMailMessage As MailMessage
        Dim strAdjunto() As String
        Dim i As Integer
        Dim myArray As ArrayList
        Dim myNetworkCredential As Net.NetworkCredential
        Dim myAttachment As Attachment
        Dim strRemitente() As String
        Dim ServidorSTMP As String = String.Empty
        Dim UsuarioSTMP As String = String.Empty
        Dim ContraseñaSTMP As String = String.Empty
        Dim myAlternateView As AlternateView
        Dim myMailAddress As MailAddress
        Dim myDataRow As DataRow
        Dim fallosSeguidos As Integer = 0
        Try
            myArray = New ArrayList
            myNetworkCredential = New Net.NetworkCredential
            mySmtpClient = New SmtpClient
            i = 0
            ' Rows are consumed from the front. A successful send drops row 0. A failed send
            ' appends a copy of row 0 at the end and then drops it. The loop ends once every row
            ' has been sent, or once every queued row has failed in turn since the last success.
            While myDataTableEnvio.Rows.Count > 0
                strRemitente = Split(myDataTableEnvio.Rows(0)("Remitente").ToString, ";")
                ' ServidorSTMP, UsuarioSTMP and ContraseñaSTMP hold the previous row's values and
                ' start empty. The first row therefore always sets the host, and later rows change
                ' it only when the server differs.
                If Not strRemitente(2) = ServidorSTMP Then
                    mySmtpClient.Host = strRemitente(2)
                End If

                ' The same NetworkCredential instance is updated and reassigned, so the client
                ' always uses the latest row's user and password.
                If Not strRemitente(0) = UsuarioSTMP OrElse Not strRemitente(1) = ContraseñaSTMP Then
                    myNetworkCredential.UserName = strRemitente(0)
                    myNetworkCredential.Password = strRemitente(1)
                    mySmtpClient.Credentials = myNetworkCredential
                End If

                ' The fourth field must convert with CInt. A value of 1 enables SSL and any other
                ' integer disables it.
                If CInt(strRemitente(3)) = 1 Then
                    mySmtpClient.EnableSsl = True
                Else
                    mySmtpClient.EnableSsl = False
                End If

                UsuarioSTMP = strRemitente(0)
                ContraseñaSTMP = strRemitente(1)
                ServidorSTMP = strRemitente(2)

                myMailMessage = New MailMessage
                myMailMessage.IsBodyHtml = True
                ' The display account becomes the From address. A value MailAddress cannot parse
                ' throws here, which ends the batch rather than requeuing the row.
                myMailAddress = New MailAddress(myDataTableEnvio.Rows(0)("RemitenteVisualizar").ToString)
                myMailMessage.From = myMailAddress
                ' The body goes as a UTF-8 HTML alternate view with Base64 transfer encoding.
                myAlternateView = AlternateView.CreateAlternateViewFromString(Datos.IsNull(myDataTableEnvio.Rows(0)("Mensaje"), ""), System.Text.Encoding.UTF8, "text/html")
                myAlternateView.TransferEncoding = Net.Mime.TransferEncoding.Base64
                myMailMessage.AlternateViews.Add(myAlternateView)

                ' Each piece is added as it comes, and any that MailAddressCollection rejects is
                ' dropped silently. If none is accepted, Send fails for lack of recipients and the
                ' row takes the retry path.
                For Each cadenadestinatario In Split(myDataTableEnvio.Rows(0)("Email"), ";")
                    Try
                        myMailMessage.To.Add(cadenadestinatario)
                    Catch ex As Exception

                    End Try
                Next

                ' Each CC piece is checked on its own against the same pattern as the recipient.
                ' Empty or non-matching pieces are skipped silently. BCC below follows the same
                ' rule.
                For Each cadenaCc In Split(Datos.IsNull(myDataTableEnvio.Rows(0)("CC"), ""), ";")
                    If Not cadenaCc = "" Then
                        If Datos.RegExp.ValidarExpresion(cadenaCc, "^(?<Email>[\w._%-]+@(?:[\w_-]+\.)+[\w_%-]{2,7})(\s*;\s*(?<Email>[\w._%-]+@(?:[\w_-]+\.)+[\w_%-]{2,7}))*$") Then
                            myMailMessage.CC.Add(cadenaCc)
                        End If
                    End If
                Next

                For Each cadenaCco In Split(Datos.IsNull(myDataTableEnvio.Rows(0)("CCO"), ""), ";")
                    If Not cadenaCco = "" Then
                        If Datos.RegExp.ValidarExpresion(cadenaCco, "^(?<Email>[\w._%-]+@(?:[\w_-]+\.)+[\w_%-]{2,7})(\s*;\s*(?<Email>[\w._%-]+@(?:[\w_-]+\.)+[\w_%-]{2,7}))*$") Then
                            myMailMessage.Bcc.Add(cadenaCco)
                        End If
                    End If
                Next

                myMailMessage.Subject = Datos.IsNull(myDataTableEnvio.Rows(0)("Asunto"), "")
                myMailMessage.Priority = MailPriority.Normal
                ' Attachment paths are separated by ';'.
                If Not Datos.IsNull(myDataTableEnvio.Rows(0)("Adjunto"), "") = "" Then
                    strAdjunto = Split(myDataTableEnvio.Rows(0)("Adjunto"), ";")
                    For Each cadena In strAdjunto
                        If Not cadena = "" Then
                            ' A file is attached only when Dir finds it; paths that do not exist
                            ' are skipped without error.
                            If Dir(cadena, FileAttribute.Archive) <> "" Then
                                myAttachment = New System.Net.Mail.Attachment(cadena)
                                myArray.Add(cadena)
                                myMailMessage.Attachments.Add(myAttachment)
                            End If
                        End If
                    Next
                End If

                If myDataTableEnvio.Rows(0)("ConfirmacionEntrega") Then
                    myMailMessage.DeliveryNotificationOptions = DeliveryNotificationOptions.OnSuccess
                End If

                Try
                    ' On success the consecutive-failure count resets, so rows that were requeued
                    ' earlier get another attempt.
                    mySmtpClient.Send(myMailMessage)
                    i = i + 1
                    fallosSeguidos = 0
                Catch ex As Exception
                    ' On failure the row waits one second, is logged, and is copied column by
                    ' column to the end of the table. The Delete below then removes the original.
                    Thread.Sleep(1000)
                    fallosSeguidos = fallosSeguidos + 1
                    ControlErrores.LogModulo(ex)
                    myDataRow = myDataTableEnvio.NewRow
                    For indice = 0 To myDataTableEnvio.Columns.Count - 1
                        If myDataTableEnvio.Rows.Count > 0 Then
                            myDataRow.Item(indice) = myDataTableEnvio.Rows(0).Item(indice)
                        End If
                    Next
                    myDataTableEnvio.Rows.Add(myDataRow)
                End Try

                ' Disposing the message also releases its attachments, so the attached files are
                ' not left open between rows.
                myMailMessage.Dispose()
                myMailMessage = Nothing
                If myDataTableEnvio.Rows.Count > 0 Then

                    ' Delete followed by AcceptChanges removes the row, so the next pass reads the
                    ' following row at index 0.
                    myDataTableEnvio.Rows(0).Delete()
                    myDataTableEnvio.AcceptChanges()
                End If
                ' With one row that fails, the table goes from 1 row to 2 and back to 1, and 1 >=
                ' 1 stops the loop after a single attempt. With rows A and B where A fails and B
                ' succeeds, the queue becomes B, A', then A'. The count resets on B's success, so
                ' A' is tried once more, and its failure makes 1 >= 1.
                If fallosSeguidos > 0 AndAlso fallosSeguidos >= myDataTableEnvio.Rows.Count Then
                    Exit While
                End If
            End While

            ' Setting the client to Nothing after disposing it keeps the Finally block from
            ' disposing it again. The Finally block covers the path where an exception skips this
            ' line.
            mySmtpClient.Dispose()
            mySmtpClient = Nothing
        Catch ex As Exception
            ControlErrores.LogModulo(ex)
        Finally
            If Not mySmtpClient Is Nothing Then
                mySmtpClient.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns False if the text contains any of twenty accented vowels (acute or grave, lower or
    ''' upper case), and True otherwise. InStr returns the 1-based position, and a non-zero position
    ''' counts as True. Other characters such as ñ are not rejected here. If an error occurs, it is
    ''' logged and the result is False.
    ''' </summary>
    Private Function ValidarEmail(ByVal Email As String) As Boolean

        Try
            ValidarEmail = True

            If InStr(Email, "á") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "é") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "í") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "ó") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "ú") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "Á") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "É") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "Í") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "Ó") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "Ú") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "à") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "è") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "ì") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "ò") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "ù") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "À") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "È") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "Ì") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "Ò") Then
                ValidarEmail = False
                Exit Function
            End If
            If InStr(Email, "Ù") Then
                ValidarEmail = False
                Exit Function
            End If

        Catch ex As Exception
            ControlErrores.LogModulo(ex)
            ValidarEmail = False
        End Try

    End Function

    ''' <summary>
    ''' Produces the escaped form of a column header so it matches placeholders in the HTML-stored
    ''' body. Only the fourteen characters listed are replaced with named entities. Every other
    ''' character, including '&amp;' and '&lt;', passes through unchanged.
    ''' </summary>
    Private Function HtmlEncode(ByVal texto As String) As String
        texto = Replace(texto, "á", "&aacute;")
        texto = Replace(texto, "é", "&eacute;")
        texto = Replace(texto, "í", "&iacute;")
        texto = Replace(texto, "ó", "&oacute;")
        texto = Replace(texto, "ú", "&uacute;")
        texto = Replace(texto, "Á", "&Aacute;")
        texto = Replace(texto, "É", "&Eacute;")
        texto = Replace(texto, "Í", "&Iacute;")
        texto = Replace(texto, "Ó", "&Oacute;")
        texto = Replace(texto, "Ú", "&Uacute;")
        texto = Replace(texto, "º", "&ordm;")
        texto = Replace(texto, "€", "&euro;")
        texto = Replace(texto, "ñ", "&ntilde;")
        texto = Replace(texto, "Ñ", "&Ntilde;")
        Return texto
    End Function

End Class
End Namespace
