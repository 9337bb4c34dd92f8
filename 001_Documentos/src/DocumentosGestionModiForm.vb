' Edits one document-management record. On load it fills the lookup controls, reads the record
' through the base form's select procedure and copies row 0 into the controls; they stay blank
' when no row comes back. Saving validates the inputs, writes the controls back into that same
' DataTable row and hands it to GestorEnlaces, which pairs columns with insert or update procedure
' parameters. A picked file is split into a base name kept in uxtxtArchivo.Tag, a trailing numeric
' version and an extension, and that base name feeds the duplicate check, the saved ruta and the
' remote names. Uploads run only after the database save and only for a file picked in this
' session, first through the external SubirFTP tool and then, when the portal box is checked,
' through UploaderAsync; with that box clear on an existing record, EliminarDeFtp removes the file
' named by the saved row.
Imports Recursos.Declaraciones
Imports Recursos.Comun
Imports Recursos.Comun.Actualizacion
Imports BrataFen.ComunFG
Public Class DocumentosGestionModiForm
    Inherits ControlUX.GalvaraFormModi
    ''' <summary>
    ''' Result of the select on load. Row 0 is the record being edited, and when the table is empty
    ''' the save adds a new row to it, so the table must be loaded before Guardar runs because its
    ''' schema supplies the columns.
    ''' </summary>
    Private myDataTable As DataTable
    ''' <summary>
    ''' Stays 0 until a file is picked in the dialog, which sets it to 1. Only then does the save
    ''' run OperacionDocumentos to upload the file.
    ''' </summary>
    Private iNuevaVersion As Integer
    ''' <summary>
    ''' Every combo and list is filled before the record is read, because the SelectedValue
    ''' assignments below only match items that are already loaded.
    ''' </summary>
    Private Sub PlantillaModiForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Cargando controles
            CargaDocumentoTipo(uxcmbTipoDocumento)
            CargaPlanTipo(uxlstTipoPlan)
            CargaDocumentoAmbito(uxcmbAmbito)
            CargaExtensiones(uxcmbExtension)
            CargaTiposDatosMuestra(uxcmbTipoDato)

            ControlUX.CargaCombo(uxcmbDocumentacion, "up_fx_DocumentacionNecesariaCurso_Select", "nombre", "iddocumentacionnecesariacurso")

            ' The second documentation combo uses the same procedure filtered by
            ' @IdDocumentacionNecesariaCursoTipo = 1.
            ControlUX.CargaCombo(uxcmbSegundaDocumentacion, "up_fx_DocumentacionNecesariaCurso_Select", "nombre", "iddocumentacionnecesariacurso", "@IdDocumentacionNecesariaCursoTipo", 1)

            ControlUX.AñadeElementoSinAsignar(uxcmbTipoDato)

            'Asignar enter a pestaña
            AddHandler uxcmbTipoDocumento.KeyPress, AddressOf Eventos.ComboEscribe
            AddHandler uxcmbDocumentacion.KeyPress, AddressOf Eventos.ComboEscribe

            ' Si es modificación
            myDataTable = Recursos.Comun.Datos.Select(ProcSelect, NombreId, CStr(Id))
            ' Clears any default list selection so only the plans stored on the record end up
            ' selected.
            uxlstTipoPlan.ClearSelected()
            If myDataTable.Rows.Count > 0 Then
                With myDataTable.Rows(0)
                    uxtxtNombre.Text = .Item("Nombredocumento")
                    uxcmbTipoDocumento.SelectedValue = CStr(.Item("idtipodocumento"))
                    If Not String.IsNullOrEmpty(.Item("ruta")) Then
                        ' The shown path is rebuilt from the stored base name, version and
                        ' extension name. For example, "Contrato" & "03" & ".pdf" gives
                        ' "Contrato03.pdf". The version is saved as its text, so a picked "03"
                        ' comes back as 03.
                        uxtxtArchivo.Text = CStr(.Item("ruta")) & CStr(.Item("versiondocumento")) & CStr(.Item("nombreextension"))
                        ' Tag keeps the base name without version or extension. Validacion, the
                        ' save and the upload names all read it from here, not from the visible
                        ' text.
                        uxtxtArchivo.Tag = CStr(.Item("ruta"))

                    End If
                    uxtxtObservaciones.Text = .Item("observaciones")
                    ' The modality flags are assigned straight to Checked, so the stored values
                    ' must convert to Boolean. The save writes them back as 1 or 0.
                    uxchkDistancia.Checked = .Item("valordistancia")
                    uxchkPresencial.Checked = .Item("valorpresencial")
                    uxchkMixtaDistancia.Checked = .Item("valormixtadistancia")
                    uxchkMixtaTeleformacion.Checked = .Item("valormixtateleformacion")
                    uxchkTeleformacion.Checked = .Item("valorteleformacion")
                    uxchkSinModalidad.Checked = .Item("valorsinmodalidad")
                    If Not .IsNull("idextension") Then uxcmbExtension.SelectedValue = CStr(.Item("idextension"))
                    uxtxtVersion.Text = .Item("versiondocumento")
                    ' A null date leaves the picker unchecked, and the save turns an unchecked
                    ' picker back into DBNull, so a missing date round-trips as null.
                    If .IsNull("fechadocumento") Then
                        uxpckFecha.Checked = False
                    Else
                        uxpckFecha.Checked = True
                        uxpckFecha.Value = .Item("fechadocumento")
                    End If
                    If Not .IsNull("idtipodato") Then uxcmbTipoDato.SelectedValue = CStr(.Item("idtipodato"))
                    Dim sPlanes As String = .Item("tiposplanesvalor")
                    ControlUX.SeleccionaListBoxPorId(uxlstTipoPlan, sPlanes, "/")
                    uxcmbAmbito.SelectedValue = CStr(.Item("iddocumentogestionambito"))
                    uxchkConCodigoQR.Checked = .Item("ConCodigoQR")
                    uxchkDocumentoSubidoFtpPortales.Checked = .Item("DocumentoSubidoFtpPortales")
                    ' A record stored without portal upload gets this box disabled. Only picking a
                    ' new file enables and checks it again.
                    If Not uxchkDocumentoSubidoFtpPortales.Checked Then uxchkDocumentoSubidoFtpPortales.Enabled = False

                    ' Checking the box raises its CheckedChanged handler, which makes the
                    ' documentation combo visible before its value is set.
                    If Not .IsNull("iddocumentacionnecesariacurso") Then
                        uxchkGeneraDocumentacion.Checked = True
                        uxcmbDocumentacion.SelectedValue = CStr(.Item("iddocumentacionnecesariacurso"))
                    End If
                    If Not .IsNull("IdDocumentacionNecesariaCursoSegunda") Then
                        uxchkSegundaDocumentacion.Checked = True
                        uxcmbSegundaDocumentacion.SelectedValue = CStr(.Item("IdDocumentacionNecesariaCursoSegunda"))
                    End If
                End With
            End If

            ControlUX.CargaIconos(Me)
        Catch ex As Exception

            ' A failure while loading is logged, and the form stays open with whatever controls
            ' were filled before it.
            Log(ex, Me)
        End Try

    End Sub
    ''' <summary>
    ''' Runs every check even after one fails, so each invalid control shows its error icon at the
    ''' same time, and clears the icon on controls that now pass. The result is False if any check
    ''' failed.
    ''' </summary>
    Private Function Validacion() As Boolean

        Dim bProceso As Boolean
        Dim GestorParametros As Recursos.Comun.Datos.GestorParametros

        Try
            bProceso = True

            'Validar nombre del documento
            If String.IsNullOrEmpty(uxtxtNombre.Text) Then

                uxErrorProvider.SetError(uxtxtNombre, "Por favor, introduzca un nombre.")
                bProceso = False
            Else
                uxErrorProvider.SetError(uxtxtNombre, String.Empty)
            End If

            ' QR codes require generated documentation. With the QR box checked, both the
            ' generation box and a documentation selection must be set.
            If uxchkConCodigoQR.Checked = True Then
                If uxchkGeneraDocumentacion.Checked = False Then
                    uxErrorProvider.SetError(uxchkGeneraDocumentacion, "Atención. Si marca con código QR se debe marcar genera documentación.")
                    bProceso = False
                Else
                    uxErrorProvider.SetError(uxchkGeneraDocumentacion, String.Empty)
                End If
                If uxcmbDocumentacion.SelectedIndex < 0 Then
                    uxErrorProvider.SetError(uxcmbDocumentacion, "Atención. Si marca con código QR debe seleccionar una documentación.")
                    bProceso = False
                Else
                    uxErrorProvider.SetError(uxcmbDocumentacion, String.Empty)
                End If
            End If

            GestorParametros = New Recursos.Comun.Datos.GestorParametros

            ' The duplicate check runs only when a file is shown. It sends the base name from Tag
            ' and, for an existing record, its id, and any returned row counts as a clash.
            If uxtxtArchivo.Text.Length > 0 Then

                If Me.Id > 0 Then
                    GestorParametros.Add("@IdDocumentoGestion", CStr(Me.Id))
                End If

                Dim dtComprobar As DataTable
                GestorParametros.Add("@Ruta", CStr(uxtxtArchivo.Tag))
                dtComprobar = Recursos.Comun.Datos.Select("up_fx_DocumentosGestion_Select_CompruebaSiRepetido", GestorParametros)
                If dtComprobar.Rows.Count > 0 Then
                    uxErrorProvider.SetError(uxbtnSeleccionarArchivo, "Ya existe un documento con ese nombre subido a otro registro.")
                    bProceso = False
                Else
                    uxErrorProvider.SetError(uxbtnSeleccionarArchivo, String.Empty)
                End If
            End If
        Catch ex As Exception

            Log(ex, Me)
        End Try

        Return bProceso
    End Function

    ''' <summary>
    ''' Saves in a fixed order: validate, copy the controls into the row, run the insert or update,
    ''' upload a newly picked file, handle the remote copy of the earlier version, then read back
    ''' the id, notify and close.
    ''' </summary>
    Private Sub uxButtonGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnGuardar.Click

        Dim GestorEnlaces As New Recursos.Comun.Datos.GestorEnlaces
        Dim myDataRow As DataRow
        Try
            Me.Cursor = Cursors.WaitCursor

            ' On a failed validation the cursor is reset and nothing is written.
            If Not Validacion() Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If


            ' Añadimos una fila a la tabla
            If myDataTable.Rows.Count = 0 Then
                myDataRow = myDataTable.NewRow
                myDataTable.Rows.Add(myDataRow)
            Else
                myDataRow = myDataTable.Rows(0)
            End If

            With myDataRow

                .Item("Nombredocumento") = uxtxtNombre.Text
                .Item("idtipodocumento") = uxcmbTipoDocumento.SelectedValue

                .Item("observaciones") = uxtxtObservaciones.Text
                ' In Visual Basic True converts to -1, so multiplying by -1 stores 1 for checked
                ' and 0 for unchecked. The QR and portal flags use the same pattern.
                .Item("valorpresencial") = ((uxchkPresencial.Checked) * -1)
                .Item("valordistancia") = ((uxchkDistancia.Checked) * -1)
                .Item("valorteleformacion") = ((uxchkTeleformacion.Checked) * -1)
                .Item("valormixtadistancia") = ((uxchkMixtaDistancia.Checked) * -1)
                .Item("valormixtateleformacion") = ((uxchkMixtaTeleformacion.Checked) * -1)
                .Item("valorsinmodalidad") = ((uxchkSinModalidad.Checked) * -1)

                .Item("tiposplanesvalor") = ControlUX.CreaListaEnteros(uxlstTipoPlan, ",", False, False)
                .Item("iddocumentogestionambito") = uxcmbAmbito.SelectedValue
                .Item("tipodatosmuestra") = uxcmbTipoDato.SelectedValue
                .Item("ruta") = CStr(uxtxtArchivo.Tag)
                .Item("idextension") = uxcmbExtension.SelectedValue
                ' A numeric version is saved as its text, so "03" keeps the zero that the
                ' uploaded file name has. One that is not numeric, including an empty one, is
                ' saved as 0.
                If IsNumeric(uxtxtVersion.Text) Then
                    .Item("versiondocumento") = uxtxtVersion.Text
                Else
                    .Item("versiondocumento") = 0
                End If

                ' IIf returns Object, so an unchecked picker stores DBNull.Value and a checked one
                ' stores its date.
                .Item("fechadocumento") = IIf(uxpckFecha.Checked, uxpckFecha.Value, DBNull.Value)
                .Item("ConCodigoQR") = ((uxchkConCodigoQR.Checked) * -1)
                .Item("DocumentoSubidoFtpPortales") = ((uxchkDocumentoSubidoFtpPortales.Checked) * -1)
                ' The first documentation id is written only while generation is checked, and a
                ' missing selection becomes DBNull through IsNothing. iddocumentaciontipo is
                ' cleared in both branches.
                If uxchkGeneraDocumentacion.Checked Then
                    .Item("iddocumentacionnecesariacurso") = Recursos.Comun.Datos.IsNothing(uxcmbDocumentacion.SelectedValue, DBNull.Value)
                    .Item("iddocumentaciontipo") = DBNull.Value
                Else
                    .Item("iddocumentacionnecesariacurso") = DBNull.Value
                    .Item("iddocumentaciontipo") = DBNull.Value
                End If

                ' The second documentation is saved only while its box is checked.
                ' DeshabilitarSegundaDocumentacion clears that box whenever generation is
                ' unchecked.
                If uxchkSegundaDocumentacion.Checked Then
                    .Item("IdDocumentacionNecesariaCursoSegunda") = uxcmbSegundaDocumentacion.SelectedValue
                Else
                    .Item("IdDocumentacionNecesariaCursoSegunda") = DBNull.Value
                End If

            End With

            ' Each Add pairs a row column with a procedure parameter, and the id column gets the
            ' extra True argument. Actualiza then runs against myDataTable with both the insert
            ' and the update procedure supplied.
            With GestorEnlaces
                .ProcedimientoInsert = Me.ProcInsert
                .ProcedimientoUpdate = Me.ProcUpdate
                .Add(Me.NombreIdRegistro, "@Iddocumento", True)
                .Add("Nombredocumento", "@Nombre")
                .Add("idtipodocumento", "@IdTipoDocumento")
                .Add("observaciones", "@Observaciones")
                .Add("valorpresencial", "@Presencial")
                .Add("valordistancia", "@Distancia")
                .Add("valormixtadistancia", "@MixtaDistancia")
                .Add("valormixtateleformacion", "@MixtaTeleformacion")
                .Add("valorteleformacion", "@Teleformacion")
                .Add("valorsinmodalidad", "@SinModalidad")
                .Add("tiposplanesvalor", "@Planes")
                .Add("iddocumentogestionambito", "@idDocumentogestionAmbito")
                .Add("tipodatosmuestra", "@IdTipoDatoMuestra")

                .Add("ruta", "@Ruta")
                .Add("idextension", "@IdExtension")
                .Add("fechadocumento", "@Fecha")
                .Add("versiondocumento", "@Version")
                .Add("iddocumentacionnecesariacurso", "@IdDocumentacion")
                .Add("IdDocumentacionNecesariaCursoSegunda", "@IdDocumentacionSegunda")
                .Add("iddocumentaciontipo", "@IdDocumentacionTipo")
                .Add("ConCodigoQR", "@ConCodigoQR")
                .Add("DocumentoSubidoFtpPortales", "@DocumentoSubidoFtpPortales")

                ' @GeneraDocumentacion and @Control are not row columns, so they go in
                ' ParametrosExtra as 1 or 0. @Control is 1 only when the user name is "control" in
                ' any letter case.
                If uxchkGeneraDocumentacion.Checked Then
                    .ParametrosExtra.Add("@GeneraDocumentacion", 1)
                Else
                    .ParametrosExtra.Add("@GeneraDocumentacion", 0)
                End If

                If GLOBAL_UsuarioNombre.ToLower = "control" Then
                    .ParametrosExtra.Add("@Control", 1)
                Else
                    .ParametrosExtra.Add("@Control", 0)
                End If

                .DataSource = myDataTable
                .Actualiza()
            End With

            ' Uploads run after Actualiza. If they throw, the exception is logged by the Catch
            ' below after the record is already stored, and the form then stays open without Id
            ' being refreshed.
            If iNuevaVersion = 1 Then
                OperacionDocumentos(uxcmbAmbito)
            End If

            ' Id = 0 marks a record that was new when the form opened, so there is no earlier
            ' remote file to remove.
            If Not uxchkDocumentoSubidoFtpPortales.Checked AndAlso Not Id = 0 Then
                ' Eliminamos la versión anterior del ftp
                With myDataTable.Rows(0)

                    ' This name is built from the row after the fields above were written into it.
                    ' Ruta and versiondocumento now hold the values just saved, the version as its
                    ' text (for example "Contrato" & "03"), while nombreextension is not set by
                    ' this form.
                    EliminarDeFtp(CStr(.Item("ruta")) & CStr(.Item("versiondocumento")) & CStr(.Item("nombreextension")))
                End With
            End If

            ' Id is read from the row's id column after Actualiza and before OnFinGuardado runs.
            Id = CInt(myDataRow.Item(Me.NombreIdRegistro))

            OnFinGuardado()

            Me.Close()
            Me.Cursor = Cursors.Default
        Catch ex As Exception

            Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the document type dialog modally, then reloads the type combo so that types added
    ''' there can be picked.
    ''' </summary>
    Private Sub uxButtonNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnNuevo.Click

        Dim DocumentosGestionTiposForm As New DocumentosGestionTiposForm
        DocumentosGestionTiposForm.ShowDialog()
        DocumentosGestionTiposForm.Dispose()
        Me.Cursor = Cursors.WaitCursor

        CargaDocumentoTipo(uxcmbTipoDocumento)

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uploads the chosen file through the external SubirFTP tool, using the first row of the
    ''' directory table for the server, user and credential. Nothing happens when no file is shown.
    ''' </summary>
    Private Sub OperacionDocumentos(ByVal UxCombo As ComboBox)

        Dim dtDirectorios As DataTable = CogeDirectorioDocumentos()

        Dim IdFtp As Integer = dtDirectorios.Rows(0).Item("IdFTP")

        If Not String.IsNullOrEmpty(uxtxtArchivo.Text) Then

            ' Unless the user is "control", the thread sleeps 20 seconds before and after the
            ' first upload. This runs inside the save handler, so the form is frozen for that
            ' time.
            If Not GLOBAL_UsuarioNombre.ToLower = "control" Then
                'no estamos en el entorno de pruebas para interno
                Threading.Thread.Sleep(20000)
            End If

            Dim processFTP As New Process()
            processFTP.StartInfo.FileName = GLOBAL_Ruta & "\SubirFTP\SubirFTP.exe"

            ' Each switch is wrapped in quotes together with its value. The remote name /n is the
            ' base name plus the version box text with no extension, so Tag "Contrato" and version
            ' "03" give "Contrato03". /f carries three CRLF-separated settings, with Overwrite and
            ' Silent both set to 1.
            processFTP.StartInfo.Arguments = """/a " & uxtxtArchivo.Text & """ "
            processFTP.StartInfo.Arguments += """/s " & CStr(dtDirectorios.Rows(0).Item("Direccion")) & """ "
            processFTP.StartInfo.Arguments += """/u " & CStr(dtDirectorios.Rows(0).Item("Usuario")) & """ "
            processFTP.StartInfo.Arguments += """/c " & CStr(dtDirectorios.Rows(0).Item("Pswd")) & """ "
            processFTP.StartInfo.Arguments += """/t " & CStr(1) & """ "
            processFTP.StartInfo.Arguments += """/n " & CStr(uxtxtArchivo.Tag) & uxtxtVersion.Text & """ "
            processFTP.StartInfo.Arguments += """/d listados"" "
            processFTP.StartInfo.Arguments += """/f Path=Galvara Ingeniería Avanzada S.L\Telrivel Gestión\Telrivel Captación" & vbCrLf & "Overwrite=1" & vbCrLf & "Silent=1"
            processFTP.Start()
            ' WaitForExit blocks until the tool finishes, so the second upload and the portal
            ' upload start only after this one ends.
            processFTP.WaitForExit()

            If Not GLOBAL_UsuarioNombre.ToLower = "control" Then
                'no estamos en el entorno de pruebas para interno
                Threading.Thread.Sleep(20000)
            End If

            ' For the second or third ambit item the same file is sent again under a name prefixed
            ' with "c", such as "cContrato03", to the different path given in /f.
            If uxcmbAmbito.SelectedIndex = 1 Or uxcmbAmbito.SelectedIndex = 2 Then
                processFTP.StartInfo.Arguments = """/a " & uxtxtArchivo.Text & """ "
                processFTP.StartInfo.Arguments += """/s " & CStr(dtDirectorios.Rows(0).Item("Direccion")) & """ "
                processFTP.StartInfo.Arguments += """/u " & CStr(dtDirectorios.Rows(0).Item("Usuario")) & """ "
                processFTP.StartInfo.Arguments += """/c " & CStr(dtDirectorios.Rows(0).Item("Pswd")) & """ "
                processFTP.StartInfo.Arguments += """/t " & CStr(1) & """ "
                processFTP.StartInfo.Arguments += """/n c" & CStr(uxtxtArchivo.Tag) & uxtxtVersion.Text & """ "
                processFTP.StartInfo.Arguments += """/d listados"" "
                processFTP.StartInfo.Arguments += """/f Path=Galvara Ingeniería Avanzada S.L\Telrivel Entidades Impartidoras\Telrivel Captación" & vbCrLf & "Overwrite=1" & vbCrLf & "Silent=1"
                processFTP.Start()
                processFTP.WaitForExit()
            End If
            ' The Process object is reused for both runs and disposed once here.
            processFTP.Dispose()

            ' The portal upload gets the full local path from the text box.
            If uxchkDocumentoSubidoFtpPortales.Checked Then
                'Subimos el documento a Ftp portales
                SubirAFtp(uxtxtArchivo.Text)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Splits the chosen file name into base name, version and extension. A cancelled dialog leaves
    ''' FileName empty and changes nothing.
    ''' </summary>
    Private Sub uxButtonSeleccionarArchivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnSeleccionarArchivo.Click

        Dim DialogoAbrir As New OpenFileDialog
        Dim myFileInfo As System.IO.FileInfo

        DialogoAbrir.Title = "Seleccione el archivo que desee subir al servidor."
        DialogoAbrir.ShowDialog()
        If Not String.IsNullOrEmpty(DialogoAbrir.FileName) Then

            myFileInfo = New System.IO.FileInfo(DialogoAbrir.FileName)

            uxtxtArchivo.Text = DialogoAbrir.FileName
            ' Removes the extension from the name: "Contrato03.pdf" has 14 characters, and
            ' dropping the 4 of ".pdf" gives "Contrato03".
            uxtxtArchivo.Tag = Mid(myFileInfo.Name, 1, (Len(myFileInfo.Name) - Len(myFileInfo.Extension)))
            ' The extension combo gets the extension text including its dot, for example ".pdf".
            uxcmbExtension.Text = myFileInfo.Extension                        ' Extension

            ' Empezamos a quitar la versión del nombre (la versión estará en el lugar antes de la extensión
            ' y habitualmente tendrá formato xx). Si no es así miramos si estaría un caracter en vez de 2.
            If Len(uxtxtArchivo.Tag) >= 2 AndAlso IsNumeric(CStr(uxtxtArchivo.Tag).Substring(Len(uxtxtArchivo.Tag) - 2)) Then
                ' Two trailing digits are taken as the version, so "Contrato03" gives version "03"
                ' and base "Contrato".
                uxtxtVersion.Text = CStr(uxtxtArchivo.Tag).Substring(Len(uxtxtArchivo.Tag) - 2)
                uxtxtArchivo.Tag = CStr(uxtxtArchivo.Tag).Substring(0, Len((uxtxtArchivo.Tag)) - 2)
            Else
                ' With only one trailing digit, "Contrato3" gives version "3" and base "Contrato".
                ' A name with no trailing digit leaves both the version box and Tag unchanged.
                If IsNumeric(CStr(uxtxtArchivo.Tag).Substring(Len(uxtxtArchivo.Tag) - 1)) Then
                    uxtxtVersion.Text = CStr(uxtxtArchivo.Tag).Substring(Len(uxtxtArchivo.Tag) - 1)
                    uxtxtArchivo.Tag = CStr(uxtxtArchivo.Tag).Substring(0, Len((uxtxtArchivo.Tag)) - 1)
                End If
            End If

            ' Marks a new file so the save uploads it. Checking the portal box means the file is
            ' sent there too, and the delete step on save is skipped.
            iNuevaVersion = 1
            uxchkDocumentoSubidoFtpPortales.Enabled = True
            uxchkDocumentoSubidoFtpPortales.Checked = True ' De momento se sube directamente

        End If


    End Sub

    ''' <summary>
    ''' The documentation combo is shown only while generation is checked. Unchecking generation
    ''' also clears and disables the second documentation.
    ''' </summary>
    Private Sub uxchkGeneraDocumentacion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkGeneraDocumentacion.CheckedChanged

        uxcmbDocumentacion.Visible = uxchkGeneraDocumentacion.Checked
        If Not uxchkGeneraDocumentacion.Checked Then

            DeshabilitarSegundaDocumentacion()
        Else
            ComprobacionSegundaDocumentacion()

        End If
    End Sub

    Private Sub uxcmbDocumentacion_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxcmbDocumentacion.SelectedValueChanged

        ComprobacionSegundaDocumentacion()

    End Sub

    Private Sub uxcmbTipoDato_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxcmbTipoDato.SelectedValueChanged
        ComprobacionSegundaDocumentacion()
    End Sub

    Private Sub ComprobacionSegundaDocumentacion()

        Dim DtSegundaDocumentacion As New DataTable

    End Sub

    ''' <summary>
    ''' The second combo is shown only while its box is checked, which matches the save, where its
    ''' value is written only in that case.
    ''' </summary>
    Private Sub uxchkSegundaDocumentacion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkSegundaDocumentacion.CheckedChanged
        uxcmbSegundaDocumentacion.Visible = uxchkSegundaDocumentacion.Checked

    End Sub

    ''' <summary>
    ''' The box is unchecked first so the save writes DBNull for the second documentation.
    ''' </summary>
    Private Sub DeshabilitarSegundaDocumentacion()
        uxchkSegundaDocumentacion.Checked = False
        uxchkSegundaDocumentacion.Enabled = False
        uxcmbSegundaDocumentacion.Visible = False
    End Sub

    ''' <summary>
    ''' Reads FTP configuration row 1. If there is none, a message is shown and nothing is uploaded;
    ''' null settings become empty strings.
    ''' </summary>
    Private Sub SubirAFtp(ByVal DireccionOrigenArchivo As String)

        Dim dtConfiguracion As DataTable
        Dim sRutaFtp As String = String.Empty
        Dim sUsuario As String = String.Empty
        Dim sContraseña As String = String.Empty

        Try

            'Obtenemos los datos de configuración
            dtConfiguracion = Recursos.Comun.Datos.Select("up_fx_DocumentosGestionConfiguracionFtp_Select", "@IdDocumentoGestionConfiguracionFtp", 1)
            If dtConfiguracion Is Nothing OrElse Not dtConfiguracion.Rows.Count > 0 Then
                MsgBox("No existe configuración de Ftp para subir el archivo.", MsgBoxStyle.Information, "Subir documento a Ftp")
                Exit Sub
            End If

            sRutaFtp = Recursos.Comun.Datos.IsNullOrNothing(dtConfiguracion.Rows(0).Item("RutaFtp"), String.Empty)
            sUsuario = Recursos.Comun.Datos.IsNullOrNothing(dtConfiguracion.Rows(0).Item("Usuario"), String.Empty)
            sContraseña = Recursos.Comun.Datos.IsNullOrNothing(dtConfiguracion.Rows(0).Item("Contraseña"), String.Empty)

            Dim sProtocoloRuta As String = "ftp://" & sUsuario & ":" & sContraseña & "@" & sRutaFtp & IIf(Microsoft.VisualBasic.Right(sRutaFtp, 1) = "/", "", "/")

            'Subimos el archivo
            Dim Uploader As New UploaderAsync

            Uploader.Archivo = DireccionOrigenArchivo
            ' A trailing slash is added when missing, so "host/docs" becomes "host/docs/".
            Uploader.Servidor = sRutaFtp & IIf(Microsoft.VisualBasic.Right(sRutaFtp, 1) = "/", "", "/")
            Uploader.Usuario = sUsuario
            Uploader.Contrasena = sContraseña
            Uploader.BloquearHiloLlamante = False

            ' Errors here are logged with the [SubiraFtp] tag rather than shown, and the save then
            ' goes on to close the form.
            Uploader.Iniciar()


        Catch ex As Exception
            Log(ex, Me, True, "[SubiraFtp]")
        End Try


    End Sub

    Private Sub EliminarDeFtp(ByVal NombreArchivo As String)

        Dim dtConfiguracion As DataTable
        Dim sRutaFtp As String = String.Empty
        Dim sUsuario As String = String.Empty
        Dim sContraseña As String = String.Empty

        Try

            'Obtenemos los datos de configuración
            dtConfiguracion = Recursos.Comun.Datos.Select("up_fx_DocumentosGestionConfiguracionFtp_Select", "@IdDocumentoGestionConfiguracionFtp", 1)
            If dtConfiguracion Is Nothing OrElse Not dtConfiguracion.Rows.Count > 0 Then
                MsgBox("No existe configuración de Ftp para subir el archivo.", MsgBoxStyle.Information, "Subir documento a Ftp")
                Exit Sub
            End If

            sRutaFtp = Recursos.Comun.Datos.IsNullOrNothing(dtConfiguracion.Rows(0).Item("RutaFtp"), String.Empty)
            ' The slash is appended before the URL is built, so the file name always starts a new
            ' path segment.
            sRutaFtp &= IIf(Microsoft.VisualBasic.Right(sRutaFtp, 1) = "/", "", "/")
            sUsuario = Recursos.Comun.Datos.IsNullOrNothing(dtConfiguracion.Rows(0).Item("Usuario"), String.Empty)
            sContraseña = Recursos.Comun.Datos.IsNullOrNothing(dtConfiguracion.Rows(0).Item("Contraseña"), String.Empty)
            Dim sProtocoloRuta As String = "ftp://" & sUsuario & ":" & sContraseña & "@" & sRutaFtp & NombreArchivo
            EliminaArchivo(sProtocoloRuta)


        Catch ex As Exception
            Log(ex, Me, True, "[EliminarDeFtp]")
        End Try


    End Sub

End Class
