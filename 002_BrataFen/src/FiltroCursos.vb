' Implements a course filter panel: each check box switches on one criterion (code, centre, place,
' start date range, end date range, "con clase en" date, state) and its input controls are handed
' to Comun.ControlUX.CargaFiltro together with that check box. Centres, places and states are
' loaded on demand through Comun.Datos.Select, using the configurable stored procedure names and
' the column names kept as constants. Centres feed places: the selected centre's value is the
' parameter for the places query, and the place check box is only visible while the centre one is
' checked. The field bCargando is shared by the three loaders and the state properties as a
' re-entrancy guard. The host reads results through the exposed controls or through the
' selected-state properties.
Imports Recursos
Imports System.Windows.Forms
Imports System.ComponentModel ' Para el Browsable(true) de las propiedades
Imports System.Data

Public NotInheritable Class FiltroCursos

#Region " Eventos "

    ' Se produce cuando se ha inicializado el control
    Public Event Inicializado(ByVal sender As Object, _
                    ByVal e As System.EventArgs)

    ' Se produce el evento cuando se han cargado los centros
    ' en el combo.   
    Public Event CentrosCargados(ByVal sender As Object, ByVal e As System.EventArgs)

    ' Se produce el evento cuando se han cargado los lugares
    ' en el combo.      
    Public Event LugaresCargados(ByVal sender As Object, ByVal e As System.EventArgs)

    ' Se produce el evento cuando se han cargado los estados
    ' en el listbox.
    Public Event EstadosCargados(ByVal sender As Object, ByVal e As System.EventArgs)

    ' Al cargar inicializamos las fechas y lanzamos el evento Inicializado
    Private Sub FiltroCursos_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ' The check compares the name of the hosting process; in any other process the check boxes
        ' keep the background colours set on them.
        If System.Diagnostics.Process.GetCurrentProcess.ProcessName = "devenv" Then
            ' Estamos en tiempo de diseño, ponemos el color de fondo 
            ' transparente para que se vea mejor la imagen de fondo
            Me.BackColor = Color.Transparent

            uxchkCentro.BackColor = Color.Transparent
            uxchkCodigo.BackColor = Color.Transparent
            uxchkConClaseEn.BackColor = Color.Transparent
            uxchkEstado.BackColor = Color.Transparent
            uxchkFechaFin.BackColor = Color.Transparent
            uxchkFechaInicio.BackColor = Color.Transparent
            uxchkLugar.BackColor = Color.Transparent
        End If


        ' Inicializamos con el día de hoy cuando cargue
        uxpckConClaseEn.Value = Date.Today
        ' All date pickers start on the same day, so a range enabled without editing covers
        ' exactly today (Desde equals Hasta, both at midnight).
        uxpckFechaFinDesde.Value = Date.Today
        uxpckFechaFinHasta.Value = Date.Today
        uxpckFechaInicioDesde.Value = Date.Today
        uxpckFechaInicioHasta.Value = Date.Today


        ' Raised after the dates are set, so handlers of Inicializado already see today's values
        ' in every picker.
        RaiseEvent Inicializado(Me, New System.EventArgs)

    End Sub

#End Region

#Region " Atributos "


#Region " De configuracion del usercontrol "

    ''' <summary>
    ''' Separator placed between ids by IdsEstadosSeleccionados; with the default, two selected
    ''' states give a comma-joined string.
    ''' </summary>
    Private sDelimitadorCadenasIds As Char = ","c
    ''' <summary>
    ''' Passed straight to Comun.ControlUX.CreaListaEnteros on every read of
    ''' IdsEstadosSeleccionados.
    ''' </summary>
    Private bQuitarDelimitadorFinalCadenasIds As Boolean = True

#End Region

#Region " Datatables "

    ''' <summary>
    ''' Each table is kept as the DataSource of its combo or list box, so replacing it rebinds the
    ''' control.
    ''' </summary>
    Private myDataTableCentros As DataTable
    Private myDataTableLugares As DataTable
    Private myDataTableEstados As DataTable

#End Region

