' Lists the change history of course documentation as a read-only grid, filtered by plan, action
' and course criteria. When opened with a student-course id or a required-documentation id,
' PostInicializacion loads those records, fills and locks the matching filters, adds them to the
' title and searches at once. CogeInformacionFiltros turns the filter controls into
' stored-procedure parameters and a filter description. After every load, refresh or sort,
' PintaGrid colours each row's status cell from the received-state column.
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlUX
Imports Recursos.FormBusquedaPersonalizada

Public Class HistoricoCambiosDocumentacionForm

#Region "Propiedades"
    ''' <summary>
    ''' Set only in PostInicializacion from the looked-up rows. They stay Nothing if no lookup ran
    ''' or no row was found.
    ''' </summary>
    Private sNombreAlumnoFiltrado As String
    Private sCodigoCursoFiltrado As String
    Private sNombreDocumentacionFiltrado As String
    ''' <summary>
    ''' Set by the caller before the form initialises. A value above zero restricts the history to
    ''' that required document, and zero leaves it unrestricted.
    ''' </summary>
    Public Property IdDocumentacionNecesariaCurso As Integer
    Public Property IdAlumnoCurso As Integer
#End Region

#Region "Mandatorios"

    ''' <summary>
    ''' The history is read-only, so the toolbar loses its create, view, edit and delete buttons.
    ''' Exit, filter and search stay available.
    ''' </summary>
    Public Overrides Sub PreInicializacion()
        Try
            'Boton nuevo de la tool-bar
            EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonNuevo)
            EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonVer)
            EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonModificar)
            EliminaBotonBarra(Me.uxToolStripGeneral, Me.uxToolStripButtonEliminar)

        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    'Asocia los controles de la UI con los eventos generales
    Public Overrides Sub EstablecerManejadoresAcciones()
        MyBase.EstablecerManejadoresAcciones()

        ' The handlers are stored in each button's Tag rather than wired to Click. The four
        ' buttons removed in PreInicializacion still get their Tag assigned.
        Me.uxToolStripButtonNuevo.Tag = New System.EventHandler(AddressOf Nuevo)
        Me.uxToolStripButtonVer.Tag = New EventHandler(AddressOf Ver)
        Me.uxToolStripButtonModificar.Tag = New System.EventHandler(AddressOf Modificar)
        Me.uxToolStripButtonEliminar.Tag = New System.EventHandler(AddressOf Eliminar)
        Me.uxToolStripButtonSalir.Tag = New System.EventHandler(AddressOf Salir)

        Me.uxToolStripButtonFiltrar.Tag = New System.EventHandler(AddressOf Filtrar)
        Me.uxToolStripButtonBuscar.Tag = New System.EventHandler(AddressOf Buscar)
    End Sub

    Public Overrides Sub PostInicializacion()
        Try
            ' The internal id and observations columns are shown only while a debugger is
            ' attached.
            If System.Diagnostics.Debugger.IsAttached Then
                Me.uxColumnIdDocumentacionRegistro.Visible = True
                Me.uxColumnIdIdentidad.Visible = True
                Me.uxColumnObservaciones.Visible = True
            End If

            'Si se llama desde la ventana de dialogo para la creación de nuevos documentos necesarios
            If Me.IdAlumnoCurso > 0 Or Me.IdDocumentacionNecesariaCurso > 0 Then
                Dim dr As DataRow = Nothing

                ' Only the student id triggers this lookup. With just a documentation id, dr stays
                ' Nothing, so the filters stay editable and the title gets no student part.
                If Me.IdAlumnoCurso > 0 Then dr = SelectRegistro("up_fx_AlumnosCurso_Select_Corto", "@CadenaIdsAlumnosCurso", Me.IdAlumnoCurso)

                If dr IsNot Nothing Then
                    sCodigoCursoFiltrado = IsNullOrNothing(dr.Item("CodigosCurso"), String.Empty)
                    sNombreAlumnoFiltrado = IsNullOrNothing(dr.Item("NombreApellidosAlumno"), String.Empty)

                    ' Appends " (alumno <name>) (<course codes>)" to whatever title the form
                    ' already has.
                    Me.Text = Me.Text & " (alumno " & Me.sNombreAlumnoFiltrado & ") (" & Me.sCodigoCursoFiltrado & ")"

                    ' Each filter is checked and filled only when the row has a value for it. A
                    ' null IdPlan, for example, leaves the plan filter off.
                    If Not IsNullOrNothing(dr.Item("IdAño")) Then
                        Me.uxfltPlanesAcciones.CheckBoxAnos.Checked = True
                        PonerValor(dr.Item("IdAño"), Me.uxfltPlanesAcciones.ListBoxAnos)
                    End If

                    If Not IsNullOrNothing(dr.Item("IdPlan")) Then
                        Me.uxfltPlanesAcciones.CheckBoxPlanes.Checked = True
                        PonerValor(dr.Item("IdPlan"), Me.uxfltPlanesAcciones.ListBoxPlanes)
                    End If

                    If Not IsNullOrNothing(dr.Item("IdAccion")) Then
                        Me.uxfltPlanesAcciones.CheckBoxAcciones.Checked = True
                        PonerValor(dr.Item("IdAccion"), Me.uxfltPlanesAcciones.ListBoxAcciones)
                    End If

                    If Not IsNullOrNothing(dr.Item("CodigoCurso")) Then
                        Me.uxfltCursos.CheckBoxCodigo.Checked = True
                        PonerValor(dr.Item("CodigoCurso"), Me.uxfltCursos.TextBoxCodigo)
                    End If

                    ' Locks both filter panels so the preloaded student and course values can't be
                    ' changed before or after the automatic search.
                    Me.uxfltPlanesAcciones.Enabled = False
                    Me.uxfltCursos.Enabled = False

                    ' Clears the modification-date filter so the history isn't limited by date
                    ' when opened for a student.
                    Me.uxfltFechaModificacion.Checked = False
                End If

                ' This is checked with or without a student id. If the row is not found, the
                ' title keeps just the student part.
                If Me.IdDocumentacionNecesariaCurso > 0 Then
                    ' Reuses dr, so a missing documentation row leaves dr as Nothing without
                    ' touching the student data already applied.
                    dr = SelectRegistro("up_fx_DocumentacionNecesariaCurso_Select_Corto", "@IdDocumentacionNecesariaCurso", Me.IdDocumentacionNecesariaCurso)

                    If dr IsNot Nothing Then
                        sNombreDocumentacionFiltrado = IsNullOrNothing(dr.Item("Nombre"), String.Empty)

                        Me.Text = Me.Text & " (" & Me.sNombreDocumentacionFiltrado & ")"
                    End If
                End If

                ' The search runs only when the form was opened with at least one id. Otherwise
                ' the user starts it from the toolbar.
                Busqueda()
            End If
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' tipoAccion is ignored, and every action gets a new empty GalvaraFormModi20.
    ''' </summary>
    Public Overrides Function CogeFormularioAccion(ByVal tipoAccion As Recursos.Comun.ControlUX.TipoAccionEstandarFormulario) As Recursos.Comun.ControlUX.GalvaraFormModi20
        Dim form As New Recursos.Comun.ControlUX.GalvaraFormModi20

        'Página a mostrar
        Return form
    End Function

    ''' <summary>
    ''' Each checked filter adds one or more named parameters and passes a descriptive text to
    ''' CreaCadenaFiltro through the ByRef cadenaFiltrado. Any exception is logged, and the
    ''' parameters added up to that point are kept.
    ''' </summary>
    Public Overrides Sub CogeInformacionFiltros(ByRef parametros As Recursos.Comun.Datos.GestorParametros, ByRef cadenaFiltrado As String)
        Try
            ' The ids passed in by the caller are sent directly as parameters, on top of whatever
            ' the filter panels add.
            If Me.IdDocumentacionNecesariaCurso > 0 Or Me.IdAlumnoCurso > 0 Then
                If Me.IdAlumnoCurso > 0 Then
                    parametros.Add("@IdAlumnoCurso", Me.IdAlumnoCurso)
                End If

                If Me.IdDocumentacionNecesariaCurso > 0 Then
                    parametros.Add("@IdDocumentacionNecesariaCurso", Me.IdDocumentacionNecesariaCurso)

                    ' The description relies on sNombreDocumentacionFiltrado from
                    ' PostInicializacion. If that lookup found no row, the name is Nothing and an
                    ' empty name is shown in quotes.
                    CreaCadenaFiltro(cadenaFiltrado, " Documentación = """ & Me.sNombreDocumentacionFiltrado & """")
                End If
            End If

            ' An action selection takes precedence. When it is checked and non-empty, the
            ' modality, action-code, action-name and all plan-level filters are skipped even if
            ' they are checked.
            If (Me.uxfltPlanesAcciones.CheckBoxAcciones.Checked And Me.uxfltPlanesAcciones.IdsAccionesSeleccionadas <> String.Empty) Then
                parametros.Add("@CadenaIdsAcciones", Me.uxfltPlanesAcciones.IdsAccionesSeleccionadas)

                CreaCadenaFiltro(cadenaFiltrado, "Acciones seleccionadas")
            Else
                If (Me.uxfltPlanesAcciones.CheckBoxModalidades.Checked And Me.uxfltPlanesAcciones.IdsModalidadesSeleccionadas <> String.Empty) Then
                    parametros.Add("@CadenaIdsModalidades", Me.uxfltPlanesAcciones.IdsModalidadesSeleccionadas)

                    CreaCadenaFiltro(cadenaFiltrado, "Modalidades seleccionadas")
                End If

                If (Me.uxfltPlanesAcciones.CheckBoxCodigoAccion.Checked And Me.uxfltPlanesAcciones.TextBoxCodigoAccion.Text <> String.Empty) Then
                    parametros.Add("@CodigoAccion", Me.uxfltPlanesAcciones.TextBoxCodigoAccion.Text)

                    CreaCadenaFiltro(cadenaFiltrado, "Código de acción igual a """ & Me.uxfltPlanesAcciones.TextBoxCodigoAccion.Text & """")
                End If

                If (Me.uxfltPlanesAcciones.CheckBoxDenominacionAccion.Checked And Me.uxfltPlanesAcciones.TextBoxDenominacionAccion.Text <> String.Empty) Then
                    parametros.Add("@DenominacionAccion", Me.uxfltPlanesAcciones.TextBoxDenominacionAccion.Text)

                    CreaCadenaFiltro(cadenaFiltrado, "Denominación de la acción que contiene """ & Me.uxfltPlanesAcciones.TextBoxDenominacionAccion.Text & """")
                End If

                ' Within the plan branch, selected plans override plan types, years, plan code and
                ' plan name, following the same pattern as actions above.
                If (Me.uxfltPlanesAcciones.CheckBoxPlanes.Checked And Me.uxfltPlanesAcciones.IdsPlanesSeleccionados <> String.Empty) Then
                    parametros.Add("@CadenaIdsPlanes", Me.uxfltPlanesAcciones.IdsPlanesSeleccionados)

                    CreaCadenaFiltro(cadenaFiltrado, "Planes seleccionados")
                Else
                    If (Me.uxfltPlanesAcciones.CheckBoxTiposPlan.Checked And Me.uxfltPlanesAcciones.IdsTiposPlanSeleccionados <> String.Empty) Then
                        parametros.Add("@CadenaIdsTiposPlanes", Me.uxfltPlanesAcciones.IdsTiposPlanSeleccionados)

                        CreaCadenaFiltro(cadenaFiltrado, "Tipos de plan seleccionados")
                    End If

                    If (Me.uxfltPlanesAcciones.CheckBoxAnos.Checked And Me.uxfltPlanesAcciones.IdsAnosSeleccionados <> String.Empty) Then
                        parametros.Add("@CadenaIdsAños", Me.uxfltPlanesAcciones.IdsAnosSeleccionados)

                        CreaCadenaFiltro(cadenaFiltrado, "Años seleccionados")
                    End If

                    If (Me.uxfltPlanesAcciones.CheckBoxCodigoPlan.Checked And Me.uxfltPlanesAcciones.TextBoxCodigoPlan.Text <> String.Empty) Then
                        parametros.Add("@CodigoPlan", Me.uxfltPlanesAcciones.TextBoxCodigoPlan.Text)

                        CreaCadenaFiltro(cadenaFiltrado, "Código de plan igual a """ & Me.uxfltPlanesAcciones.TextBoxCodigoPlan.Text & """")
                    End If

                    If (Me.uxfltPlanesAcciones.CheckBoxDenominacionPlan.Checked And Me.uxfltPlanesAcciones.TextBoxDenominacionPlan.Text <> String.Empty) Then
                        parametros.Add("@NombrePlan", Me.uxfltPlanesAcciones.TextBoxDenominacionPlan.Text)

                        CreaCadenaFiltro(cadenaFiltrado, "Denominación del plan que contiene """ & Me.uxfltPlanesAcciones.TextBoxDenominacionPlan.Text & """")
                    End If
                End If
            End If


            ' The course filters apply regardless of the plan and action branches. Unlike those,
            ' there is no empty-text check here, so a checked box with empty text still sends
            ' @CodCurso.
            If Me.uxfltCursos.CheckBoxCodigo.Checked Then
                parametros.Add("@CodCurso", Me.uxfltCursos.TextBoxCodigo.Text)

                CreaCadenaFiltro(cadenaFiltrado, Me.uxfltCursos.CheckBoxCodigo, Me.uxfltCursos.TextBoxCodigo, CadenaArgs.Empieza)
            End If

            If Me.uxfltCursos.CheckBoxEstado.Checked Then
                ' Sends the checked states of ListBoxEstado as a comma-separated list of integers.
                ' The two True arguments are passed through to CreaListaEnteros as they stand.
                parametros.Add("@CadenaIdsEstadosCurso", CreaListaEnteros(Me.uxfltCursos.ListBoxEstado, ",", True, True))

                CreaCadenaFiltro(cadenaFiltrado, "Estados seleccionados")
            End If

            If Me.uxfltCursos.CheckBoxCentro.Checked Then
                ' Passes the combo's SelectedValue unchanged, so the parameter gets whatever the
                ' combo holds, including Nothing when no item is selected.
                parametros.Add("@IdComercial", Me.uxfltCursos.ComboBoxCentro.SelectedValue)

                CreaCadenaFiltro(cadenaFiltrado, Me.uxfltCursos.CheckBoxCentro, Me.uxfltCursos.ComboBoxCentro)
            End If

            If Me.uxfltCursos.CheckBoxLugar.Checked Then
                parametros.Add("@IdLugar", Me.uxfltCursos.ComboBoxLugar.SelectedValue)

                CreaCadenaFiltro(cadenaFiltrado, Me.uxfltCursos.CheckBoxLugar, Me.uxfltCursos.ComboBoxLugar)
            End If

            If Me.uxfltCursos.CheckBoxFechaInicio.Checked Then
                ' Both range bounds are sent from the pickers exactly as they are, with no check
                ' that Desde is earlier than Hasta.
                parametros.Add("@FechaInicioDesde", Me.uxfltCursos.DateTimePickerFechaInicioDesde.Value)
                parametros.Add("@FechaInicioHasta", Me.uxfltCursos.DateTimePickerFechaInicioHasta.Value)

                CreaCadenaFiltro(cadenaFiltrado, Me.uxfltCursos.CheckBoxFechaInicio, Me.uxfltCursos.DateTimePickerFechaInicioDesde, Me.uxfltCursos.DateTimePickerFechaInicioHasta)
            End If

            If Me.uxfltCursos.CheckBoxFechaFin.Checked Then
                parametros.Add("@FechaFinDesde", Me.uxfltCursos.DateTimePickerFechaFinDesde.Value)
                parametros.Add("@FechaFinHasta", Me.uxfltCursos.DateTimePickerFechaFinHasta.Value)

                CreaCadenaFiltro(cadenaFiltrado, Me.uxfltCursos.CheckBoxFechaFin, Me.uxfltCursos.DateTimePickerFechaFinDesde, Me.uxfltCursos.DateTimePickerFechaFinHasta)
            End If

            If Me.uxfltCursos.CheckBoxConClaseEn.Checked Then
                parametros.Add("@FechaClase", Me.uxfltCursos.DateTimePickerConClaseEn.Value)

                CreaCadenaFiltro(cadenaFiltrado, Me.uxfltCursos.CheckBoxConClaseEn, Me.uxfltCursos.DateTimePickerConClaseEn)
            End If
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing because the grid is filled by the base search, not by loading a single
    ''' record.
    ''' </summary>
    Public Overrides Function CargarDatos(ByVal id As Object) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' Cell colours are not part of the data, so they are repainted after each load.
    ''' </summary>
    Public Overrides Sub DespuesCargarDatos()
        PintaGrid()
    End Sub

    ''' <summary>
    ''' The base refresh runs first, and the colours are then repainted on the refreshed rows.
    ''' </summary>
    Public Overrides Sub ActualizaGrid(ByRef id As Integer)
        MyBase.ActualizaGrid(id)

        PintaGrid()
    End Sub

    Public Overrides Function ComprobacionEliminar() As Boolean
        Return True
    End Function

    Public Overrides Sub EliminarPersonalizado(ByVal id As Integer)

    End Sub

#End Region

    ''' <summary>
    ''' Repaints after sorting so each status cell's colour matches the row now shown in that
    ''' position.
    ''' </summary>
    Private Sub uxgrd_Sorted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxgrd.Sorted
        PintaGrid()
    End Sub

    ''' <summary>
    ''' Colours only the status cell of each row and leaves other cells untouched. Values outside
    ''' 0–5 keep the cell's current colour.
    ''' </summary>
    Private Sub PintaGrid()
        Dim r As DataGridViewRow

        Try
            For Each r In uxgrd.Rows
                ' A null received value becomes -1, which matches no case, so the cell keeps its
                ' existing colour. A value of 3 turns it Moccasin, 1 or 2 turn it LightGreen, and
                ' 0, 4 or 5 turn it LightSalmon.
                Select Case CInt(IsNullOrNothing(r.Cells(Me.uxColumnRecibido.Index).Value, -1))
                    Case 1, 2
                        r.Cells(Me.uxColumnEstadoDocumentacion.Index).Style.BackColor = Color.LightGreen
                    Case 0, 4, 5
                        r.Cells(Me.uxColumnEstadoDocumentacion.Index).Style.BackColor = Color.LightSalmon
                    Case 3
                        r.Cells(Me.uxColumnEstadoDocumentacion.Index).Style.BackColor = Color.Moccasin
                End Select
            Next
        Catch ex As Exception
            ' A failure on one row stops the loop, so later rows keep their previous colours.
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

End Class
