' Handles the toolbar actions of the documentation control detail form. These actions open call,
' send-control and file forms for the current grid row, and run bulk email, SMS and notice sends
' for the selected students. Most handlers read the current or selected rows of the grids, pass
' their identifiers to a stored procedure or an external form, and send any exception to Log
' instead of letting it escape. Bulk email and SMS first insert send records, then open the web
' sending page for the returned send code in a browser process. NuevoArchivoDocumentacion adds the
' focused cell to myListaCeldasModificadas before calling GuardarDatos, and
' ComprobarSiCeldaModificada searches that same list.
Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.Extensiones
Imports Recursos.Comun.Datos
Imports GeneralFG

Partial Public Class DocumentacionPresencialControlDetalleForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda


    ''' <summary>
    ''' Reports whether a cell with this grid, documentation id and record id is already in
    ''' myListaCeldasModificadas. It is a linear search that stops at the first match, so duplicate
    ''' entries in the list do not change the answer.
    ''' </summary>
    Private Function ComprobarSiCeldaModificada(ByVal idRegistro As Integer, ByVal idDocumentacion As Integer, ByVal grid As Grids) As Boolean
        Try
            For Each celda In myListaCeldasModificadas
                If celda.Grid = grid AndAlso celda.IdDocumentacion = idDocumentacion AndAlso celda.IdRegistro = idRegistro Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Function

    ''' <summary>
    ''' Opens the owner-selection form as a non-modal MDI child of the main window, passing it the
    ''' IdCurso values of the course grid as a comma-separated list.
    ''' </summary>
    Private Sub CombinarPdf(sender As Object, e As System.EventArgs)
        Dim VentanaMasiva As New DocumentacionSeleccionaPropietariosModiForm

        Try
            With VentanaMasiva
                .CadenaIdsCursos = CreaListaEnteros(uxgrdCurso, "IdCurso", ",")
                .MdiParent = GLOBAL_FormularioPrincipalInstancia
                .Show()
            End With

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

#Region "Llamadas"

#Region "Llamadas Alumnos"


#Region "Llamadas Alumnos"
    ''' <summary>
    ''' Opens the external call-entry form for the student-course of the current student row. When
    ''' no row is current, nothing is shown.
    ''' </summary>
    Private Sub NuevaLlamada(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim RegistroActual As DataRow = CogeRegistroActual(uxgrdAlumnos)

            If Not RegistroActual Is Nothing Then
                Call MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmanacontrolllamadas", CInt(RegistroActual.Item("IdAlumnoCurso")))
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub TipoLlamadas(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Call MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmTipoLlamadas")

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the call totals form for the current student row's IdAlumnoCurso. With no current row,
    ''' the click does nothing.
    ''' </summary>
    Private Sub ControlDeLLamadas(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim RegistroActual As DataRow = CogeRegistroActual(uxgrdAlumnos)

            If Not RegistroActual Is Nothing Then
                Call MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmcontroltotalllamadas", CInt(RegistroActual.Item("IdAlumnoCurso")))
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#End Region

#End Region

#Region "Envío de emails a alumnos"

    ''' <summary>
    ''' Creates send records for the selected students in one stored procedure call, then opens the
    ''' web sending page for them. SMS sending follows the same steps and differs only in the
    ''' subject and the send type value.
    ''' </summary>
    Private Sub EnviarMail(sender As Object, e As EventArgs)
        Try
            'confirmar envio email masivo
            If MsgBox("Se va a enviar un email a los alumnos seleccionados. ¿Desea continuar?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                'formar listado de generados envio mail (v_EnvioMailsSms)
                Dim row As DataRow = Nothing
                ' The configuration row supplies RutaWebEnvios, the base address of the sending
                ' page used once the records exist.
                Dim rowConfig As DataRow = SelectRegistro("up_EnvioMailsSms_Configuracion_Select")

                Dim ListaIDs As String = CreaListaEnteros(uxgrdAlumnos, "IdAlumnoCurso", ",", False)
                ' With no students listed, the insert is skipped and row stays Nothing, so the
                ' method ends without any message.
                If ListaIDs <> String.Empty Then
                    Using gp As New GestorParametros
                        gp.Add("@CadenaIDS", ListaIDs)
                        gp.Add("@Asunto", "Documentación Pendiente")
                        ' The email path passes send type 1; EnviarSms passes 2 for the same
                        ' procedure.
                        gp.Add("@idTipoEnvio", 1)
                        gp.Add("@idOrigen", 1)
                        gp.Add("@TextoDocPendienteSistemaNuevo", 1)
                        row = SelectRegistro("UP_EnvioMailsSMS_Insertar", gp)
                    End Using
                End If

                'si se han creado pasar a Extjs
                If Not row Is Nothing Then
                    ' The first column of the returned row is the send code. A positive value
                    ' means records were created, and it becomes the codenvio query value, for
                    ' example RutaWebEnvios followed by "?codenvio=57".
                    If CInt(row.Item(0)) > 0 Then
                        Dim myProcessEmail As New Process
                        ' Without EnableRaisingEvents the Process never raises Exited.
                        ' SynchronizingObject = Me marshals that event onto the form's UI thread.
                        myProcessEmail.EnableRaisingEvents = True
                        myProcessEmail.StartInfo.FileName = "iexplore.exe"
                        myProcessEmail.StartInfo.Arguments = CStr(rowConfig.Item("RutaWebEnvios")) & "?codenvio=" & CStr(row.Item(0))
                        AddHandler myProcessEmail.Exited, AddressOf myProcessEmail_Exited
                        myProcessEmail.SynchronizingObject = Me

                        myProcessEmail.Start()
                    Else
                        MsgBox("No se ha podido realizar el envío.")
                    End If
                End If
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

#End Region

#Region "Envío de smss a alumnos"

    ''' <summary>
    ''' Same flow as EnviarMail, but with an empty subject and send type 2, so the created records
    ''' are SMS sends opened on the same web page.
    ''' </summary>
    Private Sub EnviarSms(sender As Object, e As EventArgs)
        Try
            'confirmar envio sms masivo
            If MsgBox("Se va a enviar un sms a los alumnos seleccionados. ¿Desea continuar?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                'formar listado de generados envio mail (v_EnvioMailsSms)
                Dim row As DataRow = Nothing
                Dim rowConfig As DataRow = SelectRegistro("up_EnvioMailsSms_Configuracion_Select")

                Dim ListaIDs As String = CreaListaEnteros(uxgrdAlumnos, "IdAlumnoCurso", ",", False)
                If ListaIDs <> String.Empty Then
                    Using gp As New GestorParametros
                        gp.Add("@CadenaIDS", ListaIDs)
                        gp.Add("@Asunto", String.Empty)
                        gp.Add("@idTipoEnvio", 2)
                        gp.Add("@idOrigen", 1)
                        gp.Add("@TextoDocPendienteSistemaNuevo", 1)
                        row = SelectRegistro("UP_EnvioMailsSMS_Insertar", gp)
                    End Using
                End If

                'si se han creado pasar a Extjs: guardarlo en el action pendientes
                If Not row Is Nothing Then
                    ' A zero or negative code means no SMS records were created, so the user is
                    ' told the send failed and no browser is opened.
                    If CInt(row.Item(0)) > 0 Then
                        Dim myProcessSMS As New Process
                        myProcessSMS.EnableRaisingEvents = True
                        myProcessSMS.StartInfo.FileName = "iexplore.exe"
                        myProcessSMS.StartInfo.Arguments = CStr(rowConfig.Item("RutaWebEnvios")) & "?codenvio=" & CStr(row.Item(0))
                        AddHandler myProcessSMS.Exited, AddressOf myProcessSMS_Exited
                        myProcessSMS.SynchronizingObject = Me

                        myProcessSMS.Start()
                    Else
                        MsgBox("No se ha podido realizar el envío.")
                    End If
                End If
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Envíos de Mails/Smss"

#Region "Envíos"

#Region "ControlEnvio"
    ''' <summary>
    ''' Opens the send-control form with no filter, unlike EnviosAlumno, which passes a student id.
    ''' </summary>
    Private Sub ControlEnvio(sender As Object, e As EventArgs)
        Try
            MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmEnviosMailsSMS_Control")

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

#End Region

#End Region

#Region "Constantes Envíos"

    ''' <summary>
    ''' Opens the send-control form for the current student. It passes IdAlumno rather than
    ''' IdAlumnoCurso, so the form is filtered by the student and not by the student's enrolment.
    ''' </summary>
    Private Sub EnviosAlumno(sender As Object, e As EventArgs)
        Try
            Dim RegistroActual As DataRow = CogeRegistroActual(uxgrdAlumnos)

            If Not RegistroActual Is Nothing Then
                Call MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmEnviosMailsSMS_Control", CInt(RegistroActual.Item("IdAlumno")))
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

#End Region

#End Region

#Region "Envío de AVISO de ENCUESTA"
    ''' <summary>
    ''' Runs the notice procedure once per selected student, showing progress and keeping the form
    ''' disabled until the loop ends. The confirmation defaults to No, and no question is asked when
    ''' nothing is selected.
    ''' </summary>
    Private Sub EnviarAvisoEncuesta(sender As Object, e As EventArgs)
        Try
            'proceso masivo: obtenemos los seleccionados
            Dim GridRegistros As List(Of DataRow) = CogeListaRegistrosSeleccionados(uxgrdAlumnos)
            ' The wording depends on the count: one row gives "al alumno seleccionado", while
            ' three give "a los 3 alumnos seleccionados".
            If GridRegistros.Count > 0 AndAlso MsgBox("Se va a enviar el aviso " & CStr(IIf(GridRegistros.Count = 1, "al alumno seleccionado", "a los " & GridRegistros.Count & " alumnos seleccionados")) & ". ¿Desea continuar?", _
                                                      MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                'seteo la barra de estado
                uxProgressBar.Maximum = GridRegistros.Count
                ' The bar's maximum equals the number of rows and it rises by one per row, so it
                ' is full exactly when the loop ends.
                uxProgressBar.Value = uxProgressBar.Minimum
                uxProgressBar.Visible = True

                uxlblInformacionEnvios.Visible = True
                ' Disabling the form keeps the user from starting another action while DoEvents
                ' lets window messages run inside the loop.
                Me.Enabled = False

                For i = 0 To GridRegistros.Count - 1
                    'avanzamos la barra
                    uxlblInformacionEnvios.Text = "Enviando aviso " & uxProgressBar.Value + 1 & " de " & GridRegistros.Count
                    ' Each call passes notice id 106 together with that row's IdAlumnoCurso as the
                    ' auxiliary value. Rows are sent one at a time, so an exception stops the loop
                    ' with the earlier notices already sent.
                    Execute("up_EnvioAvisoPorEvento", "@IdAviso", 106, "@IdAuxiliar2", GridRegistros(i)(uxColumnIdAlumnoCurso.DataPropertyName))
                    uxProgressBar.Value += 1
                    ' DoEvents repaints the label and bar between calls. Because it can also
                    ' process a close of the form, the disposed check that follows ends the loop
                    ' before any control of a disposed form is touched.
                    System.Windows.Forms.Application.DoEvents()
                    If Me.IsDisposed Then Return
                Next

                'finalizamos
                Me.Enabled = True
                uxProgressBar.Visible = False
                uxlblInformacionEnvios.Visible = False
            End If

        Catch ex As Exception
            ' The catch re-enables the form and hides the progress controls, so a failed send does
            ' not leave the form locked.
            Log(ex, Me)
            Me.Enabled = True
            uxProgressBar.Visible = False
            uxlblInformacionEnvios.Visible = False
        End Try
    End Sub

#End Region

#Region "ARCHIVOS CURSOS ALUMNOS SEPE"

    ''' <summary>
    ''' Creates the assigned-files panel on first use and reuses it afterwards, refilling its owner
    ''' data from myInformacionArchivos and the student grid on every call.
    ''' </summary>
    Private Sub ArchivosCursosAlumnosSepe(ByVal sender As Object, ByVal e As EventArgs)
        ' The button is stored before the Try so that it is set even when the method returns early
        ' for lack of a selection.
        myBotonPanelArchivos = uxToolStripButtonArchivosCursosAlumnos

        Try
            If uxgrdAlumnos.SelectedCells.Count <= 0 Then
                MsgBox("Seleccione un registro.", vbInformation, "Módulo de archivos")
                Return
            End If

            ' The row is taken from the first selected cell, not from the grid's current row.
            Dim RegistroActual As DataRow = CogeRegistro(uxgrdAlumnos.Rows(uxgrdAlumnos.SelectedCells.Item(0).RowIndex))

            If RegistroActual Is Nothing Then
                MsgBox("Seleccione un registro.", vbInformation, "Módulo de archivos")
                Return
            End If

            ' The panel is added to the form's controls only once. It is shown and then hidden at
            ' once, so it exists in the form without being visible until ColocaControl places it.
            If myPanelArchivosAsignados Is Nothing Then
                myPanelArchivosAsignados = New PanelArchivosAsignados()

                myPanelArchivosAsignados.VerArbolConsulta = myInformacionArchivos.VerArbolConsulta
                myPanelArchivosAsignados.ProcSelectArbolConsulta = myInformacionArchivos.ProcSelectArbolConsulta
                myPanelArchivosAsignados.IdCampoEspecificoTipoPropietarioArchivosTipos = myInformacionArchivos.IdCampoEspecificoTipoPropietarioArchivosTipos
                Me.Controls.Add(myPanelArchivosAsignados)
                myPanelArchivosAsignados.Show()
                myPanelArchivosAsignados.Visible = False

            End If

            myPanelArchivosAsignados.IdTipoPropietario = myInformacionArchivos.IdTipoPropietario

            myPanelArchivosAsignados.Delegado = myInformacionArchivos.Delegado
            ' When no specific value column is configured for the files module, the owner ids come
            ' from the form's own NombreIdRegistro column.
            If CStr(Datos.IsNullOrNothing(myInformacionArchivos.NombreValorModuloArchivos, String.Empty)) = String.Empty Then
                myPanelArchivosAsignados.CadenaIdsPropietarios = CreaListaEnteros(uxgrdAlumnos, Me.NombreIdRegistro, ",", True)
            Else
                myPanelArchivosAsignados.CadenaIdsPropietarios = CreaListaEnteros(uxgrdAlumnos, myInformacionArchivos.NombreValorModuloArchivos, ",", True)
            End If

            ' The owner names follow the same rule, falling back to the NombreMostrarModoSeleccion
            ' column.
            If CStr(Datos.IsNullOrNothing(myInformacionArchivos.NombreMostrarModuloArchivos, String.Empty)) = String.Empty Then
                myPanelArchivosAsignados.CadenaNombresPropietarios = CreaListaEnteros(uxgrdAlumnos, Me.NombreMostrarModoSeleccion, ",", True)
            Else
                myPanelArchivosAsignados.CadenaNombresPropietarios = CreaListaEnteros(uxgrdAlumnos, myInformacionArchivos.NombreMostrarModuloArchivos, ",", True)
            End If

            myPanelArchivosAsignados.IdCampoEspecificoTipoPropietarioArchivosTipos = myInformacionArchivos.IdCampoEspecificoTipoPropietarioArchivosTipos
            myPanelArchivosAsignados.ListaPropiedadesArchivosForm = myInformacionArchivos.ListaPropiedadesArchivoForm
            myPanelArchivosAsignados.AltoGrids = myInformacionArchivos.AltoGrids

            myPanelArchivosAsignados.FormularioBusqueda = Me

            ' The panel is placed next to the button only when the method runs as an event handler
            ' with a sender. A call with Nothing only updates the panel's data and order.
            If Not sender Is Nothing Then myPanelArchivosAsignados.ColocaControl(myBotonPanelArchivos)

            myPanelArchivosAsignados.BringToFront()

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Opens the files form for the documentation record behind the focused cell of whichever of
    ''' the four grids has focus. When that record does not exist yet, it offers to save and then
    ''' calls itself again.
    ''' </summary>
    Private Sub NuevoArchivoDocumentacion(ByVal sender As Object, ByVal e As EventArgs)
        Dim GestorParam As New Datos.GestorParametros
        Try
            'averiguo que grid esta seleccionado y que columna tiene el foco, en cada uno de los 4 caos
            Dim grid As DataGridView = Nothing
            ' iColumnaPadre is the first column of the documentation columns in the chosen grid.
            ' The check further down only accepts cells at or after it.
            Dim iColumnaPadre As Integer
            Dim celdaModi As CeldaModificada

            'a) curso b) alumnos c) docentes d) empresas
            Select Case True
                Case uxgrdCurso.Focused
                    Dim RegistroActual As DataRow = CogeRegistroActual(uxgrdCurso)

                    If Not RegistroActual Is Nothing Then
                        GestorParam.Add("@IdCurso", RegistroActual.Item(uxColumnIdCurso.DataPropertyName))
                        grid = uxgrdCurso
                        iColumnaPadre = iColumnaCurso
                        celdaModi.IdRegistro = RegistroActual.Item(uxColumnIdCurso.DataPropertyName)
                        celdaModi.Grid = Grids.Curso
                    End If

                Case uxgrdAlumnos.Focused
                    Dim RegistroActual As DataRow = CogeRegistroActual(uxgrdAlumnos)

                    If Not RegistroActual Is Nothing Then
                        GestorParam.Add("@IdAlumnoCurso", RegistroActual.Item(uxColumnIdAlumnoCurso.DataPropertyName))
                        grid = uxgrdAlumnos
                        iColumnaPadre = iColumnaAlumno
                        celdaModi.IdRegistro = RegistroActual.Item(uxColumnIdAlumnoCurso.DataPropertyName)
                        celdaModi.Grid = Grids.Alumnos
                    End If

                Case uxgrdDocentes.Focused
                    Dim RegistroActual As DataRow = CogeRegistroActual(uxgrdDocentes)

                    If Not RegistroActual Is Nothing Then
                        GestorParam.Add("@IdDocenteCurso", RegistroActual.Item(uxColumnIdDocenteCurso.DataPropertyName))
                        grid = uxgrdDocentes
                        iColumnaPadre = iColumnaDocente
                        celdaModi.IdRegistro = RegistroActual.Item(uxColumnIdDocenteCurso.DataPropertyName)
                        celdaModi.Grid = Grids.Docentes
                    End If

                Case uxgrdEmpresas.Focused
                    Dim RegistroActual As DataRow = CogeRegistroActual(uxgrdEmpresas)

                    If Not RegistroActual Is Nothing Then
                        GestorParam.Add("@IdEmpresa", RegistroActual.Item(uxColumnIdEmpresa.DataPropertyName))
                        ' Company rows carry no course of their own, so the form's iIdCurso is
                        ' sent with the company id to find the record.
                        GestorParam.Add("@IdCurso", iIdCurso)
                        grid = uxgrdEmpresas
                        iColumnaPadre = iColumnaEmpresa
                        celdaModi.IdRegistro = RegistroActual.Item(uxColumnIdEmpresa.DataPropertyName)
                        celdaModi.Grid = Grids.Empresas
                    End If
            End Select

            ' The current cell must sit in a documentation column, because that column's Tag
            ' supplies the IdDocumentacion for both the lookup and the modified-cell entry.
            If Not grid Is Nothing AndAlso Not grid.CurrentCell Is Nothing AndAlso grid.CurrentCell.ColumnIndex >= iColumnaPadre Then
                'cursor de carga
                Me.Cursor = Cursors.WaitCursor

                'busco por el idDocumentacion
                GestorParam.Add("@IdDocumentacion", grid.Columns(grid.CurrentCell.ColumnIndex).Tag)
                celdaModi.IdDocumentacion = grid.Columns(grid.CurrentCell.ColumnIndex).Tag

                ' The lookup uses the one parent id added in the chosen case plus IdDocumentacion
                ' (two ids for companies).
                Dim RegistroDocumentacion = SelectRegistro("up_fx_DocumentacionRegistro_Select", GestorParam)

                If Not RegistroDocumentacion Is Nothing Then
                    Dim Propiedades As New Recursos.ModuloArchivos.PropiedadesDatosModi
                    ' The files form is bound to the found record through its
                    ' IdDocumentacionRegistro, with the description as the owner name.
                    Propiedades.IdTipoPropietario = BrataFen.ComunFG.Datos.TiposPropietariosArchivos.RegistrosDocumentacion
                    Propiedades.IdPropietario = RegistroDocumentacion.Item("IdDocumentacionRegistro")
                    Propiedades.NombrePropietario = IsNullOrNothing(RegistroDocumentacion.Item("DescripcionDocumentacion"), String.Empty)
                    Propiedades.IdCampoEspecificoTipoPropietarioArchivosTipos = 2

                    Dim Archivos As New General.Archivos2ReducidoModiForm

                    Archivos.PropiedadesDatos = Propiedades
                    Archivos.MdiParent = GLOBAL_FormularioPrincipalInstancia
                    Archivos.Show()

                    Me.Cursor = Cursors.Default
                Else
                    Me.Cursor = Cursors.Default

                    ' A missing record means the cell has not been saved yet. If the user agrees,
                    ' the cell is added to the modified list and saved, and the recursive call
                    ' repeats the lookup, which should then find the new record.
                    If PreguntaGuardar("") Then
                        'salvamos el grid de documentacion
                        myListaCeldasModificadas.Add(celdaModi)

                        GuardarDatos()
                        NuevoArchivoDocumentacion(sender, e)
                    End If
                End If
            Else
                MessageBox.Show("Por favor, seleccione la documentación de un alumno / curso / docente / empresa para poder asignarle archivos.", "Ver archivos de documentación", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            Log(ex, Me)
        Finally
            ' The parameter manager is disposed in Finally, so it is released on every path,
            ' including the early message and the recursive retry.
            GestorParam.Dispose()
        End Try
    End Sub
End Class