#Region " Nombres de procedimientos almacenados "


    ''' <summary>
    ''' Read at the moment each loader runs; because centres and states are only loaded while their
    ''' control is empty, changing these names after a successful load affects only places, which
    ''' are queried again on every load.
    ''' </summary>
    Private sProcedimientoCentros As String = "up_fx_Academias_Select_Corto"
    Private sProcedimientoLugares As String = "up_fx_Lugares_Select_Corto"
    Private sProcedimientoEstados As String = "up_fx_EstadosCursos_Select"

#End Region

#Region " Atributos De combos "

    ''' <summary>
    ''' These column names must exist in the tables returned by the matching procedures, since they
    ''' become DisplayMember and ValueMember.
    ''' </summary>
    Private Const sMiembroMostrarCentros As String = "nombre"
    Private Const sMiembroValorCentros As String = "idcomercial"

    Private Const sMiembroMostrarLugares As String = "nombre"
    Private Const sMiembroValorLugares As String = "idlugar"

    Private Const sMiembroMostrarEstados As String = "cursoestado"
    Private Const sMiembroValorEstados As String = "idcursoestado"

    ''' <summary>
    ''' Also used as the parameter name for the centre query in the Case 0 and Case 5 branches of
    ''' CargarCentros.
    ''' </summary>
    Private Const sParametroLugaresIdCentro As String = "@IdComercial"

#End Region

    ''' <summary>
    ''' While True, CargarCentros, CargarLugares and CargarEstados return without querying and
    ''' without raising their events; the state properties also set it while they read the list box,
    ''' so no loader can start during that read.
    ''' </summary>
    Private bCargando As Boolean

#End Region

#Region " Métodos "

