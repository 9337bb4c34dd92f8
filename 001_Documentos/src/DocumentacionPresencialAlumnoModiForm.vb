' Shows and edits the documentation a course requires, either for one student enrollment
' (IdAlumnoCurso > 0, set before the form loads) or for every student of the course (IdAlumnoCurso
' = 0), together with diploma-delivery data and the TSS report dates. Load fills the documents
' grid from ProcSelect, copies the student's received state onto it, fills the pickers, and then
' stores each editable value in its control's Tag. In single-student mode, Guardar compares those
' Tag snapshots with the current values through the change-detection functions and writes only
' what differs; in all-students mode it writes everything. bCargando keeps the order-date handler
' quiet during Load, the TSS send date stays locked until the password dialog sets
' bPermitirModificarFechasTSS, and PintaGrid recolors the status cells after activation, editing
' and sorting.
Imports Recursos.Comun

Public Class DocumentacionPresencialAlumnoModiForm

#Region " Declaraciones "

    'Cuando no es 0 se carga un registro de documentación de un determinado alumno + modificar fechas de envío de un único alumno
    Public Property IdAlumnoCurso As Integer
        Get
            Return iIdAlumnoCurso
        End Get
        Set(ByVal value As Integer)
            iIdAlumnoCurso = value
        End Set
    End Property

    ''' <summary>
    ''' Grid source; each row carries iddocumentacionnecesariacurso and recibido. After Load calls
    ''' AcceptChanges on it, its RowState reflects only user edits, and Guardar relies on that.
    ''' </summary>
    Dim myDataTable As DataTable
    ''' <summary>
    ''' True from just before the pickers are filled until the Tag snapshots are taken, so
    ''' CalculaFechaOrdenEntregaDiploma ignores the ValueChanged events raised by Load itself.
    ''' </summary>
    Dim bCargando As Boolean
    Dim sCadenaIdsAlumnosCurso As String
    ''' <summary>
    ''' Status lookup for the grid's combo column and parent table of the DataSet relation; it is
    ''' named "EstadosDocumentacion" so the DataSet can find it by name.
    ''' </summary>
    Dim myDataTableEstadosDocumentacion As New DataTable
    ''' <summary>
    ''' Built only once, when still Nothing, so the two tables and their relation are not added a
    ''' second time.
    ''' </summary>
    Dim myDataSet As DataSet
    Dim iIdAlumnoCurso As Integer
    ''' <summary>
    ''' Taken from the "Hoy" column returned by the database, not from the local clock, so all day
    ''' comparisons use the server's date.
    ''' </summary>
    Dim dtHoy As DateTime
    ''' <summary>
    ''' Stays at DateTime's default when no end date is read, for example for a finished course in
    ''' all-students mode.
    ''' </summary>
    Dim dtFechaFinCurso As DateTime
    ''' <summary>
    ''' Assigned only in single-student mode and only when FechaFin is present; otherwise it stays
    ''' 0, which satisfies the "&lt;= 0" test in CalculaFechaOrdenEntregaDiploma.
    ''' </summary>
    Dim iDiferenciaFechas As Integer
    ''' <summary>
    ''' Set only by the password dialog. It enables the TSS send-date picker and gates the save of
    ''' that date in Guardar.
    ''' </summary>
    Dim bPermitirModificarFechasTSS As Boolean = False
