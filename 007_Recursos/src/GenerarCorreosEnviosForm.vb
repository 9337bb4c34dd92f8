' Keeps a queue of outgoing emails in a grid and sends them on a background thread. Rows arrive
' through the DataTable property or are reloaded on load from EnvioCorreos.xml in the parent
' folder of the all-users application data directory. The queue is written back to that file on
' close and after every ten successful sends. Iniciar starts or resumes the worker that runs
' EnviarCorreo, and Parar suspends it. The worker always handles row 0 and marshals to the UI
' thread to re-append a copy on failure (ReencolaFila), to record and remove row 0 (RefrescaGrid)
' and to update the counters (PonTextoLabelCorreo).
Imports System.Net
Imports System.Net.Mail
Imports Microsoft.VisualBasic.FileIO
Imports Recursos.Comun.Datos

Public Class GenerarCorreosEnviosForm
    Inherits Comun.ControlUX.GalvaraForm

    ''' <summary>
    ''' Holds the last table assigned through the property; the working queue is the grid's
    ''' DataSource.
    ''' </summary>
    Private myDataTable As DataTable

    Property DataTable() As DataTable
        Get
            Return myDataTable
        End Get
        Set(ByVal value As DataTable)

            myDataTable = value

            ' If the grid already shows a table, the new rows are merged into it; otherwise the
            ' assigned table becomes the grid source. The label then shows the resulting row
            ' count.
            Dim dt As DataTable = uxgrd.DataSource

            If Not dt Is Nothing Then
                ' Merge appends the incoming rows; rows match existing ones only where a primary
                ' key is defined.
                dt.Merge(myDataTable)
            Else
                dt = myDataTable

            End If

            Call Comun.ControlUX.CargaGrid(dt, uxgrd)

            PonTextoLabelCorreo(dt.Rows.Count)

        End Set
    End Property

    Private bIniciarAlAbrir As Boolean
    ''' <summary>
    ''' When true, Load starts sending as soon as the saved queue has been loaded.
    ''' </summary>
    Property IniciarAlAbrir() As Boolean
        Get
            Return bIniciarAlAbrir
        End Get
        Set(ByVal value As Boolean)
            bIniciarAlAbrir = value
        End Set
    End Property

    Private Sub GenerarCorreosEnviosForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim ds As New DataSet

        uxgrd.RowHeadersWidth = 21
        Call Comun.ControlUX.CargaIconos(Me)
        Dim dtGrd As DataTable = uxgrd.DataSource

        ' Keeps the path up to and including its last backslash, which is the parent folder. For
        ' example, "C:\Data\App\1.0" becomes "C:\Data\App\".
        sRuta = Mid(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData, 1, InStrRev(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData, "\").ToString)


        ' Dir returns an empty string when the file is missing, so with no saved queue the grid
        ' keeps whatever was set through the DataTable property.
        If Dir(sRuta & "EnvioCorreos.xml") <> "" Then

            ds.ReadXml(sRuta & "EnvioCorreos.xml")

            If Not dtGrd Is Nothing Then

                If ds.Tables.Count > 0 Then

                    ' Rows assigned before the form opened are merged into the saved table, so
                    ' both sets stay in the queue.
                    ds.Tables(0).Merge(dtGrd)

                Else

                    ds.Tables.Add(dtGrd)

                End If

            End If

            Call Comun.ControlUX.CargaGrid(ds.Tables(0), uxgrd)

            PonTextoLabelCorreo(ds.Tables(0).Rows.Count)

        End If

        ' Sending starts only after the grid has its final DataSource, which the worker reads as
        ' its queue.
        If bIniciarAlAbrir Then Iniciar()

    End Sub

    Private Sub uxbtnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnEnviar.Click

        Try
            ' Starts or resumes only when stopped and rows are pending; a stopped form with an
            ' empty queue ignores the click.
            If bParado = True And bCorreosPorEnviar Then
                Iniciar()
                Exit Sub
            End If

            If bParado = False Then
                Parar()
                Exit Sub
            End If

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try


    End Sub

    Private Sub uxbtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnSalir.Click
        Me.Close()
    End Sub

    Private Sub GenerarCorreosEnviosForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim ds As New DataSet

        ' Suspends a running worker so it stops removing rows while the snapshot below is written.
        If bParado = False Then Hilo.Suspend()

        Hilo = Nothing

        If CType(uxgrd.DataSource, DataTable) IsNot Nothing Then

            ' The schema is written with the data so ReadXml in Load restores the column types.
            ds.Tables.Add(DirectCast(uxgrd.DataSource, DataTable).Copy)
            If ds IsNot Nothing Then ds.WriteXml(sRuta & "EnvioCorreos.xml", XmlWriteMode.WriteSchema)

        End If

    End Sub

    Private Sub uxbtnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnEliminar.Click

        Try

            Call Comun.ControlUX.EliminarRegistro(uxgrd)

            ' Refreshes the pending count after the selected row is removed.
            PonTextoLabelCorreo(uxgrd.Rows.Count)

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub

    Protected WithEvents Hilo As System.Threading.Thread
    Public Shared ContadorThread As Integer
    ''' <summary>
    ''' Starts as True with no worker. Iniciar sets it to False, and Parar or the end of
    ''' EnviarCorreo sets it back to True.
    ''' </summary>
    Private bParado As Boolean = True
    ''' <summary>
    ''' Set by PonTextoLabelCorreo: True while the count is above zero.
    ''' </summary>
    Private bCorreosPorEnviar As Boolean
    Private sRuta As String

    ''' <summary>
    ''' Runs on the worker thread and loops while the grid table has rows, building and sending a
    ''' message from row 0 on each pass. It reuses one SmtpClient and changes its host and
    ''' credentials only when the sender fields differ from the previous row.
    ''' </summary>
    Private Sub EnviarCorreo()

        Dim aFrom() As String
        Dim att As Attachment
        Dim sAsunto As String = ""
        Dim sFrom As String = ""
        Dim sHost As String = ""
        Dim dt As DataTable
        Dim mymsg As MailMessage
        Dim aFiles As New ArrayList
        Dim mynetwork As New NetworkCredential
        Dim iContadorCorreos As Integer = 0
        Dim smtp As SmtpClient = Nothing
        Try

            dt = uxgrd.DataSource
            smtp = New SmtpClient

            While dt.Rows.Count > 0

                ' Remitente holds "user;password;host" and an optional fourth SSL flag. For
                ' example, "u;p;smtp.host;1" gives host smtp.host with SSL on. Fewer than three
                ' parts throws, which ends the loop through the outer Catch.
                aFrom = Split(CStr(dt.Rows(0).Item("Remitente").ToString), ";")
                If aFrom(2) <> sHost Then smtp.Host = aFrom(2)
                ' sAsunto holds the second Remitente field from the previous row, not the subject.
                ' The same NetworkCredential instance is updated in place.
                If aFrom(0) <> sFrom Or aFrom(1) <> sAsunto Then
                    mynetwork.UserName = aFrom(0)
                    mynetwork.Password = aFrom(1)
                    smtp.Credentials = mynetwork
                End If

                ' Only a fourth field equal to 1 enables SSL; a non-numeric value fails CInt and
                ' stops the worker.
                If aFrom.Length > 3 AndAlso CInt(aFrom(3)) = 1 Then
                    smtp.EnableSsl = True
                Else
                    smtp.EnableSsl = False
                End If

                sFrom = aFrom(0)
                sAsunto = aFrom(1)
                sHost = aFrom(2)

                mymsg = New MailMessage

                mymsg.IsBodyHtml = True

                ' The visible From address is a separate column from the login user.
                Dim mad As New MailAddress(dt.Rows(0).Item("RemitenteVisualizar").ToString)

                mymsg.From = mad

                ' Addresses that MailMessage rejects are skipped one by one.
                For Each s As String In Split(CStr(dt.Rows(0).Item("Email")), ";")
                    Try
                        mymsg.To.Add(s)
                    Catch ex As Exception
                    End Try
                Next

                For Each s As String In Split(CStr(Comun.Datos.IsNull(dt.Rows(0).Item("CC"), "")), ";")
                    ' Empty entries, such as one left by a trailing semicolon, and entries that do
                    ' not match the address pattern are left out.
                    If Not s = "" AndAlso Comun.Datos.RegExp.ValidarExpresion(s, "^(?<Email>[\w._%-]+@(?:[\w_-]+\.)+[\w_%-]{2,7})(\s*;\s*(?<Email>[\w._%-]+@(?:[\w_-]+\.)+[\w_%-]{2,7}))*$") Then
                        mymsg.CC.Add(s)
                    End If
                Next

                For Each s As String In Split(CStr(Comun.Datos.IsNull(dt.Rows(0).Item("CCO"), "")), ";")
                    If Not s = "" AndAlso Comun.Datos.RegExp.ValidarExpresion(s, "^(?<Email>[\w._%-]+@(?:[\w_-]+\.)+[\w_%-]{2,7})(\s*;\s*(?<Email>[\w._%-]+@(?:[\w_-]+\.)+[\w_%-]{2,7}))*$") Then
                        mymsg.Bcc.Add(s)
                    End If
                Next

                mymsg.Subject = CStr(Comun.Datos.IsNull(dt.Rows(0).Item("Asunto"), ""))
                mymsg.Body = CStr(Comun.Datos.IsNull(dt.Rows(0).Item("Mensaje"), ""))
                mymsg.Priority = MailPriority.Normal

                ' Only paths that Dir finds are attached. The first exception shows a message and
                ' stops adding the remaining files, but the message is still sent.
                If CStr(Comun.Datos.IsNull(dt.Rows(0).Item("Adjunto"), "")) <> "" Then
                    Try
                        For Each s As String In Split(dt.Rows(0).Item("Adjunto"), ";")
                            If Not Dir(s) = "" Then
                                att = New Attachment(s)
                                aFiles.Add(s)
                                mymsg.Attachments.Add(att)
                            End If
                        Next
                    Catch
                        MsgBox("No se pueden adjuntar los archivos", MsgBoxStyle.Information, "Envio")
                    End Try
                End If

                ' Requests a delivery status notice only on success.
                If dt.Rows(0).Item("ConfirmacionEntrega") Then
                    mymsg.DeliveryNotificationOptions = DeliveryNotificationOptions.OnSuccess
                End If

                Try

                    smtp.Send(mymsg)

                    iContadorCorreos += 1

                Catch ex As Exception

                    ' On failure, waits one second, copies every column of row 0 into a new row
                    ' and appends it on the UI thread. For example, queue A,B,C with A failing
                    ' becomes A,B,C,A', and RefrescaGrid then leaves B,C,A'. A row that keeps
                    ' failing is retried each time it reaches the front.
                    System.Threading.Thread.Sleep(1000)

                    Dim dr As DataRow = dt.NewRow

                    For i As Integer = 0 To dt.Columns.Count - 1

                        If dt.Rows.Count > 0 Then dr(i) = dt.Rows(0)(i)

                    Next

                    uxgrd.Invoke(New ReencolaFila_Delegate(AddressOf ReencolaFila), dr)

                End Try

                mymsg.Dispose()
                mymsg = Nothing

                ' Invoke blocks until the UI thread has removed row 0, so the loop condition sees
                ' the new count.
                uxgrd.Invoke(New RefrescaGrid_Delegate(AddressOf RefrescaGrid))

                uxlblCorreos.Invoke(New PonTextoLabelCorreos_Delegate(AddressOf PonTextoLabelCorreo), dt.Rows.Count)

                ' Saves a snapshot every ten successful sends, so a crash loses at most the
                ' progress since the last save.
                If iContadorCorreos = 10 Then
                    Dim ds As New DataSet

                    If CType(uxgrd.DataSource, DataTable) IsNot Nothing Then

                        ds.Tables.Add(DirectCast(uxgrd.DataSource, DataTable).Copy)
                        If ds IsNot Nothing Then ds.WriteXml(sRuta & "EnvioCorreos.xml", XmlWriteMode.WriteSchema)

                    End If

                    iContadorCorreos = 0
                End If

            End While

            smtp.Dispose()
            smtp = Nothing

            ' Clearing Hilo makes the next Iniciar create a new thread instead of resuming this
            ' one.
            bParado = True
            Hilo = Nothing

        Catch ex As Exception
            If mymsg IsNot Nothing Then mymsg.Dispose()
            If smtp IsNot Nothing Then smtp.Dispose()
            bParado = True
            Hilo = Nothing
            Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub
    ''' <summary>
    ''' Runs on the UI thread after every send attempt, whatever the outcome. It records row 0
    ''' through up_RegistrosEmails_Insert and then removes it. AcceptChanges is needed because
    ''' Delete alone leaves the row in Rows, still counted, with Deleted state.
    ''' </summary>
    Private Sub RefrescaGrid()

        Try

            Dim dr As DataRow
            Dim dt As DataTable = uxgrd.DataSource

            If dt.Rows.Count > 0 Then

                Dim gp As New GestorParametros
                dr = dt.Rows(0)

                With gp

                    .Add("@IdRegistroEmail", 0, ParameterDirection.InputOutput)
                    .Add("@Email", dr("Email"))
                    .Add("@Asunto", IIf(dr("Asunto") Is DBNull.Value, String.Empty, dr("Asunto")))
                    If dr("Adjunto") Is DBNull.Value Then dr("Adjunto") = String.Empty
                    ' Stores only the text after the last backslash. For example,
                    ' "C:\docs\fact.pdf" has length 16 and its last backslash at 8, giving
                    ' Right(…, 8) = "fact.pdf". The DBNull replacement above lets an empty value
                    ' yield "".
                    .Add("@Adjunto", Strings.Right(CStr(dr("Adjunto")), Len(dr("Adjunto")) - InStrRev(CStr(dr("Adjunto")), "\")))
                    .Add("@Remitente", dr("RemitenteVisualizar"))
                    .Add("@Mensaje", dr("Mensaje"))
                    .Add("@CC", dr("CC"))
                    .Add("@CCO", dr("CCO"))
                    .Add("@ConfirmacionEntrega", dr("ConfirmacionEntrega"))
                    .Add("@IdOrigenImpresion", dr("IdOrigenImpresion"))
                    .Add("@FormularioPadre", dr("FormularioPadre"))
                    .Add("@Id", dr("Id"))
                    .Add("@Descripcion", dr("Descripcion"))

                End With

                Execute("up_RegistrosEmails_Insert", gp)

                dt.Rows(0).Delete()

                dt.AcceptChanges()

            End If

            uxgrd.Refresh()

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub

    Private Delegate Sub RefrescaGrid_Delegate()

    Private Sub ReencolaFila(ByVal dr As DataRow)
        ' The row came from NewRow on the same table, so adding it puts it at the end of the
        ' queue.
        dr.Table.Rows.Add(dr)
    End Sub

    Private Delegate Sub ReencolaFila_Delegate(ByVal dr As DataRow)

    ''' <summary>
    ''' Chooses the singular or plural text. Zero puts the form back in its stopped, editable state
    ''' and clears bCorreosPorEnviar, so the send button cannot start again.
    ''' </summary>
    Private Sub PonTextoLabelCorreo(ByVal numero As Integer)

        Try

            If numero = 0 Then

                uxlblCorreos.Text = "Faltan " & CStr(numero) & " correos por enviar."
                uxlblEstado.Text = "Envio correos finalizado. "
                uxbtnEnviar.Tag = "Resumir"
                uxbtnEnviar.Text = "Iniciar"
                uxgrd.Enabled = True
                uxbtnEliminar.Enabled = True
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                Call Comun.ControlUX.CargaIconos(Me)
                bCorreosPorEnviar = False

            ElseIf numero = 1 Then
                uxlblCorreos.Text = "Falta " & CStr(numero) & " correo por enviar."
                bCorreosPorEnviar = True
            Else
                uxlblCorreos.Text = "Faltan " & CStr(numero) & " correos por enviar."
                bCorreosPorEnviar = True

            End If

            Me.Text = "Bandeja salida correos " & numero & " pendientes"

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub

    Private Delegate Sub PonTextoLabelCorreos_Delegate(ByVal numero As Integer)


    ''' <summary>
    ''' Locks editing and resizing while sending. Creates a background thread the first time (Hilo
    ''' is Nothing), so it does not keep the process alive; otherwise resumes the suspended thread.
    ''' </summary>
    Private Sub Iniciar()

        Try

            bParado = False

            uxlblEstado.Text = "Iniciado"
            uxgrd.Enabled = False
            uxbtnEliminar.Enabled = False
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

            uxbtnEnviar.Text = "Pausar"
            uxbtnEnviar.Tag = "Pausar"

            Call Comun.ControlUX.CargaIconos(Me)

            If Hilo Is Nothing Then
                Hilo = New System.Threading.Thread(AddressOf EnviarCorreo)
                Hilo.Name = "Envio correos"
                Hilo.IsBackground = True
                Hilo.Start()
            Else
                Hilo.Resume()
            End If

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Suspends the worker wherever it is, possibly during a send, then unlocks editing and resets
    ''' the button to resume.
    ''' </summary>
    Private Sub Parar()

        Try
            Hilo.Suspend()
            uxgrd.Enabled = True
            uxbtnEliminar.Enabled = True
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
            uxlblEstado.Text = "Pausado"
            uxbtnEnviar.Text = "Iniciar"
            uxbtnEnviar.Tag = "Resumir"
            bParado = True
            Call Comun.ControlUX.CargaIconos(Me)

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

End Class