#Region " Exclusivos del usercontrol "


    ''' <summary>
    ''' Picks the query arguments from the current user type; for a type not listed in the Select
    ''' Case, myDataTableCentros keeps its previous value, which is Nothing on the first call, and
    ''' the combo is bound to that.
    ''' </summary>
    Private Sub CargarCentros()

        If Not bCargando Then
            bCargando = True

            Try
            Me.Cursor = Cursors.WaitCursor

            ' Llenamos el datatable de los centros en función
            ' de los permisos que posea el usuario
            Select Case Recursos.Declaraciones.GLOBAL_IdTipoUsuario
                ' Centres filtered by the current user id, passed under the @IdComercial name;
                ' Case 5 issues the same call.
                Case 0 ' Subdirector
                    myDataTableCentros = _
                        Comun.Datos.Select( _
                        sProcedimientoCentros, _
                        sParametroLugaresIdCentro, _
                        Recursos.Declaraciones.GLOBAL_IdUsuario)

                ' Only this branch and Case 4 append a row built in code; the other branches bind
                ' the query result unchanged.
                Case 1 ' Dir. Pedagógica Madrid
                    myDataTableCentros = _
                        Comun.Datos.Select(sProcedimientoCentros)

                    ' Añadimos una fila para los centros adicionales
                    myDataTableCentros.Rows.Add( _
                    myDataTableCentros.NewRow)

                    ' The appended row is the last one, so with three rows returned it sits at
                    ' index 3; only the value and name columns are filled, any other column stays
                    ' DBNull, and selecting it makes SelectedValue -1, which CargarLugares then
                    ' passes to the places procedure.
                    myDataTableCentros.Rows(myDataTableCentros.Rows.Count - 1)(sMiembroValorCentros) = -1
                    ' The literal column name matches sMiembroMostrarCentros, so the row shows in
                    ' the combo.
                    myDataTableCentros.Rows(myDataTableCentros.Rows.Count - 1)("nombre") = "Centros Alfa"

                Case 4 ' Dir. Pedagógica Barcelona

                    ' Centres are selected with the fixed argument 1 under @AcademiaFete rather
                    ' than with the user id.
                    myDataTableCentros = _
                        Comun.Datos.Select( _
                        sProcedimientoCentros, _
                        "@AcademiaFete", 1)

                    ' Añadimos una fila para los centros propios
                    myDataTableCentros.Rows.Add( _
                        myDataTableCentros.NewRow)

                    ' Same pattern as Case 1, but the appended row carries the value -2.
                    myDataTableCentros.Rows(myDataTableCentros.Rows.Count - 1)(sMiembroValorCentros) = -2
                    myDataTableCentros.Rows(myDataTableCentros.Rows.Count - 1)("nombre") = "Centros Telrivel"


                Case 5 ' Gestor de centro

                    myDataTableCentros = _
                    Comun.Datos.Select( _
                    sProcedimientoCentros, _
                    sParametroLugaresIdCentro, _
                    Recursos.Declaraciones.GLOBAL_IdUsuario)

                Case 6 ' Gestor de ALT

                    ' This branch passes the user id under a different parameter name than Cases 0
                    ' and 5.
                    myDataTableCentros = _
                        Comun.Datos.Select( _
                            sProcedimientoCentros, _
                            "@IdUsuarioAcademia", _
                            Recursos.Declaraciones.GLOBAL_IdUsuario)

            End Select

            ' DisplayMember and ValueMember are set before DataSource so the binding uses the
            ' right columns from the start; any SelectedIndexChanged fired by the binding reaches
            ' CargarLugares while bCargando is still True and is ignored.
            uxcmbCentro.SuspendLayout()
            uxcmbCentro.BeginUpdate()
            uxcmbCentro.DisplayMember = sMiembroMostrarCentros
            uxcmbCentro.ValueMember = sMiembroValorCentros
            uxcmbCentro.DataSource = myDataTableCentros
            uxcmbCentro.EndUpdate()
            uxcmbCentro.ResumeLayout()

            Finally
            ' Runs even when a query throws, so the cursor is restored and the guard cleared,
            ' letting a later toggle retry; the exception still leaves the method and
            ' CentrosCargados is not raised.
            Me.Cursor = Cursors.Default

            bCargando = False
            End Try

            ' Outside the Try, so the event fires only after a load that completed without an
            ' exception.
            RaiseEvent CentrosCargados(Me, New System.EventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other loaders it queries every time it runs, because the places depend on
    ''' whichever centre is selected.
    ''' </summary>
    Private Sub CargarLugares()
        If Not bCargando Then
            bCargando = True
            Try
            Me.Cursor = Cursors.WaitCursor

            ' SelectedIndex is set to 0 only when the centre combo holds at least one item. The
            ' SelectedIndexChanged it fires reaches CargarLugares again, but that call returns
            ' because the guard is already set.
            If uxcmbCentro.SelectedIndex = -1 AndAlso uxcmbCentro.Items.Count > 0 Then
                uxcmbCentro.SelectedIndex = 0
            End If

            ' With an empty centre combo SelectedValue is Nothing and that is what the procedure
            ' receives.
            myDataTableLugares = _
                Comun.Datos.Select( _
                sProcedimientoLugares, _
                sParametroLugaresIdCentro, _
                uxcmbCentro.SelectedValue)

            uxcmbLugar.SuspendLayout()
            uxcmbLugar.BeginUpdate()
            uxcmbLugar.DisplayMember = sMiembroMostrarLugares
            uxcmbLugar.ValueMember = sMiembroValorLugares
            ' Rebinding replaces the previous places, so the list always matches the centre that
            ' was selected when the query ran.
            uxcmbLugar.DataSource = myDataTableLugares
            uxcmbLugar.EndUpdate()
            uxcmbLugar.ResumeLayout()

            Finally
            Me.Cursor = Cursors.Default

            bCargando = False
            End Try

            RaiseEvent LugaresCargados(Me, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Loads the states once; the query takes no parameters.
    ''' </summary>
    Private Sub CargarEstados()
        If Not bCargando Then
            bCargando = True

            Try
            Me.Cursor = Cursors.WaitCursor

            myDataTableEstados = _
                Comun.Datos.Select( _
                    sProcedimientoEstados _
                    )

            uxlstEstado.SuspendLayout()
            uxlstEstado.BeginUpdate()
            uxlstEstado.DisplayMember = sMiembroMostrarEstados
            uxlstEstado.ValueMember = sMiembroValorEstados
            uxlstEstado.DataSource = myDataTableEstados
            ' Binding can leave the first item selected; clearing it means the filter starts with
            ' no state chosen until the user picks one.
            uxlstEstado.ClearSelected()
            uxlstEstado.EndUpdate()
            uxlstEstado.ResumeLayout()

            Finally
            Me.Cursor = Cursors.Default

            bCargando = False
            End Try

            RaiseEvent EstadosCargados(Me, New System.EventArgs)
        End If

    End Sub