#End Region

    ''' <summary>
    ''' Placed in every row's history column by PintaGrid on each repaint.
    ''' </summary>
    Dim myImageInformacion As Image 'Para el icono de historico de cambios

#Region "Load"
    ''' <summary>
    ''' Order matters here: the status lookup must exist before the relation and the grid binding.
    ''' The received states must be copied onto the grid before AcceptChanges. The Tag snapshots
    ''' must be taken after every value has been placed. Any exception stops the load at that point
    ''' and is only logged.
    ''' </summary>
    Private Sub PlantillaModiForm_Load( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.AppStarting

            ' Wired in code instead of with Handles. The bCargando guard set below keeps the
            ' handler from acting while Load assigns picker values.
            AddHandler uxpckFechaOrden.ValueChanged, AddressOf CalculaFechaOrdenEntregaDiploma

            ControlUX.CargaIconos(Me)

            myImageInformacion = CType(Recursos.Declaraciones.GLOBAL_ResourceManager.GetObject("Informacion16"), Image)

            BrataFen.ComunFG.Datos.CargaTiposRetraso(uxcmbCausaRetraso)
            ControlUX.AñadeElementoSinAsignar(uxcmbCausaRetraso)

            uxpckUltimaComprobacion.Value = Date.Today

            ' Starts unchecked so the picker shows no date unless the student's data supplies
            ' FechaAlumnoEntregaDoc.
            uxpckUltimaEntrega.Value = Date.Today
            uxpckUltimaEntrega.Checked = False

            'Para que no se estén llamando a  los pintados desde los eventos que entran al cargar la forma
            bCargando = True

            ' Loaded first because it feeds the combo column and is the parent table of the
            ' relation added below.
            myDataTableEstadosDocumentacion = Datos.Select("up_fx_DocumentacionRegistro_Estados_Select")
            myDataTableEstadosDocumentacion.TableName = "EstadosDocumentacion"

            'Datos:
            Dim oGestor As New Datos.GestorParametros
            oGestor.Add("@@IdCurso", Id)
            oGestor.Add("@@IdTipo", 2) 'Para que devuelva la documentación común + la particular del curso

            myDataTable = Datos.Select(Me.ProcSelect, oGestor)

            ' The combo column shows NombreCorto but stores IdEstado in the row's recibido field.
            uxColumnEstadoDocumentacion.ValueMember = "IdEstado"
            uxColumnEstadoDocumentacion.DisplayMember = "NombreCorto"

            uxColumnEstadoDocumentacion.DataSource = myDataTableEstadosDocumentacion
            uxColumnEstadoDocumentacion.DataPropertyName = "recibido"

            If myDataSet Is Nothing Then
                myDataSet = New DataSet

                myDataSet.Tables.Add(myDataTable)
                myDataSet.Tables.Add(myDataTableEstadosDocumentacion)

                ' Relates IdEstado (parent) to recibido (child). Adding a DataRelation this way
                ' also creates constraints, so a duplicate IdEstado or a recibido value missing
                ' from the status list would throw and end Load in the Catch.
                myDataSet.Relations.Add("myDataRelation_EstadoDocumentacion", myDataSet.Tables(myDataTableEstadosDocumentacion.TableName).Columns("IdEstado"), myDataSet.Tables(myDataTable.TableName).Columns("recibido"))
            End If

            ControlUX.CargaGrid(myDataTable, uxgrdDocumentos)

            'Si me han pasado el IdAlumnoCurso, es la ficha de un alumno, sino es de todos los alumnos:
            'Marcamos si están presentadas las diferentes documentaciones para ese alumno
            Dim myDataTableDocumentacionPrese As DataTable = Datos.Select("up_fx_DocumentacionAlumno_Select", "@IdAlumnoCurso", iIdAlumnoCurso)
            Dim myDataRowAlumnoDoc As DataRow

            'Marcamos las diferentes documentaciones del alumno
            For Each myDataRowAlumnoDoc In myDataTableDocumentacionPrese.Rows
                For Each myDataRow As DataRow In Me.myDataTable.Rows
                    If CInt(myDataRowAlumnoDoc("iddocumentacion")) = CInt(myDataRow("iddocumentacionnecesariacurso")) Then
                        myDataRow("recibido") = myDataRowAlumnoDoc("recibido")
                    End If
                Next
            Next

            ' Marks the copied states as original, so only changes the user makes afterwards leave
            ' a row Modified. In single-student mode Guardar skips every row that is not Modified.
            Me.myDataTable.AcceptChanges()

            If IdAlumnoCurso > 0 Then

                Dim myDataTableDatosBasicos As DataTable = Datos.Select("up_fx_DocumentacionAlumno_Select_Datos", "@IdAlumnoCurso", IdAlumnoCurso)

                If myDataTableDatosBasicos.Rows.Count > 0 Then
                    Dim myDataRowDatosBasicos As DataRow = myDataTableDatosBasicos.Rows(0)

                    If Not myDataRowDatosBasicos("ApellidosNombreAlumno") Is DBNull.Value Then
                        Me.Text = "Documentación de " & CStr(myDataRowDatosBasicos("ApellidosNombreAlumno"))
                    End If

                    If Not myDataRowDatosBasicos("FechaFin") Is DBNull.Value Then
                        dtFechaFinCurso = CDate(myDataRowDatosBasicos("FechaFin"))
                        ' Read only when FechaFin is not null, so a missing end date leaves both
                        ' fields at their defaults.
                        iDiferenciaFechas = CInt(myDataRowDatosBasicos("Diferencia"))
                    End If

                    dtHoy = CDate(myDataRowDatosBasicos("Hoy"))

                    ' Non-date values are passed as DBNull. The picker's resulting Checked state
                    ' then decides below whether the date can still be changed.
                    ControlUX.PonerValor(IIf(IsDate(myDataRowDatosBasicos("FechaDescargaDiploma")), myDataRowDatosBasicos("FechaDescargaDiploma"), DBNull.Value), uxpckFechaDescargaDiploma)
                    If uxpckFechaDescargaDiploma.Checked Then
                        'Si hay descarga de diploma no se permite modificarlo,
                        uxpckFechaDescargaDiploma.Enabled = False
                    Else
                        'Sino se puede seguir modificando mientras no pase la fechafin,si existe.
                        If DateDiff(DateInterval.Day, CDate(myDataRowDatosBasicos("Hoy")), CDate(Datos.IsNull(myDataRowDatosBasicos("FechaFin"), myDataRowDatosBasicos("Hoy")))) > 0 Then
                            uxpckFechaDescargaDiploma.Enabled = False
                        End If
                    End If

                    If Not myDataRowDatosBasicos.IsNull("IdCausaRetrasoOrdenEntrega") Then
                        ControlUX.PonerValor(myDataRowDatosBasicos("IdCausaRetrasoOrdenEntrega"), uxcmbCausaRetraso)
                    End If

                    If Not myDataRowDatosBasicos.IsNull("FechaAlumnoEntregaDoc") Then
                        ControlUX.PonerValor(myDataRowDatosBasicos("FechaAlumnoEntregaDoc"), uxpckUltimaEntrega)
                    End If

                    ' A stored check date means the documentation was verified, so the checkbox,
                    ' the check date and the rating are restored together.
                    If Not myDataRowDatosBasicos.IsNull("FechaCompDocumentacion") Then
                        uxchkDocumentacionComprobada.Checked = True

                        ControlUX.PonerValor(myDataRowDatosBasicos("FechaCompDocumentacion"), uxpckUltimaComprobacion)
                        ControlUX.PonerValor(myDataRowDatosBasicos("ValoracionCompDocumentacion"), uxcmbValoracion)
                    Else
                        uxchkDocumentacionComprobada.Checked = False
                    End If

                    ControlUX.PonerValor(myDataRowDatosBasicos("ObservacionesDocumentacion"), uxtxtObservaciones)

                    'Habilitación de los tracking de ordendiploma:
                    If CInt(myDataRowDatosBasicos("Captado")) = 1 And CInt(myDataRowDatosBasicos("AnoPlan")) >= 6 And CInt(myDataRowDatosBasicos("IdComercialMec")) <> 236 Then
                        'Alumnos de convocatoria 2006 en adelante captados por academias (excepto RENRALOR): la fecha no se permite cambiar

                        If myDataRowDatosBasicos.IsNull("FechaEntregaDiploma") Then
                            ControlUX.PonerValor(myDataRowDatosBasicos("Hoy"), uxpckFechaOrden)
                            uxpckFechaOrden.Checked = False
                        Else
                            ControlUX.PonerValor(myDataRowDatosBasicos("FechaEntregaDiploma"), uxpckFechaOrden)
                        End If
                        uxpckFechaOrden.Enabled = False
                    Else
                        If Not myDataRowDatosBasicos.IsNull("FechaFin") Then
                            ' FechaFin after Hoy means the course has not ended. The picker then
                            ' shows FechaFin and is left checked only if a delivery date is
                            ' already stored.
                            If DateDiff(DateInterval.Day, CDate(myDataRowDatosBasicos("Hoy")), CDate(myDataRowDatosBasicos("FechaFin"))) > 0 Then
                                'Convocatoria no vencida, la fecha no se puede editar,
                                ControlUX.PonerValor(myDataRowDatosBasicos("FechaFin"), uxpckFechaOrden)
                                If myDataRowDatosBasicos.IsNull("FechaEntregaDiploma") Then
                                    uxpckFechaOrden.Checked = False
                                End If
                            Else
                                'Convocatoria  vencida, la fecha sí se puede editar,

                                If myDataRowDatosBasicos.IsNull("FechaEntregaDiploma") Then
                                    ControlUX.PonerValor(myDataRowDatosBasicos("Hoy"), uxpckFechaOrden)
                                    uxpckFechaOrden.Checked = False
                                Else
                                    ControlUX.PonerValor(myDataRowDatosBasicos("FechaEntregaDiploma"), uxpckFechaOrden)
                                End If

                                ' Showing the delay-cause combo also makes Validacion require a
                                ' cause whenever the order date is checked.
                                If CInt(myDataRowDatosBasicos("Diferencia")) <= 0 Then
                                    'Si el diploma ha sido solicitado alguna vez con fecha > hoy, el campo causa retraso no debe aparecer,
                                    uxlblCausaRetrasoDiploma.Visible = True
                                    uxcmbCausaRetraso.Visible = True
                                End If
                            End If

                        End If

                    End If

                    ' The TSS dates are loaded only in single-student mode. In all-students mode
                    ' their Tags stay empty unless the pickers start checked.
                    ControlUX.PonerValor(myDataRowDatosBasicos("FechaEnvioInformeSolicitudVidaLaboralTSS"), uxpckFechaEnvioInformeSolicitudVidaLaboralTSS)
                    ControlUX.PonerValor(myDataRowDatosBasicos("FechaDevolucionInformeSolicitudVidaLaboralTSS"), uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS)

                    myDataRowDatosBasicos = Nothing
                End If

            Else
                Me.Text = "Documentación de todos los alumnos del curso"
                ' Hidden because HistoricoCambiosDocumentacionForm is opened for one
                ' IdAlumnoCurso, and there is none in this mode.
                uxColumnHistorico.Visible = False

                ' Returns Nothing when the course has no row, and then every picker keeps its
                ' earlier default.
                Dim myDataRowCurso As DataRow = Datos.SelectRegistro("up_fx_CursosDeAccion_Select_FechaInicioFin", "@IdCurso", Id)

                If Not myDataRowCurso Is Nothing Then
                    dtHoy = CDate(myDataRowCurso("Hoy"))

                    ' For a finished course (CursoTerminado = 1) dtFechaFinCurso is never
                    ' assigned. It stays at its minimum default, so
                    ' CalculaFechaOrdenEntregaDiploma finds a negative day difference and pins the
                    ' order date to dtHoy.
                    If CInt(myDataRowCurso("CursoTerminado")) = 1 Then
                        ControlUX.PonerValor(myDataRowCurso("Hoy"), uxpckFechaOrden)
                    Else
                        ControlUX.PonerValor(myDataRowCurso("FechaFin"), uxpckFechaOrden)
                        If Not myDataRowCurso.IsNull("FechaFin") Then dtFechaFinCurso = CDate(myDataRowCurso("FechaFin"))
                        ' While the course is still running, the diploma download date cannot be
                        ' set for the whole course.
                        uxpckFechaDescargaDiploma.Enabled = False
                    End If

                    ' Always unchecked in this mode, so the order picker gets no Tag below and
                    ' Guardar writes its data unconditionally anyway.
                    uxpckFechaOrden.Checked = False

                End If
            End If

            'Asignamos el campo Tag a Texto y a Combo para averiguar luego si se ha producido algún cambio o no:

            'Texto:
            uxtxtObservaciones.Tag = uxtxtObservaciones.Text
            ' Snapshots must be taken after every PonerValor call above and before bCargando is
            ' cleared. Otherwise the change-detection functions would compare against values Load
            ' had not yet placed.
            uxcmbCausaRetraso.Tag = uxcmbCausaRetraso.SelectedValue

            'Date:
            If uxpckFechaDescargaDiploma.Checked Then uxpckFechaDescargaDiploma.Tag = uxpckFechaDescargaDiploma.Value

            If uxpckFechaOrden.Checked Then uxpckFechaOrden.Tag = uxpckFechaOrden.Value

            If uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.DateChecked Then
                uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Tag = uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Valor
            End If

            If uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.DateChecked Then

                uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Tag = uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Valor
            End If

            bCargando = False

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub
#End Region

#Region "Guardar"

    ''' <summary>
    ''' After confirmation and Validacion, saves in three steps: the received state of the
    ''' documents, the diploma data, and then the two TSS dates. OnFinGuardado is raised only if
    ''' something was written, and the form closes after any confirmed and valid save.
    ''' </summary>
    Private Sub uxbtnGuardar_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles uxbtnGuardar.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            'Codigo de guardar la forma y salir.
            Dim sMensaje As String = String.Empty
            Dim bDatosActualizados As Boolean = False

            ' In the all-students mode, users whose type is not one of the three FETE types get
            ' the extra warning before saving.
            If Me.iIdAlumnoCurso = 0 And
                    Not (Recursos.Declaraciones.GLOBAL_IdTipoUsuario = GLOBAL_TipoUsuario.CentralFETE Or
                    Recursos.Declaraciones.GLOBAL_IdTipoUsuario = GLOBAL_TipoUsuario.DelegacionAutFETE Or
                    Recursos.Declaraciones.GLOBAL_IdTipoUsuario = GLOBAL_TipoUsuario.DelegacionProvFETE) Then
                ' Extra warning shown only in all-students mode, and only to users whose type is
                ' not one of the three listed.
                sMensaje = "Los datos acerca de la entrega de diplomas no se guardarán para los alumnos de convocatoria 2006 en adelante captados por academias (excepto RENRALOR). " & vbNewLine & _
                            "¿Confirma que desea guardar los datos?"
            Else
                sMensaje = "¿Confirma que desea guardar los datos?"
            End If

            ' AndAlso means Validacion runs only after the user answers Yes. If it fails, nothing
            ' is saved and the form stays open with the error mark shown.
            If MsgBox(sMensaje, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirmación") = MsgBoxResult.Yes _
            AndAlso Validacion() Then

                '1º Actualizamos el recibido de los documentos.

                For Each myDataRow As DataRow In myDataTable.Rows
                    ' In single-student mode only rows edited since Load are written. In
                    ' all-students mode every row is written for the whole course.
                    If Me.IdAlumnoCurso <> 0 AndAlso myDataRow.RowState <> DataRowState.Modified Then
                        Continue For
                    End If

                    'Actualizamos..
                    Dim myGestor As New Datos.GestorParametros

                    ' The key parameter matches the mode: the course key for all students, or
                    ' @IdAlumnoCurso for one student.
                    If Me.IdAlumnoCurso = 0 Then

                        myGestor.Add(Me.NombreId, Me.Id)
                    Else
                        myGestor.Add("@IdAlumnoCurso", iIdAlumnoCurso)
                    End If
                    myGestor.Add("@IdDocumentacion", myDataRow("iddocumentacionnecesariacurso"))
                    myGestor.Add("@Recibido", myDataRow("recibido"))

                    myGestor.Add("IdIdentidad", Recursos.Declaraciones.GLOBAL_IdIdentidad)

                    Datos.Execute(Me.ProcUpdate, myGestor)

                    bDatosActualizados = True

                    ' A null state is taken as -1. Any state other than 3 ("No requerido" in
                    ' PintaGrid) moves the document's files to the destination folder.
                    If CInt(Datos.IsNullOrNothing(myDataRow("recibido"), -1)) <> 3 Then
                        If Me.IdAlumnoCurso = 0 Then

                            'En el caso de ser todos los alumnos del curso.
                            Dim myDataTableAlumnos As DataTable

                            ' One move per student for each such document; for example, 4
                            ' qualifying documents and 25 students give 100 calls.
                            myDataTableAlumnos = Datos.Select("up_fx_AlumnosCurso_Select_DatosBasicos", "@IdCurso", Id)

                            If Not myDataTableAlumnos Is Nothing Then
                                For Each myDataRowAlumno As DataRow In myDataTableAlumnos.Rows
                                    'Pasamos la documentación a la carpeta de destino de cada alumno
                                    BrataFen.ComunFG.Datos.PasarARutaDestinoArchivosDocumentacionRegistro(myDataRow("iddocumentacionnecesariacurso"), myDataRowAlumno("IdAlumnoCurso"), 2)
                                Next
                            End If

                        Else
                            'Para el caso de ser un alumno en especial.
                            BrataFen.ComunFG.Datos.PasarARutaDestinoArchivosDocumentacionRegistro(myDataRow("iddocumentacionnecesariacurso"), Me.IdAlumnoCurso, 2)
                        End If
                    End If

                Next

                '2º Verificamos si han habido cambios del resto de datos:

                If Me.IdAlumnoCurso = 0 OrElse ValorEnvioDiplomaCambiados() Then

                    Dim myGestorDatosBasicos As New Datos.GestorParametros

                    If Me.IdAlumnoCurso = 0 Then
                        myGestorDatosBasicos.Add(Me.NombreId, Me.Id)
                    Else
                        myGestorDatosBasicos.Add("@IdAlumnoCurso", Me.iIdAlumnoCurso)
                    End If

                    myGestorDatosBasicos.Add("@Observaciones", uxtxtObservaciones.Text)

                    ' Entregadiploma is sent as 1 or 0. The date, cause and download-date
                    ' parameters are added only when they have a value, so unchecked or unselected
                    ' fields are simply not sent.
                    myGestorDatosBasicos.Add("@Entregadiploma", IIf(uxpckFechaOrden.Checked, 1, 0))

                    If uxpckFechaOrden.Checked Then
                        myGestorDatosBasicos.Add("@FechaEntregaDiploma", uxpckFechaOrden.Value)
                    End If

                    If Not uxcmbCausaRetraso.SelectedValue Is DBNull.Value Then
                        myGestorDatosBasicos.Add("@CausaRetraso", uxcmbCausaRetraso.SelectedValue)
                    End If

                    If uxpckFechaDescargaDiploma.Checked Then
                        myGestorDatosBasicos.Add("@FechaDescargaDiploma", uxpckFechaDescargaDiploma.Value, SqlDbType.DateTime)
                    End If

                    Datos.Execute("up_fx_AlumnosCUrso_Update_DatosDiplomas", myGestorDatosBasicos)

                    bDatosActualizados = True
                End If

                '3º Verificamos si han habido cambios en las fechas de la TSS

                If bPermitirModificarFechasTSS AndAlso (Me.IdAlumnoCurso = 0 OrElse ValorFechaEnvioInformeSolicitudVidaLaboralTSSCambiado()) Then

                    Dim myGestorDatosBasicos As New Datos.GestorParametros

                    If Me.iIdAlumnoCurso = 0 Then

                        myGestorDatosBasicos.Add("@IdCurso", Me.Id)
                    Else
                        myGestorDatosBasicos.Add("@CadenaIdsAlumnoCurso", Me.iIdAlumnoCurso)
                    End If

                    If uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.DateChecked Then
                        myGestorDatosBasicos.Add("@FechaEnvioInformeSolicitudVidaLaboralTSS", uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Valor)
                    Else
                        myGestorDatosBasicos.Add("@FechaEnvioInformeSolicitudVidaLaboralTSS", DBNull.Value)
                    End If
                    Datos.Execute("up_fx_AlumnosCurso_Update_FechaEnvioInformeSolicitudVidaLaboralTSS", myGestorDatosBasicos)

                    bDatosActualizados = True

                End If

                ' Depends only on the mode and the change check. In all-students mode it therefore
                ' runs on every save and writes DBNull to the whole course when the picker is
                ' unchecked.
                If Me.IdAlumnoCurso = 0 OrElse ValorFechaDevolucionInformeSolicitudVidaLaboralTSSCambiado() Then

                    Dim myGestorDatosBasicos As New Datos.GestorParametros

                    If Me.iIdAlumnoCurso = 0 Then

                        myGestorDatosBasicos.Add("@IdCurso", Me.Id)
                    Else
                        myGestorDatosBasicos.Add("@CadenaIdsAlumnoCurso", Me.iIdAlumnoCurso)
                    End If

                    If uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.DateChecked Then
                        myGestorDatosBasicos.Add("@FechaDevolucionInformeSolicitudVidaLaboralTSS", uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Valor)
                    Else
                        myGestorDatosBasicos.Add("@FechaDevolucionInformeSolicitudVidaLaboralTSS", DBNull.Value)
                    End If
                    Datos.Execute("up_fx_AlumnosCurso_Update_FechaDevolucionInformeSolicitudVidaLaboralTSS", myGestorDatosBasicos)

                    bDatosActualizados = True

                End If

                ' The form closes whether or not anything was written; the save event is raised
                ' only when at least one procedure ran.
                If bDatosActualizados Then
                    OnFinGuardado()
                End If

                Me.Close()

                Me.Cursor = Cursors.Default
            Else
                Me.Cursor = Cursors.Default
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' A delay cause is required only when the order date is checked, the cause combo is visible
    ''' and nothing is selected. In every other case the error mark is cleared. If an exception
    ''' occurs, the save is refused.
    ''' </summary>
    Private Function Validacion() As Boolean
        Try
            Validacion = True

            If uxpckFechaOrden.Checked And uxcmbCausaRetraso.Visible And uxcmbCausaRetraso.SelectedValue Is DBNull.Value Then
                uxErrorProvider.SetError(uxcmbCausaRetraso, "Por favor, introduzca una causa de retraso.")

                Validacion = False
            Else
                uxErrorProvider.SetError(uxcmbCausaRetraso, String.Empty)
            End If

        Catch ex As Exception
            Validacion = False
            ControlErrores.Log(ex, Me)
        End Try
    End Function

    ''' <summary>
    ''' A double-click on the state column opens the combo editor, but only when the cell already
    ''' holds a value. A double-click on the history column opens the change history for this
    ''' student and document as an MDI child.
    ''' </summary>
    Private Sub uxgrdDocumentos_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdDocumentos.CellDoubleClick
        Try
            If e.RowIndex = -1 OrElse e.ColumnIndex = -1 Then Exit Sub
            Select Case e.ColumnIndex
                Case uxColumnEstadoDocumentacion.Index
                    If Not Datos.IsNullOrNothingOrEmpty(Me.uxgrdDocumentos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                        Me.uxgrdDocumentos.BeginEdit(True)

                        ' After BeginEdit the editing control is a ComboBox because the column is
                        ' a combo column; its list is dropped down at once.
                        DirectCast(Me.uxgrdDocumentos.EditingControl, Windows.Forms.ComboBox).BackColor = Color.White
                        DirectCast(Me.uxgrdDocumentos.EditingControl, Windows.Forms.ComboBox).DroppedDown = True
                    End If

                Case uxColumnHistorico.Index
                    'Llamamos a un formulario para ver el historico de los cambios realizados sobre este documento
                    Dim myHistoricoCambiosDocumentacionForm As New HistoricoCambiosDocumentacionForm
                    myHistoricoCambiosDocumentacionForm.IdAlumnoCurso = Me.IdAlumnoCurso
                    myHistoricoCambiosDocumentacionForm.IdDocumentacionNecesariaCurso = CInt(Me.uxgrdDocumentos.Rows(e.RowIndex).Cells(uxColumnIdDocumento.Index).Value)

                    myHistoricoCambiosDocumentacionForm.MdiParent = Recursos.Declaraciones.GLOBAL_FormularioPrincipalInstancia
                    myHistoricoCambiosDocumentacionForm.Show()

            End Select

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnEnvios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnEnvios.Click

    End Sub

#End Region

#Region " Cálculo de fechas pick "

    ''' <summary>
    ''' Sets MinDate and MaxDate to the same day, so the order picker can hold only that day. With
    ''' dtHoy on 2 March and the end date on 10 March the difference is 8, so the picker is pinned
    ''' to the end date. Once the end date has passed, it is pinned to dtHoy instead.
    ''' </summary>
    Private Sub CalculaFechaOrdenEntregaDiploma(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            If bCargando Then
                Exit Sub
            End If

            If DateDiff(DateInterval.Day, dtHoy, dtFechaFinCurso) > 0 Then
                uxpckFechaOrden.MaxDate = dtFechaFinCurso
                uxpckFechaOrden.MinDate = dtFechaFinCurso
            Else

                uxpckFechaOrden.MaxDate = dtHoy
                uxpckFechaOrden.MinDate = dtHoy

                ' In all-students mode iDiferenciaFechas is never assigned and stays 0, so this
                ' branch always shows the delay cause there.
                If iDiferenciaFechas <= 0 Then
                    'Si el diploma ha sido solicitado alguna vez con fecha > hoy, el campo causa retraso no debe aparecer,
                    uxlblCausaRetrasoDiploma.Visible = True
                    uxcmbCausaRetraso.Visible = True
                End If
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

#End Region


#Region " Modoficar fechas TSS con contraseña "

    ''' <summary>
    ''' A correct password enables only the TSS send-date picker and the save step that depends on
    ''' bPermitirModificarFechasTSS. A wrong password clears the flag and locks the picker again.
    ''' </summary>
    Private Sub uxbtnModificarFechasTSS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnModificarFechasTSS.Click
        Try
            Dim myContrasenaForm As New ContrasenaForm
            myContrasenaForm.Contrasena = "2.TSS+011" 'Contraseña para modificar las fechas de la TSS
            myContrasenaForm.ShowDialog()

            If myContrasenaForm.ContrasenaCorrecta Then
                bPermitirModificarFechasTSS = True
            Else
                bPermitirModificarFechasTSS = False
                MsgBox("La contraseña introducida es incorrecta.", MsgBoxStyle.OkOnly, "Modificar")
            End If

            uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Enabled = bPermitirModificarFechasTSS

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub
#End Region

#Region " Detección de cambios "

    ''' <summary>
    ''' Compares each Tag snapshot with the current value and returns True at the first difference.
    ''' On an exception it logs it and returns False, the default for a Boolean Function, so nothing
    ''' is saved for this step.
    ''' </summary>
    Private Function ValorEnvioDiplomaCambiados() As Boolean
        Try
            Dim myDateTimePicker As DateTimePicker


            If Not CStr(Datos.IsNullOrNothing(uxtxtObservaciones.Tag, String.Empty)) = uxtxtObservaciones.Text Then
                Return True
            End If

            ' Both sides go through the same Datos.IsNullOrNothing default of -1, so "no cause at
            ' load" and "no cause now" compare as equal.
            If Not CInt(Datos.IsNullOrNothing(uxcmbCausaRetraso.Tag, -1)) = CInt(Datos.IsNullOrNothing(uxcmbCausaRetraso.SelectedValue, -1)) Then
                Return True
            End If

            ' Each date picker has three change cases: checked now with no Tag, unchecked now with
            ' a Tag, or both present with different values. A Tag exists only if the picker was
            ' checked when Load finished.
            myDateTimePicker = uxpckFechaOrden

            If Datos.IsNullOrNothing(myDateTimePicker.Tag) Then
                If myDateTimePicker.Checked Then
                    'Se ha rellenado la fecha que estaba vacía antes
                    Return True
                End If
            Else
                If Not myDateTimePicker.Checked Then
                    'Se ha desaparecido la fecha que estaba rellenada antes
                    Return True

                ElseIf Not CDate(myDateTimePicker.Tag) = myDateTimePicker.Value Then
                    'Se ha cambiado la fecha que estaba rellenada antes
                    Return True

                End If

            End If
            myDateTimePicker = Nothing

            myDateTimePicker = uxpckFechaDescargaDiploma

            If Datos.IsNullOrNothing(myDateTimePicker.Tag) Then
                If myDateTimePicker.Checked Then
                    'Se ha rellenado la fecha que estaba vacía antes
                    Return True
                End If
            Else
                If Not myDateTimePicker.Checked Then
                    'Se ha desaparecido la fecha que estaba rellenada antes
                    Return True

                ElseIf Not CDate(myDateTimePicker.Tag) = myDateTimePicker.Value Then
                    'Se ha cambiado la fecha que estaba rellenada antes
                    Return True

                End If
            End If

            myDateTimePicker = Nothing


            'Sin cambios:
            Return False

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Function

    ''' <summary>
    ''' Same three cases as the date pickers, using LabelDate's DateChecked and Valor. Early returns
    ''' keep CDate from being applied to an empty Tag. On an exception it logs it and returns False.
    ''' </summary>
    Private Function ValorFechaEnvioInformeSolicitudVidaLaboralTSSCambiado() As Boolean
        Try
            Dim myLabelDate As Recursos.LabelDate = uxpckFechaEnvioInformeSolicitudVidaLaboralTSS

            If Datos.IsNullOrNothing(myLabelDate.Tag) Then
                If myLabelDate.DateChecked Then
                    'Se ha rellenado la fecha que estaba vacía antes
                    Return True
                End If

                'Sin cambios:
                Return False
            End If

            If Not myLabelDate.DateChecked Then
                'Se ha desaparecido la fecha que estaba rellenada antes
                Return True

            End If

            If Not CDate(myLabelDate.Tag) = myLabelDate.Valor Then
                'Se ha cambiado la fecha que estaba rellenada antes
                Return True

            End If

            'Sin cambios:
            Return False
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Function

    ''' <summary>
    ''' Mirror of the send-date check for the return date. Its result alone decides whether Guardar
    ''' writes this date in single-student mode.
    ''' </summary>
    Private Function ValorFechaDevolucionInformeSolicitudVidaLaboralTSSCambiado() As Boolean
        Try
            Dim myLabelDate As Recursos.LabelDate = Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS

            If Datos.IsNullOrNothing(myLabelDate.Tag) Then
                If myLabelDate.DateChecked Then
                    'Se ha rellenado la fecha que estaba vacía antes
                    Return True
                End If

                'Sin cambios:
                Return False
            End If

            If Not myLabelDate.DateChecked Then
                'Se ha desaparecido la fecha que estaba rellenada antes
                Return True

            End If

            If Not CDate(myLabelDate.Tag) = myLabelDate.Valor Then
                'Se ha cambiado la fecha que estaba rellenada antes
                Return True

            End If

            'Sin cambios:
            Return False
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Function

#End Region

    Private Sub uxgrdDocumentos_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles uxgrdDocumentos.CellFormatting
        ' Delegates to ControlUX so the state column shows the status name for the stored
        ' IdEstado.
        ControlUX.MostrarNombreCeldaCombo(uxgrdDocumentos, e)
    End Sub

    Private Sub uxgrdDocumentos_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles uxgrdDocumentos.DataError
        ' Handled through ControlUX instead of the grid's default data-error handling.
        ControlUX.GuardarValorElegidoCeldaCombo(uxgrdDocumentos, e)
    End Sub

    Private Sub uxgrdDocumentos_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles uxgrdDocumentos.EditingControlShowing
        ControlUX.IniciarListaCeldaCombo(uxgrdDocumentos, e)
    End Sub

    ''' <summary>
    ''' Cell colors are assigned row by row, so they are reapplied whenever the form is activated, a
    ''' cell edit ends or the grid is sorted.
    ''' </summary>
    Private Sub DocumentacionPresencialAlumnoModiForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        PintaGrid()
    End Sub

    Private Sub uxgrdDocumentos_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdDocumentos.CellEndEdit
        PintaGrid()
    End Sub

    Private Sub uxgrdAlumnos_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrdDocumentos.Sorted
        PintaGrid()
    End Sub
    ''' <summary>
    ''' Colors each state cell by its value. A null becomes -1, which matches no Case, so that cell
    ''' keeps its previous color. Each pass also puts the history icon in every row.
    ''' </summary>
    Private Sub PintaGrid()
        Try

            For Each myDataGridViewRow As DataGridViewRow In Me.uxgrdDocumentos.Rows

                Dim myDataGridViewCell As DataGridViewCell
                myDataGridViewCell = myDataGridViewRow.Cells(uxColumnEstadoDocumentacion.Index)

                Select Case CInt(Datos.IsNullOrNothing(myDataGridViewCell.Value, -1))
                    Case 3 'No requerido
                        myDataGridViewCell.Style.BackColor = Color.Moccasin
                    Case 1, 2 'Entregado , Entregado no original
                        myDataGridViewCell.Style.BackColor = Color.LightGreen
                    Case 0, 4, 5 'Sin información, no entregado y no preinscrito
                        myDataGridViewCell.Style.BackColor = Color.LightSalmon
                End Select

                'Añadimos icono del historial
                myDataGridViewRow.Cells(uxColumnHistorico.Index).Value = Me.myImageInformacion

                myDataGridViewCell = Nothing

            Next
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

End Class