#End Region

#End Region

#Region " Eventos y Métodos de control universales "

    ' Código del curso
    Private Sub uxchkCodigo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkCodigo.CheckedChanged
        ' The code filter needs no data loading, so the check box and text box go straight to
        ' CargaFiltro.
        Comun.ControlUX.CargaFiltro(uxchkCodigo, uxtxtCodigo)
    End Sub

#End Region

#Region " Gestión de eventos específicos "

    ' Centro
    Private Sub uxchkCentro_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkCentro.CheckedChanged
        ' Unchecking the centre also unchecks the place check box, which raises its CheckedChanged
        ' with Checked False, so places are not reloaded and only CargaFiltro runs for the place
        ' controls.
        If uxchkCentro.Checked Then
            uxchkLugar.Visible = True
        Else
            uxchkLugar.Checked = False
            uxchkLugar.Visible = False
        End If


        ' Centres are queried only while the combo is empty; if a load returns no rows the combo
        ' stays empty and the next toggle queries again.
        If uxcmbCentro.Items.Count = 0 Then
            CargarCentros()
        End If

        Comun.ControlUX.CargaFiltro(uxchkCentro, uxcmbCentro)
    End Sub

    ''' <summary>
    ''' A new centre only triggers a place reload when the place filter is on; otherwise the places
    ''' stay as last loaded until the place check box is checked again.
    ''' </summary>
    Private Sub uxcmbCentro_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbCentro.SelectedIndexChanged
        If uxchkLugar.Checked Then
            CargarLugares()
        End If

    End Sub

    ' Lugares
    Private Sub uxchkLugar_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkLugar.CheckedChanged
        ' Checking the place filter always re-queries, picking up any centre change made while it
        ' was off.
        If uxchkLugar.Checked Then
            CargarLugares()
        End If
        ' Runs for both states of the check box, after any reload.
        Comun.ControlUX.CargaFiltro(uxchkLugar, uxcmbLugar)
    End Sub

    ' Fecha inicio
    Private Sub uxchkFechaInicio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkFechaInicio.CheckedChanged
        ' Both ends of the start range and their label are passed together so they are handled as
        ' one criterion.
        Comun.ControlUX.CargaFiltro(uxchkFechaInicio, uxpckFechaInicioDesde, uxpckFechaInicioHasta, uxlblFechaInicio)
    End Sub

    ' Fecha fin
    Private Sub uxchkFechaFin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkFechaFin.CheckedChanged
        ' Same grouping as the start date, for the end date range.
        Comun.ControlUX.CargaFiltro(uxchkFechaFin, uxpckFechaFinDesde, uxpckFechaFinHasta, uxlblFechaFin)
    End Sub

    ' Con clase en
    Private Sub uxchkConClaseEn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkConClaseEn.CheckedChanged
        ' A single picker, so this criterion is one date rather than a range.
        Comun.ControlUX.CargaFiltro(uxchkConClaseEn, uxpckConClaseEn)
    End Sub

    ' Estado
    Private Sub uxchkEstado_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkEstado.CheckedChanged
        ' Same lazy pattern as the centres: states are queried only while the list box is empty.
        If uxlstEstado.Items.Count = 0 Then
            CargarEstados()
        End If


        Comun.ControlUX.CargaFiltro(uxchkEstado, uxlstEstado)
    End Sub


#End Region

#Region " Propiedades del usercontrol "

    ' Delimitador de los Ids
    <Browsable(True), Description("Obtiene o establece el carácter delimitador en las cadenas de Ids seleccionados.")> _
    Public Property DelimitadorCadenasIds() As Char
        Get
            Return sDelimitadorCadenasIds
        End Get
        Set(ByVal Value As Char)
            ' Takes effect on the next read of IdsEstadosSeleccionados; nothing already built is
            ' changed.
            sDelimitadorCadenasIds = Value
        End Set
    End Property

    ' Quitar el último delimitador
    <Browsable(True), Description("Obtiene o establece si se quitará el caráter delimitador final en las cadenas de Ids seleccionados.")> _
    Public Property QuitarDelimitadorFinalCadenasIds() As Boolean
        Get
            Return bQuitarDelimitadorFinalCadenasIds
        End Get
        Set(ByVal Value As Boolean)
            ' Passed on each read to CreaListaEnteros, which receives the delimiter and this flag
            ' together.
            bQuitarDelimitadorFinalCadenasIds = Value
        End Set
    End Property

#End Region

#Region " Propiedades de controles "

    ' CheckBox de código
    <Browsable(False), Description("Obtiene el control CheckBox de código.")> _
    Public ReadOnly Property CheckBoxCodigo() As CheckBox
        Get
            ' These read-only properties hand out the inner controls so the host can read the
            ' chosen values; Browsable(False) keeps them out of the designer's property grid.
            Return uxchkCodigo
        End Get
    End Property
    ' CheckBox de centro
    <Browsable(False), Description("Obtiene el control CheckBox de centro.")> _
    Public ReadOnly Property CheckBoxCentro() As CheckBox
        Get
            Return uxchkCentro
        End Get
    End Property

    ' CheckBox de lugar
    <Browsable(False), Description("Obtiene el control CheckBox de lugar.")> _
    Public ReadOnly Property CheckBoxLugar() As CheckBox
        Get
            Return uxchkLugar
        End Get
    End Property

    ' CheckBox de fecha de inicio
    <Browsable(False), Description("Obtiene el control CheckBox de fecha de inicio.")> _
    Public ReadOnly Property CheckBoxFechaInicio() As CheckBox
        Get
            Return uxchkFechaInicio
        End Get
    End Property

    ' CheckBox de fecha de fin
    <Browsable(False), Description("Obtiene el control CheckBox de fecha de fin.")> _
    Public ReadOnly Property CheckBoxFechaFin() As CheckBox
        Get
            Return uxchkFechaFin
        End Get
    End Property

    ' CheckBox de con clase en
    <Browsable(False), Description("Obtiene el control CheckBox de con clase en.")> _
    Public ReadOnly Property CheckBoxConClaseEn() As CheckBox
        Get
            Return uxchkConClaseEn
        End Get
    End Property

    ' CheckBox de estado
    <Browsable(False), Description("Obtiene el control CheckBox de estado.")> _
    Public ReadOnly Property CheckBoxEstado() As CheckBox
        Get
            Return uxchkEstado
        End Get
    End Property


    ' TextBox de código del curso
    <Browsable(False), Description("Obtiene el control TextBox de código.")> _
    Public ReadOnly Property TextBoxCodigo() As TextBox
        Get
            Return uxtxtCodigo
        End Get
    End Property

    ' ComboBox de centro
    <Browsable(False), Description("Obtiene el control ComboBox de centro.")> _
    Public ReadOnly Property ComboBoxCentro() As ComboBox
        Get
            Return uxcmbCentro
        End Get
    End Property

    ' ComboBox de lugar
    <Browsable(False), Description("Obtiene el control ComboBox de lugar.")> _
    Public ReadOnly Property ComboBoxLugar() As ComboBox
        Get
            Return uxcmbLugar
        End Get
    End Property


    ' DateTimePicker de fecha de inicio desde
    <Browsable(False), Description("Obtiene el control DateTimePicker de fecha de inicio desde.")> _
    Public ReadOnly Property DateTimePickerFechaInicioDesde() As DateTimePicker
        Get
            Return uxpckFechaInicioDesde
        End Get
    End Property

    ' Label de fecha de inicio
    <Browsable(False), Description("Obtiene el control Label de fecha de inicio.")> _
    Public ReadOnly Property LabelFechaInicio() As Label
        Get
            Return uxlblFechaInicio
        End Get
    End Property

    ' DateTimePicker de fecha de inicio hasta
    <Browsable(False), Description("Obtiene el control DateTimePicker de fecha de inicio hasta.")> _
    Public ReadOnly Property DateTimePickerFechaInicioHasta() As DateTimePicker
        Get
            Return uxpckFechaInicioHasta
        End Get
    End Property

    ' DateTimePicker de fecha de fin desde
    <Browsable(False), Description("Obtiene el control DateTimePicker de fecha de fin desde.")> _
    Public ReadOnly Property DateTimePickerFechaFinDesde() As DateTimePicker
        Get
            Return uxpckFechaFinDesde
        End Get
    End Property

    ' Label de fecha de fin
    <Browsable(False), Description("Obtiene el control Label de fecha de fin.")> _
    Public ReadOnly Property LabelFechaFin() As Label
        Get
            Return uxlblFechaFin
        End Get
    End Property

    ' DateTimePicker de fecha de fin hasta
    <Browsable(False), Description("Obtiene el control DateTimePicker de fecha de fin hasta.")> _
    Public ReadOnly Property DateTimePickerFechaFinHasta() As DateTimePicker
        Get
            Return uxpckFechaFinHasta
        End Get
    End Property

    ' DateTimePicker de con clase en 
    <Browsable(False), Description("Obtiene el control DateTimePicker de con clase en.")> _
    Public ReadOnly Property DateTimePickerConClaseEn() As DateTimePicker
        Get
            Return uxpckConClaseEn
        End Get
    End Property


    ' ListBox de estado
    <Browsable(False), Description("Obtiene el control ListBox de estado.")> _
    Public ReadOnly Property ListBoxEstado() As ListBox
        Get
            Return uxlstEstado
        End Get
    End Property

#End Region

#Region " Propiedades de cadenas de ids "

    ' Estados
    <Browsable(False), Description("Obtiene una cadena con la lista de Ids de estados seleccionados.")> _
    Public ReadOnly Property IdsEstadosSeleccionados() As String
        Get
            Dim sRes As String = String.Empty

            ' A disabled list box is treated as no state filter, so the result is an empty string
            ' whatever is selected.
            If Not uxlstEstado.Enabled Then
                Return String.Empty
            End If

            ' The guard is held while the list box is read, so a loader reached during the read
            ' does nothing.
            bCargando = True
            sRes = _
                Comun.ControlUX.CreaListaEnteros( _
                    uxlstEstado, _
                    sDelimitadorCadenasIds, _
                    bQuitarDelimitadorFinalCadenasIds, _
                    False _
                    )
            bCargando = False

            Return sRes
        End Get
    End Property


#End Region

#Region " Propiedades de listas de registros "

    ' Estados
    <Browsable(False), Description("Obtiene una lista de objetos InfoRegistro (nombre y valor) con los registros de estados seleccionados.")> _
    Public ReadOnly Property ListaEstadosSeleccionados() As List(Of Recursos.Comun.ControlUX.InfoRegistro)
        Get
            ' Starts empty so a disabled list box yields an empty list rather than Nothing.
            Dim oListaRes As New List(Of Recursos.Comun.ControlUX.InfoRegistro)

            If Not uxlstEstado.Enabled Then
                Return oListaRes
            End If

            bCargando = True
            ' Replaces the empty list with the records of the selected states.
            oListaRes = Comun.ControlUX.CogeListaRegistrosSeleccionados(uxlstEstado)
            bCargando = False

            Return oListaRes
        End Get
    End Property


#End Region

#Region " Procedimientos almacenados "

    ' Procedimiento almacenado de centros
    <Browsable(True), Description("Obtiene o establece el nombre del procedimiento almacenado que se usa para cargar los centros.")> _
    Public Property ProcedimientoCentros() As String
        Get
            ' Changing this after the centres are loaded has no effect until the combo is empty
            ' again, because CargarCentros only runs while it has no items.
            Return sProcedimientoCentros
        End Get
        Set(ByVal Value As String)
            sProcedimientoCentros = Value
        End Set
    End Property

    ' ProcedimientoLugares
    <Browsable(True), Description("Obtiene o establece el nombre del procedimiento almacenado que se usa para cargar los lugares.")> _
    Public Property ProcedimientoLugares() As String
        Get
            Return sProcedimientoLugares
        End Get
        Set(ByVal Value As String)
            ' Used on the next places load, which happens on each centre change while the place
            ' filter is checked.
            sProcedimientoLugares = Value
        End Set
    End Property


    ' Procedimiento almacenado de estados
    <Browsable(True), Description("Obtiene o establece el nombre del procedimiento almacenado que se usa para cargar los estados.")> _
    Public Property ProcedimientoEstados() As String
        Get
            Return sProcedimientoEstados
        End Get
        Set(ByVal Value As String)
            sProcedimientoEstados = Value
        End Set
    End Property


#End Region

End Class
