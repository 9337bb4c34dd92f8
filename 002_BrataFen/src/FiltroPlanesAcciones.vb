' Cascading filter control that lets the user pick years, plan types, plans, modalities and
' actions from list boxes filled by stored procedures through Datos. Years, plan types and, when
' shown, modalities are loaded once in Load. The plan list is reloaded from the selected years,
' plan types and the active/own checkboxes, and the action list from the selected plans and
' modalities; each reload empties the levels below it. Every list has an enabling checkbox and a
' select-all checkbox, and the plan and action lists are mutually exclusive with code/name text
' filters. The shared bCargando flag is tested by the loaders, the selection handlers and the
' select-all handlers, so that programmatic selection changes do not start further reloads. Host
' code reads the result through the Ids...Seleccionados strings or the Lista...Seleccionados lists
' and reacts to the three public events.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Drawing
Imports System.Windows.Forms

Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.ControlUX

Public NotInheritable Class FiltroPlanesAcciones

#Region "Constantes"
    ''' <summary>
    ''' Column names bound as DisplayMember (Mostrar) and ValueMember (Valor) of each list; they
    ''' must match the columns returned by the matching Procedimiento... stored procedure for the
    ''' lists to show text and yield ids.
    ''' </summary>
    Private Const sMiembroMostrarAnos As String = "nombreaño"
    Private Const sMiembroValorAnos As String = "idaño"
    Private Const sMiembroMostrarTiposPlan As String = "descripcion"
    Private Const sMiembroValorTiposPlan As String = "idtipoplan"
    Private Const sMiembroMostrarPlanes As String = "info_junta"
    Private Const sMiembroValorPlanes As String = "idplan"
    Private Const sMiembroMostrarModalidades As String = "Nombre"
    Private Const sMiembroValorModalidades As String = "IdModalidad"
    Private Const sMiembroMostrarAcciones As String = "Codigo_Denom"
    Private Const sMiembroValorAcciones As String = "idaccion"
#End Region

#Region "Constantes de parámetros de procedimientos"
    ''' <summary>
    ''' Parameter names sent to the plan and action procedures. The id-list parameters are added
    ''' only when the matching selection string is non-empty, so an unchecked section sends no
    ''' parameter at all.
    ''' </summary>
    Private Const sParametroPlanesIdsAnos As String = "@idano"
    Private Const sParametroPlanesIdsTiposPlan As String = "@idtipoplan"
    Private Const sParametroPlanesActivos As String = "@activo"
    Private Const sParametroPlanesPropios As String = "@propios"
    Private Const sParametroPlanesIdUsuario As String = "@idusuario"
    Private Const sParametroPlanesIdTipoUsuario As String = "@idtipousuario"
    Private Const sParametroAccionesIdsPlanes As String = "@idplan"
    Private Const sParametroAccionesIdsModalidades As String = "@idmodalidad"
#End Region

#Region "Eventos públicos"
    ''' <summary>
    ''' Inicializado is raised at the end of Load, in design mode too; PlanesCargados after each
    ''' plan reload; ValoresModificados after each plan reload, each plan or modality selection
    ''' change, and when the year, plan type, plan or modality checkbox is unchecked.
    ''' </summary>
    Public Event Inicializado(ByVal sender As Object, ByVal e As EventArgs)
    Public Event PlanesCargados(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ValoresModificados(ByVal sender As Object, ByVal e As EventArgs)
#End Region

    Public Sub New()

        ' Llamada requerida por el Diseñador de Windows Forms.
        Me.InitializeComponent()

    End Sub

#Region "Declaraciones públicas"
    Private bMostrarModalidades As Boolean = True
    Private bMostrarAcciones As Boolean = True
    ''' <summary>
    ''' Read only in Load, so changing it after the control has loaded does not show or hide the
    ''' advanced filter checkboxes.
    ''' </summary>
    Private bMostrarFiltrosAvanzados As Boolean = False
    ''' <summary>
    ''' The delimiter and the trailing-delimiter flag only shape the strings returned by the
    ''' Ids...Seleccionados properties; the pre-marking and CargarYSeleccionar paths pass their own
    ''' comma.
    ''' </summary>
    Private sDelimitadorCadenasIds As Char = ","c
    Private bQuitarDelimitadorFinalCadenasIds As Boolean = True
#End Region

#Region "Declaraciones privadas"
    ''' <summary>
    ''' Last table returned by each procedure. Each one is replaced on every reload and is the
    ''' DataSource of its list.
    ''' </summary>
    Private myDataTableAnos As DataTable
    Private myDataTableTiposPlan As DataTable
    Private myDataTablePlanes As DataTable
    Private myDataTableModalidades As DataTable
    Private myDataTableAcciones As DataTable
    ''' <summary>
    ''' These names can be changed in the designer. The pre-marking procedures and the single-record
    ''' lookups in CargarYSeleccionarAccion and CargarYSeleccionarPlan use fixed names and ignore
    ''' these fields.
    ''' </summary>
    Private sProcedimientoAnos As String = "up_fx_Anos_Select"
    Private sProcedimientoTiposPlan As String = "up_fx_TiposPlanes_Select"
    Private sProcedimientoPlanes As String = "up_fx_PlanesFormativos_Select"
    Private sProcedimientoModalidades As String = "up_fx_Modalidades_Select"
    Private sProcedimientoAcciones As String = "up_fx_AccionesFormativas_Select"
    ''' <summary>
    ''' Both are True by default, so Load preselects years and plan types from their configuration
    ''' procedures unless the host turns them off.
    ''' </summary>
    Private bMarcarTiposPlanesPorDefecto As Boolean = True
    Private bMarcarAñosPorDefecto As Boolean = True
    ''' <summary>
    ''' Shared reentrancy guard. While True, the Cargar... methods return at once, the list
    ''' SelectedIndexChanged handlers ignore events, and the select-all handlers force their box
    ''' off. Every place that sets it to True later sets it to False rather than restoring the
    ''' previous value, so a nested setter clears a guard raised by its caller.
    ''' </summary>
    Private bCargando As Boolean
#End Region

#Region "Propiedades públicas"
    <Description("Obtiene o establece el carácter delimitador en las cadenas de Ids seleccionados."), Browsable(True)> _
    Public Property DelimitadorCadenasIds() As Char
        Get
            Return sDelimitadorCadenasIds
        End Get
        Set(ByVal value As Char)
            sDelimitadorCadenasIds = value
        End Set
    End Property

    <Description("Obtiene o establece si se quitará el caráter delimitador final en las cadenas de Ids seleccionados."), Browsable(True)> _
    Public Property QuitarDelimitadorFinalCadenasIds() As Boolean
        Get
            Return bQuitarDelimitadorFinalCadenasIds
        End Get
        Set(ByVal value As Boolean)
            bQuitarDelimitadorFinalCadenasIds = value
        End Set
    End Property

    <Description("Obtiene o establece si se mostrará la sección de modalidades del control."), DefaultValue(True), Browsable(True)> _
    Public Property MostrarModalidades() As Boolean
        Get
            Return bMostrarModalidades
        End Get
        Set(ByVal value As Boolean)
            bMostrarModalidades = value
            uxPanelModalidades.Visible = bMostrarModalidades
        End Set
    End Property

    ''' <summary>
    ''' The panel is shown or hidden immediately. While False, the action getters return empty
    ''' results and Load leaves the advanced action text filters hidden.
    ''' </summary>
    <Description("Obtiene o establece si se mostrará la sección de acciones del control."), DefaultValue(True), Browsable(True)> _
    Public Property MostrarAcciones() As Boolean
        Get
            Return bMostrarAcciones
        End Get
        Set(ByVal value As Boolean)
            bMostrarAcciones = value
            uxPanelAcciones.Visible = bMostrarAcciones
        End Set
    End Property

    <Description("Obtiene o establece si se mostrarán los filtros avanzados de plan y acción."), DefaultValue(False), Browsable(True)> _
    Public Property MostrarFiltrosAvanzados() As Boolean
        Get
            Return bMostrarFiltrosAvanzados
        End Get
        Set(ByVal value As Boolean)
            bMostrarFiltrosAvanzados = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the inner checkboxes lets host code set their state; setting Checked runs
    ''' the same CheckedChanged handlers as a user click, with the same cascade.
    ''' </summary>
    <Description("Obtiene el control CheckBox de años."), Browsable(False)> _
    Public ReadOnly Property CheckBoxAnos() As CheckBox
        Get
            Return uxchkAnos
        End Get
    End Property

    <Description("Obtiene el control CheckBox de tipos de plan."), Browsable(False)> _
    Public ReadOnly Property CheckBoxTiposPlan() As CheckBox
        Get
            Return uxchkTiposPlan
        End Get
    End Property

    <Description("Obtiene el control CheckBox de planes."), Browsable(False)> _
    Public ReadOnly Property CheckBoxPlanes() As CheckBox
        Get
            Return uxchkPlanes
        End Get
    End Property

    <Description("Obtiene el control CheckBox de modalidades."), Browsable(False)> _
    Public ReadOnly Property CheckBoxModalidades() As CheckBox
        Get
            Return uxchkModalidades
        End Get
    End Property

    <Description("Obtiene el control CheckBox de acciones."), Browsable(False)> _
    Public ReadOnly Property CheckBoxAcciones() As CheckBox
        Get
            Return uxchkAcciones
        End Get
    End Property

    <Description("Obtiene el control CheckBox de código de plan."), Browsable(False)> _
    Public ReadOnly Property CheckBoxCodigoPlan() As CheckBox
        Get
            Return uxchkCodigoPlan
        End Get
    End Property

    <Description("Obtiene el control CheckBox de denominación de plan."), Browsable(False)> _
    Public ReadOnly Property CheckBoxDenominacionPlan() As CheckBox
        Get
            Return uxchkDenominacionPlan
        End Get
    End Property

    <Description("Obtiene el control CheckBox de código de acción."), Browsable(False)> _
    Public ReadOnly Property CheckBoxCodigoAccion() As CheckBox
        Get
            Return uxchkCodigoAccion
        End Get
    End Property

    <Description("Obtiene el control CheckBox de denominación de acción."), Browsable(False)> _
    Public ReadOnly Property CheckBoxDenominacionAccion() As CheckBox
        Get
            Return uxchkDenominacionAccion
        End Get
    End Property


    ''' <summary>
    ''' Text boxes of the advanced filters. This control only toggles their visibility and focus and
    ''' never reads their text, which is left to the host.
    ''' </summary>
    <Description("Obtiene el control CheckBox de código de plan."), Browsable(False)> _
    Public ReadOnly Property TextBoxCodigoPlan() As TextBox
        Get
            Return Me.uxtxtCodigoPlan
        End Get
    End Property

    <Description("Obtiene el control CheckBox de denominación de plan."), Browsable(False)> _
    Public ReadOnly Property TextBoxDenominacionPlan() As TextBox
        Get
            Return Me.uxtxtDenominacionPlan
        End Get
    End Property

    <Description("Obtiene el control CheckBox de código de acción."), Browsable(False)> _
    Public ReadOnly Property TextBoxCodigoAccion() As TextBox
        Get
            Return Me.uxtxtCodigoAccion
        End Get
    End Property

    <Description("Obtiene el control CheckBox de denominación de acción."), Browsable(False)> _
    Public ReadOnly Property TextBoxDenominacionAccion() As TextBox
        Get
            Return Me.uxtxtDenominacionAccion
        End Get
    End Property


    ''' <summary>
    ''' Exposed list boxes; selections made on them by host code go through the SelectedIndexChanged
    ''' handlers below unless bCargando is set.
    ''' </summary>
    <Description("Obtiene el control ListBox de años."), Browsable(False)> _
    Public ReadOnly Property ListBoxAnos() As ListBox
        Get
            Return uxlstAnos
        End Get
    End Property

    <Description("Obtiene el control ListBox de tipos de plan."), Browsable(False)> _
    Public ReadOnly Property ListBoxTiposPlan() As ListBox
        Get
            Return uxlstTiposPlan
        End Get
    End Property

    <Description("Obtiene el control ListBox de planes."), Browsable(False)> _
    Public ReadOnly Property ListBoxPlanes() As ListBox
        Get
            Return uxlstPlanes
        End Get
    End Property

    <Description("Obtiene el control ListBox de modalidades."), Browsable(False)> _
    Public ReadOnly Property ListBoxModalidades() As ListBox
        Get
            Return uxlstModalidades
        End Get
    End Property

    <Description("Obtiene el control ListBox de acciones."), Browsable(False)> _
    Public ReadOnly Property ListBoxAcciones() As ListBox
        Get
            Return uxlstAcciones
        End Get
    End Property

    ''' <summary>
    ''' Select-all boxes; each one is forced back off when its category checkbox is unchecked or
    ''' when the guard is set.
    ''' </summary>
    <Description("Obtiene el control CheckBox de seleccionar todos los años."), Browsable(False)> _
    Public ReadOnly Property CheckBoxTodoAnos() As CheckBox
        Get
            Return uxchkTodoAnos
        End Get
    End Property

    <Description("Obtiene el control CheckBox de seleccionar todos los tipos de plan."), Browsable(False)> _
    Public ReadOnly Property CheckBoxTodoTiposPlan() As CheckBox
        Get
            Return uxchkTodoTiposPlan
        End Get
    End Property

    <Description("Obtiene el control CheckBox de seleccionar todos los planes."), Browsable(False)> _
    Public ReadOnly Property CheckBoxTodoPlanes() As CheckBox
        Get
            Return uxchkTodoPlanes
        End Get
    End Property

    <Description("Obtiene el control CheckBox de seleccionar todas las modalidades."), Browsable(False)> _
    Public ReadOnly Property CheckBoxTodoModalidades() As CheckBox
        Get
            Return uxchkTodoModalidades
        End Get
    End Property

    <Description("Obtiene el control CheckBox de seleccionar todas las acciones."), Browsable(False)> _
    Public ReadOnly Property CheckBoxTodoAcciones() As CheckBox
        Get
            Return uxchkTodoAcciones
        End Get
    End Property

    <Description("Obtiene el control CheckBox de mostrar los planes activos."), Browsable(False)> _
    Public ReadOnly Property CheckBoxActivos() As CheckBox
        Get
            Return uxchkActivos
        End Get
    End Property

    <Description("Obtiene el control CheckBox de mostrar los planes propios."), Browsable(False)> _
    Public ReadOnly Property CheckBoxPropios() As CheckBox
        Get
            Return uxchkPropios
        End Get
    End Property

    ''' <summary>
    ''' These must be set before Load to affect the year, plan type and modality lists, which are
    ''' loaded only once. Plan and action reloads read the current value each time.
    ''' </summary>
    <Description("Obtiene o establece el nombre del procedimiento almacenado que se usa para cargar los años."), Browsable(True)> _
    Public Property ProcedimientoAnos() As String
        Get
            Return sProcedimientoAnos
        End Get
        Set(ByVal value As String)
            sProcedimientoAnos = value
        End Set
    End Property

    <Description("Obtiene o establece el nombre del procedimiento almacenado que se usa para cargar los tipos de plan."), Browsable(True)> _
    Public Property ProcedimientoTiposPlan() As String
        Get
            Return sProcedimientoTiposPlan
        End Get
        Set(ByVal value As String)
            sProcedimientoTiposPlan = value
        End Set
    End Property

    <Description("Obtiene o establece el nombre del procedimiento almacenado que se usa para cargar los planes."), Browsable(True)> _
    Public Property ProcedimientoPlanes() As String
        Get
            Return sProcedimientoPlanes
        End Get
        Set(ByVal value As String)
            sProcedimientoPlanes = value
        End Set
    End Property

    <Description("Obtiene o establece el nombre del procedimiento almacenado que se usa para cargar las modalidades."), Browsable(True)> _
    Public Property ProcedimientoModalidades() As String
        Get
            Return sProcedimientoModalidades
        End Get
        Set(ByVal value As String)
            sProcedimientoModalidades = value
        End Set
    End Property

    <Description("Obtiene o establece el nombre del procedimiento almacenado que se usa para cargar las acciones."), Browsable(True)> _
    Public Property ProcedimientoAcciones() As String
        Get
            Return sProcedimientoAcciones
        End Get
        Set(ByVal value As String)
            sProcedimientoAcciones = value
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string when the years checkbox is off, whatever the list selection is.
    ''' Otherwise the list, the delimiter and the trailing-delimiter flag go to CreaListaEnteros.
    ''' bCargando is raised around the call and then cleared unconditionally, so this getter also
    ''' clears a guard set by its caller.
    ''' </summary>
    <Description("Obtiene una cadena con la lista de Ids de años seleccionados."), Browsable(False)> _
    Public ReadOnly Property IdsAnosSeleccionados() As String
        Get
            Dim strReturnValue As String = String.Empty

            If Not uxchkAnos.Checked Then
                Return String.Empty
            End If

            bCargando = True

            strReturnValue = CreaListaEnteros(uxlstAnos, sDelimitadorCadenasIds, bQuitarDelimitadorFinalCadenasIds, False)

            bCargando = False

            Return strReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Same rule as IdsAnosSeleccionados, gated on the plan type checkbox.
    ''' </summary>
    <Description("Obtiene una cadena con la lista de Ids de tipos de plan seleccionados."), Browsable(False)> _
    Public ReadOnly Property IdsTiposPlanSeleccionados() As String
        Get
            Dim strReturnValue As String = String.Empty

            If Not uxchkTiposPlan.Checked Then
                Return String.Empty
            End If

            bCargando = True

            strReturnValue = CreaListaEnteros(uxlstTiposPlan, sDelimitadorCadenasIds, bQuitarDelimitadorFinalCadenasIds, False)

            bCargando = False

            Return strReturnValue
        End Get
    End Property

    <Description("Obtiene una cadena con la lista de Ids de planes seleccionados."), Browsable(False)> _
    Public ReadOnly Property IdsPlanesSeleccionados() As String
        Get
            Dim strReturnValue As String = String.Empty

            If Not uxchkPlanes.Checked Then
                Return String.Empty
            End If

            bCargando = True

            strReturnValue = CreaListaEnteros(uxlstPlanes, sDelimitadorCadenasIds, bQuitarDelimitadorFinalCadenasIds, False)

            bCargando = False

            Return strReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Empty when the section is hidden or its checkbox is off, so a hidden modality section never
    ''' narrows the action query.
    ''' </summary>
    <Description("Obtiene una cadena con la lista de Ids de modalidades seleccionados."), Browsable(False)> _
    Public ReadOnly Property IdsModalidadesSeleccionadas() As String
        Get
            Dim strReturnValue As String = String.Empty

            If Not bMostrarModalidades Or Not uxchkModalidades.Checked Then
                Return String.Empty
            End If

            bCargando = True

            strReturnValue = CreaListaEnteros(uxlstModalidades, sDelimitadorCadenasIds, bQuitarDelimitadorFinalCadenasIds, False)

            bCargando = False

            Return strReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Empty when the action section is hidden or its checkbox is off.
    ''' </summary>
    <Description("Obtiene una cadena con la lista de Ids de acciones seleccionados."), Browsable(False)> _
    Public ReadOnly Property IdsAccionesSeleccionadas() As String
        Get
            Dim strReturnValue As String = String.Empty

            If Not bMostrarAcciones Or Not uxchkAcciones.Checked Then
                Return String.Empty
            End If

            bCargando = True

            strReturnValue = CreaListaEnteros(uxlstAcciones, sDelimitadorCadenasIds, bQuitarDelimitadorFinalCadenasIds, False)

            bCargando = False

            Return strReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Gated on the list's Enabled state instead of the checkbox. The checkbox handlers keep
    ''' Enabled equal to Checked, so the two gates agree unless host code changes Enabled through
    ''' ListBoxAnos. Returns a new empty list when the list is disabled.
    ''' </summary>
    <Description("Obtiene una lista de objetos InfoRegistro (nombre y valor) con los registros de años seleccionados."), Browsable(False)> _
    Public ReadOnly Property ListaAnosSeleccionados() As List(Of InfoRegistro)
        Get
            Dim listInfoReturnValue As New List(Of InfoRegistro)

            If Not uxlstAnos.Enabled Then
                Return listInfoReturnValue
            End If

            bCargando = True

            listInfoReturnValue = CogeListaRegistrosSeleccionados(uxlstAnos)

            bCargando = False

            Return listInfoReturnValue
        End Get
    End Property

    <Description("Obtiene una lista de objetos InfoRegistro (nombre y valor) con los registros de tipos de plan seleccionados."), Browsable(False)> _
    Public ReadOnly Property ListaTiposPlanSeleccionados() As List(Of InfoRegistro)
        Get
            Dim listInfoReturnValue As New List(Of InfoRegistro)

            If Not uxlstTiposPlan.Enabled Then
                Return listInfoReturnValue
            End If

            bCargando = True

            listInfoReturnValue = CogeListaRegistrosSeleccionados(uxlstTiposPlan)

            bCargando = False

            Return listInfoReturnValue
        End Get
    End Property

    <Description("Obtiene una lista de objetos InfoRegistro (nombre y valor) con los registros de planes seleccionados."), Browsable(False)> _
    Public ReadOnly Property ListaPlanesSeleccionados() As List(Of InfoRegistro)
        Get
            Dim listInfoReturnValue As New List(Of InfoRegistro)

            If Not uxlstPlanes.Enabled Then
                Return listInfoReturnValue
            End If

            bCargando = True

            listInfoReturnValue = CogeListaRegistrosSeleccionados(uxlstPlanes)

            bCargando = False

            Return listInfoReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Also empty while the modality section is hidden, even if the list is still enabled.
    ''' </summary>
    <Description("Obtiene una lista de objetos InfoRegistro (nombre y valor) con los registros de modalidades seleccionados."), Browsable(False)> _
    Public ReadOnly Property ListaModalidadesSeleccionadas() As List(Of InfoRegistro)
        Get
            Dim listInfoReturnValue As New List(Of InfoRegistro)

            If Not bMostrarModalidades Or Not uxlstModalidades.Enabled Then
                Return listInfoReturnValue
            End If

            bCargando = True

            listInfoReturnValue = CogeListaRegistrosSeleccionados(uxlstModalidades)

            bCargando = False

            Return listInfoReturnValue
        End Get
    End Property

    <Description("Obtiene una lista de objetos InfoRegistro (nombre y valor) con los registros de acciones seleccionados."), Browsable(False)> _
    Public ReadOnly Property ListaAccionesSeleccionadas() As List(Of InfoRegistro)
        Get
            Dim listInfoReturnValue As New List(Of InfoRegistro)

            If Not bMostrarAcciones Or Not uxlstAcciones.Enabled Then
                Return listInfoReturnValue
            End If

            bCargando = True

            listInfoReturnValue = CogeListaRegistrosSeleccionados(uxlstAcciones)

            bCargando = False

            Return listInfoReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Consulted only in Load, after the year list has been bound.
    ''' </summary>
    <Description("Obtiene o establece si el Check de años se marcará de inicio."), DefaultValue(True), Browsable(True)> _
    Public Property MarcarAñosPorDefecto() As Boolean
        Get
            Return bMarcarAñosPorDefecto
        End Get
        Set(ByVal value As Boolean)
            bMarcarAñosPorDefecto = value
        End Set
    End Property

    <Description("Obtiene o establece si el Check de tipos de planes se marcará de inicio."), DefaultValue(True), Browsable(True)> _
    Public Property MarcarTiposPlanesPorDefecto() As Boolean
        Get
            Return bMarcarTiposPlanesPorDefecto
        End Get
        Set(ByVal value As Boolean)
            bMarcarTiposPlanesPorDefecto = value
        End Set
    End Property
#End Region

#Region "Métodos de inicialización"
    ''' <summary>
    ''' Runs once when the control loads. The first block runs only when the host process is the
    ''' designer (devenv) and makes the checkboxes transparent; everything that touches the database
    ''' is skipped in DesignMode. Years and plan types must be bound before PreMarcarAnos and
    ''' PreMarcarTiposPlan, which select inside those lists. Plans and actions are not loaded here;
    ''' the selection and checkbox handlers load them later.
    ''' </summary>
    Private Sub FiltroPlanesAcciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Color de background para los CheckBox cuando se arrastra el control en el Diseñador de Windows Forms
        If Process.GetCurrentProcess.ProcessName = "devenv" Then
            Me.BackColor = Color.Transparent
            uxchkAcciones.BackColor = Color.Transparent
            uxchkActivos.BackColor = Color.Transparent
            uxchkAnos.BackColor = Color.Transparent
            uxchkModalidades.BackColor = Color.Transparent
            uxchkPlanes.BackColor = Color.Transparent
            uxchkPropios.BackColor = Color.Transparent
            uxchkTiposPlan.BackColor = Color.Transparent
            uxchkTodoAcciones.BackColor = Color.Transparent
            uxchkTodoAnos.BackColor = Color.Transparent
            uxchkTodoModalidades.BackColor = Color.Transparent
            uxchkTodoPlanes.BackColor = Color.Transparent
            uxchkTodoTiposPlan.BackColor = Color.Transparent

        End If

        If Not Me.DesignMode Then

            ' The advanced filter checkboxes become visible only here, and the action ones also
            ' need the action section. BringToFront keeps each text box above overlapping controls
            ' for when its checkbox later shows it.
            If bMostrarFiltrosAvanzados Then
                uxchkCodigoPlan.Visible = True
                uxtxtCodigoPlan.BringToFront()
                uxchkDenominacionPlan.Visible = True
                uxtxtDenominacionPlan.BringToFront()
                If bMostrarAcciones Then
                    uxchkCodigoAccion.Visible = True
                    uxtxtCodigoAccion.BringToFront()
                    uxchkDenominacionAccion.Visible = True
                    uxtxtDenominacionAccion.BringToFront()
                End If

            End If

            CargarAnos()

            CargarTiposPlan()

            ' Pre-marking runs with bCargando held, so the selections it makes do not load plans.
            ' The plan list stays empty until the next user selection or checkbox change.
            If Me.MarcarAñosPorDefecto Then
                PreMarcarAnos()
            End If

            If Me.MarcarTiposPlanesPorDefecto Then
                PreMarcarTiposPlan()
            End If

            ' Modalities do not depend on the other filters, so they are loaded only here and
            ' never reloaded.
            If bMostrarModalidades Then
                CargarModalidades()
            End If

        End If

        RaiseEvent Inicializado(Me, New EventArgs)

    End Sub

    ''' <summary>
    ''' Loads every year without parameters and does nothing if bCargando is already set.
    ''' DisplayMember and ValueMember are set before DataSource so the binding uses the right
    ''' columns from the start. ClearSelected afterwards leaves no year selected even if binding
    ''' picked a first row, so the Ids getters return nothing until a choice is made.
    ''' </summary>
    Private Sub CargarAnos()
        If bCargando Then Exit Sub
        bCargando = True

        Cursor = Cursors.WaitCursor

        myDataTableAnos = Datos.Select(sProcedimientoAnos)

        ' BeginUpdate and SuspendLayout suppress repainting and layout while the list is rebound;
        ' the matching End/Resume calls follow the rebinding.
        uxlstAnos.SuspendLayout()
        uxlstAnos.BeginUpdate()

        uxlstAnos.DisplayMember = sMiembroMostrarAnos
        uxlstAnos.ValueMember = sMiembroValorAnos
        uxlstAnos.DataSource = myDataTableAnos

        uxlstAnos.ClearSelected()

        uxlstAnos.EndUpdate()
        uxlstAnos.ResumeLayout()

        Cursor = Cursors.Default

        bCargando = False
    End Sub

    ''' <summary>
    ''' Same pattern as CargarAnos, for plan types, also without parameters.
    ''' </summary>
    Private Sub CargarTiposPlan()
        If bCargando Then Exit Sub
        bCargando = True

        Cursor = Cursors.WaitCursor

        myDataTableTiposPlan = Datos.Select(sProcedimientoTiposPlan)

        uxlstTiposPlan.SuspendLayout()
        uxlstTiposPlan.BeginUpdate()

        uxlstTiposPlan.DisplayMember = sMiembroMostrarTiposPlan
        uxlstTiposPlan.ValueMember = sMiembroValorTiposPlan
        uxlstTiposPlan.DataSource = myDataTableTiposPlan

        uxlstTiposPlan.ClearSelected()

        uxlstTiposPlan.EndUpdate()
        uxlstTiposPlan.ResumeLayout()

        Cursor = Cursors.Default

        bCargando = False
    End Sub

    Private Sub CargarPlanes()
        If bCargando Then Exit Sub
        bCargando = True
        Cursor = Cursors.WaitCursor

        Dim MiGestorParametros As New Datos.GestorParametros

        Dim strAnosSeleccionados As String = IdsAnosSeleccionados
        Dim strTiposPlanSeleccionados As String = IdsTiposPlanSeleccionados

        ' Set again because each Ids...Seleccionados getter above ends by setting bCargando to
        ' False. Without this, rebinding the plan list would reach
        ' uxlstPlanes_SelectedIndexChanged with the guard off.
        bCargando = True

        If strAnosSeleccionados <> String.Empty Then
            MiGestorParametros.Add(sParametroPlanesIdsAnos, strAnosSeleccionados, SqlDbType.VarChar, 500)
        End If

        If strTiposPlanSeleccionados <> String.Empty Then
            MiGestorParametros.Add(sParametroPlanesIdsTiposPlan, strTiposPlanSeleccionados, SqlDbType.VarChar, 5000)
        End If

        If uxchkActivos.Checked Then
            MiGestorParametros.Add(sParametroPlanesActivos, 1)
        End If

        ' Always sent, unlike @activo, which is omitted when unchecked rather than sent as 0.
        MiGestorParametros.Add(sParametroPlanesPropios, IIf(uxchkPropios.Checked, 1, 0))
        MiGestorParametros.Add(sParametroPlanesIdUsuario, GLOBAL_IdUsuario)
        MiGestorParametros.Add(sParametroPlanesIdTipoUsuario, GLOBAL_IdTipoUsuario)

        myDataTablePlanes = Datos.Select(sProcedimientoPlanes, MiGestorParametros)

        uxlstPlanes.SuspendLayout()
        uxlstPlanes.BeginUpdate()

        uxlstPlanes.DisplayMember = sMiembroMostrarPlanes
        uxlstPlanes.ValueMember = sMiembroValorPlanes
        uxlstPlanes.DataSource = myDataTablePlanes

        uxlstPlanes.ClearSelected()

        uxlstPlanes.EndUpdate()
        uxlstPlanes.ResumeLayout()

        Cursor = Cursors.Default
        bCargando = False

        ' Both events are raised after the guard is cleared, so host handlers that read the Ids
        ' properties or start reloads are not blocked by it.
        RaiseEvent PlanesCargados(Me, New EventArgs)
        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Same binding pattern as the other lists; it is called only from Load.
    ''' </summary>
    Private Sub CargarModalidades()
        If bCargando Then Exit Sub
        bCargando = True
        Cursor = Cursors.WaitCursor

        myDataTableModalidades = Datos.Select(sProcedimientoModalidades)

        uxlstModalidades.SuspendLayout()
        uxlstModalidades.BeginUpdate()

        uxlstModalidades.DisplayMember = sMiembroMostrarModalidades
        uxlstModalidades.ValueMember = sMiembroValorModalidades
        uxlstModalidades.DataSource = myDataTableModalidades

        uxlstModalidades.ClearSelected()

        uxlstModalidades.EndUpdate()
        uxlstModalidades.ResumeLayout()

        Cursor = Cursors.Default

        bCargando = False
    End Sub

    Private Sub CargarAcciones()
        If bCargando Then Exit Sub
        bCargando = True
        Cursor = Cursors.WaitCursor

        Dim MiGestorParametros As New Datos.GestorParametros

        Dim strPlanesSeleccionados As String = IdsPlanesSeleccionados
        Dim strModalidadesSeleccionadas As String = IdsModalidadesSeleccionadas

        If strPlanesSeleccionados <> String.Empty Then
            MiGestorParametros.Add(sParametroAccionesIdsPlanes, strPlanesSeleccionados, SqlDbType.VarChar, 8000)
        End If

        If strModalidadesSeleccionadas <> String.Empty Then
            MiGestorParametros.Add(sParametroAccionesIdsModalidades, strModalidadesSeleccionadas, SqlDbType.VarChar, 1000)
        End If

        myDataTableAcciones = Datos.Select(sProcedimientoAcciones, MiGestorParametros)

        uxlstAcciones.SuspendLayout()
        uxlstAcciones.BeginUpdate()

        uxlstAcciones.DisplayMember = sMiembroMostrarAcciones
        uxlstAcciones.ValueMember = sMiembroValorAcciones
        uxlstAcciones.DataSource = myDataTableAcciones

        uxlstAcciones.ClearSelected()

        uxlstAcciones.EndUpdate()
        uxlstAcciones.ResumeLayout()

        Cursor = Cursors.Default
        bCargando = False
    End Sub

    ''' <summary>
    ''' Preselects the years returned by the configuration procedure; when the procedure returns no
    ''' rows, nothing changes. Otherwise the years checkbox is checked, which enables the list. The
    ''' IdAño column and a comma go to Datos.CreaListaValores, and its result goes to PonerValor for
    ''' the year list with the same delimiter. bCargando is held throughout so the selection does
    ''' not trigger a plan load, and it is cleared at the end.
    ''' </summary>
    Private Sub PreMarcarAnos()
        Dim strAnos As String = String.Empty
        Dim dt As DataTable
        bCargando = True

        dt = Datos.Select("up_fx_ConfiguracionConvocatorias_Select")

        If dt.Rows.Count <> 0 Then
            uxchkAnos.Checked = True

            strAnos = Datos.CreaListaValores(dt, "IdAño", ","c)
            PonerValor(strAnos, uxlstAnos, ",")
        End If

        bCargando = False
    End Sub

    Private Sub PreMarcarTiposPlan()
        Dim strTiposPlan As String = String.Empty
        Dim dt As DataTable
        bCargando = True

        dt = Datos.Select("up_fx_TiposPlanesUsuarios_Select", "@IdIdentidad", GLOBAL_IdIdentidad)

        If dt.Rows.Count <> 0 Then
            uxchkTiposPlan.Checked = True

            strTiposPlan = Datos.CreaListaValores(dt, "IdTipoPlan", ","c)
            PonerValor(strTiposPlan, uxlstTiposPlan, ",")
        End If

        bCargando = False
    End Sub

#End Region

#Region "Métodos de eventos"
    ''' <summary>
    ''' Keeps the list enabled exactly while the box is checked. On uncheck, ClearSelected runs with
    ''' the guard off, so if years were selected, the selection handler sees an empty selection and
    ''' empties plans and actions. Select-all is then unchecked under the guard, so its handler only
    ''' forces itself off. Checking the box only enables the list, and ValoresModificados is raised
    ''' on uncheck alone.
    ''' </summary>
    Private Sub uxchkAnos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkAnos.CheckedChanged

        uxlstAnos.Enabled = uxchkAnos.Checked

        If Not uxchkAnos.Checked Then
            uxlstAnos.ClearSelected()

            bCargando = True
            uxchkTodoAnos.Checked = False
            bCargando = False
        End If

        If Not uxchkAnos.Checked Then
            RaiseEvent ValoresModificados(Me, New EventArgs)
        End If
    End Sub

    Private Sub uxchkTiposPlan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkTiposPlan.CheckedChanged

        uxlstTiposPlan.Enabled = uxchkTiposPlan.Checked

        If Not uxchkTiposPlan.Checked Then
            uxlstTiposPlan.ClearSelected()

            bCargando = True
            uxchkTodoTiposPlan.Checked = False
            bCargando = False
        End If

        If Not uxchkTiposPlan.Checked Then
            RaiseEvent ValoresModificados(Me, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unchecking clears the plan selection, empties actions, resets select-all and re-enables the
    ''' plan code/name filters. Checking loads plans only when the list has no items, so a list kept
    ''' from before is not requeried. It also clears and disables the code/name filters, so the plan
    ''' list and the text filters are never active together.
    ''' </summary>
    Private Sub uxchkPlanes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkPlanes.CheckedChanged

        uxlstPlanes.Enabled = uxchkPlanes.Checked

        If Not uxchkPlanes.Checked Then
            uxlstPlanes.ClearSelected()

            VaciarAcciones()

            bCargando = True
            uxchkTodoPlanes.Checked = False
            bCargando = False

            uxchkCodigoPlan.Enabled = True
            uxchkDenominacionPlan.Enabled = True

        Else
            If uxlstPlanes.Items.Count = 0 Then
                CargarPlanes()
            End If

            uxchkCodigoPlan.Checked = False
            uxchkCodigoPlan.Enabled = False

            uxchkDenominacionPlan.Checked = False
            uxchkDenominacionPlan.Enabled = False

        End If

        If Not uxchkPlanes.Checked Then
            RaiseEvent ValoresModificados(Me, New EventArgs)
        End If
    End Sub

    Private Sub uxchkModalidades_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkModalidades.CheckedChanged

        uxlstModalidades.Enabled = uxchkModalidades.Checked

        If Not uxchkModalidades.Checked Then
            uxlstModalidades.ClearSelected()

            bCargando = True
            uxchkTodoModalidades.Checked = False
            bCargando = False
        End If

        If Not uxchkModalidades.Checked Then
            RaiseEvent ValoresModificados(Me, New EventArgs)
        End If
    End Sub

    Private Sub uxchkAcciones_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkAcciones.CheckedChanged
        uxlstAcciones.Enabled = uxchkAcciones.Checked

        If uxchkAcciones.Checked AndAlso uxlstPlanes.SelectedItems.Count <> 0 Then
            CargarAcciones()
        Else
            VaciarAcciones()

            bCargando = True
            uxchkTodoAcciones.Checked = False
            bCargando = False
        End If

        If uxchkAcciones.Checked Then
            uxchkCodigoAccion.Checked = False
            uxchkCodigoAccion.Enabled = False
            uxchkDenominacionAccion.Checked = False
            uxchkDenominacionAccion.Enabled = False

        Else
            uxchkCodigoAccion.Enabled = True
            uxchkDenominacionAccion.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Ignored while the guard is set. Any change in the year selection empties the actions. An
    ''' empty selection empties the plan list; otherwise plans are reloaded. Select-all is turned
    ''' off under the guard when not every year is selected and is never turned on here: with 5
    ''' years, 4 selected turns it off and 5 of 5 leaves it as it was.
    ''' </summary>
    Private Sub uxlstAnos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlstAnos.SelectedIndexChanged
        If bCargando Then Exit Sub

        If uxlstAnos.SelectedItems.Count = 0 Then
            VaciarPlanes()
            VaciarAcciones()

        Else
            CargarPlanes()
            VaciarAcciones()
        End If

        If uxlstAnos.SelectedItems.Count <> uxlstAnos.Items.Count Then
            bCargando = True
            uxchkTodoAnos.Checked = False
            bCargando = False
        End If
    End Sub

    Private Sub uxlstTiposPlan_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlstTiposPlan.SelectedIndexChanged
        If bCargando Then Exit Sub

        CargarPlanes()
        VaciarAcciones()

        If uxlstTiposPlan.SelectedItems.Count <> uxlstTiposPlan.Items.Count Then
            bCargando = True
            uxchkTodoTiposPlan.Checked = False
            bCargando = False
        End If
    End Sub

    ''' <summary>
    ''' An empty plan selection empties actions; otherwise actions reload only while the action box
    ''' is checked. ValoresModificados is raised on every unguarded plan selection change, including
    ''' those caused by ClearSelected in the checkbox handlers.
    ''' </summary>
    Private Sub uxlstPlanes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlstPlanes.SelectedIndexChanged
        If bCargando Then Exit Sub

        If uxlstPlanes.SelectedItems.Count = 0 Then
            VaciarAcciones()
        Else
            If uxchkAcciones.Checked Then
                CargarAcciones()
            End If
        End If

        If uxlstPlanes.SelectedItems.Count <> uxlstPlanes.Items.Count Then
            bCargando = True
            uxchkTodoPlanes.Checked = False
            bCargando = False
        End If

        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' A modality change refilters the actions only while the action box is checked; CargarAcciones
    ''' also resends the current plan selection.
    ''' </summary>
    Private Sub uxlstModalidades_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlstModalidades.SelectedIndexChanged
        If bCargando Then Exit Sub

        If uxchkAcciones.Checked Then
            CargarAcciones()
        End If

        If uxlstModalidades.SelectedItems.Count <> uxlstModalidades.Items.Count Then
            bCargando = True
            uxchkTodoModalidades.Checked = False
            bCargando = False
        End If

        RaiseEvent ValoresModificados(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Only keeps select-all consistent; an action selection starts no reload and raises no event.
    ''' </summary>
    Private Sub uxlstAcciones_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlstAcciones.SelectedIndexChanged
        If bCargando Then Exit Sub

        If uxlstAcciones.SelectedItems.Count <> uxlstAcciones.Items.Count Then
            bCargando = True
            uxchkTodoAcciones.Checked = False
            bCargando = False
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the guard is off and the years section is on; otherwise it forces itself off,
    ''' so select-all cannot stay checked on a disabled list. The items are selected or cleared
    ''' under the guard, so selecting N years starts no per-item reload. One CargarPlanes follows
    ''' when all years are selected, or the plans are emptied when the selection is cleared. Actions
    ''' are emptied in both cases.
    ''' </summary>
    Private Sub uxchkTodoAnos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkTodoAnos.CheckedChanged
        If Not bCargando And uxchkAnos.Checked Then
            bCargando = True

            If uxchkTodoAnos.Checked Then
                Dim Registro As Integer

                For Registro = 0 To uxlstAnos.Items.Count - 1
                    uxlstAnos.SetSelected(Registro, True)
                Next
            Else
                uxlstAnos.ClearSelected()
            End If
            bCargando = False

            If uxchkTodoAnos.Checked Then
                CargarPlanes()
                VaciarAcciones()
            Else

                VaciarPlanes()
                VaciarAcciones()
            End If
        Else
            ' Re-entering this handler from here takes the same branch again, where setting False
            ' changes nothing, and it leaves bCargando False.
            bCargando = True
            uxchkTodoAnos.Checked = False
            bCargando = False
        End If
    End Sub

    ''' <summary>
    ''' Plans are reloaded only when at least one year is selected; with no year selected, the plan
    ''' list is left as it is.
    ''' </summary>
    Private Sub uxchkTodoTiposPlan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkTodoTiposPlan.CheckedChanged
        If Not bCargando And uxchkTiposPlan.Checked Then
            bCargando = True

            If uxchkTodoTiposPlan.Checked Then
                Dim Registro As Integer

                For Registro = 0 To uxlstTiposPlan.Items.Count - 1
                    uxlstTiposPlan.SetSelected(Registro, True)
                Next
            Else
                uxlstTiposPlan.ClearSelected()
            End If
            bCargando = False

            If uxlstAnos.SelectedItems.Count <> 0 Then
                CargarPlanes()
                VaciarAcciones()
            End If
        Else
            bCargando = True
            uxchkTodoTiposPlan.Checked = False
            bCargando = False
        End If
    End Sub

    ''' <summary>
    ''' Actions load only when select-all was turned on and the action box is checked. Otherwise the
    ''' action list is emptied, which also unchecks the action box.
    ''' </summary>
    Private Sub uxchkTodoPlanes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkTodoPlanes.CheckedChanged
        If Not bCargando And uxchkPlanes.Checked Then
            bCargando = True

            If uxchkTodoPlanes.Checked Then
                Dim Registro As Integer

                For Registro = 0 To uxlstPlanes.Items.Count - 1
                    uxlstPlanes.SetSelected(Registro, True)
                Next
            Else
                uxlstPlanes.ClearSelected()
            End If
            bCargando = False

            If uxchkTodoPlanes.Checked And uxchkAcciones.Checked Then
                CargarAcciones()
            Else
                VaciarAcciones()
            End If
        Else
            bCargando = True
            uxchkTodoPlanes.Checked = False
            bCargando = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads actions whenever a plan is selected, without testing the action checkbox.
    ''' </summary>
    Private Sub uxchkTodoModalidades_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkTodoModalidades.CheckedChanged
        If Not bCargando And uxchkModalidades.Checked Then
            bCargando = True

            If uxchkTodoModalidades.Checked Then
                Dim Registro As Integer

                For Registro = 0 To uxlstModalidades.Items.Count - 1
                    uxlstModalidades.SetSelected(Registro, True)
                Next
            Else
                uxlstModalidades.ClearSelected()
            End If
            bCargando = False

            If uxlstPlanes.SelectedItems.Count <> 0 Then
                CargarAcciones()
            End If
        Else
            bCargando = True
            uxchkTodoModalidades.Checked = False
            bCargando = False
        End If
    End Sub

    ''' <summary>
    ''' Only changes the action selection; no other list depends on it.
    ''' </summary>
    Private Sub uxchkTodoAcciones_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkTodoAcciones.CheckedChanged
        If Not bCargando And uxchkAcciones.Checked Then
            bCargando = True

            If uxchkTodoAcciones.Checked Then
                Dim Registro As Integer

                For Registro = 0 To uxlstAcciones.Items.Count - 1
                    uxlstAcciones.SetSelected(Registro, True)
                Next
            Else
                uxlstAcciones.ClearSelected()
            End If
            bCargando = False
        Else
            bCargando = True
            uxchkTodoAcciones.Checked = False
            bCargando = False
        End If
    End Sub

    Private Sub uxchkActivos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkActivos.CheckedChanged
        If uxlstAnos.SelectedItems.Count = 0 Then
            VaciarPlanes()

        Else
            CargarPlanes()
            VaciarAcciones()
        End If
    End Sub

    Private Sub uxchkPropios_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkPropios.CheckedChanged
        If uxlstAnos.SelectedItems.Count = 0 Then
            VaciarPlanes()

        Else
            CargarPlanes()
            VaciarAcciones()
        End If
    End Sub

    ''' <summary>
    ''' Shows and focuses the code text box while checked. While either plan text filter is checked,
    ''' the plan list checkbox is forced off and disabled; it is re-enabled only when both are off.
    ''' Example: checking this box while plans are listed unchecks uxchkPlanes, and that handler
    ''' clears the plan selection and empties actions before the box is disabled here.
    ''' </summary>
    Private Sub uxchkCodigoPlan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkCodigoPlan.CheckedChanged
        uxtxtCodigoPlan.Visible = uxchkCodigoPlan.Checked

        If uxchkCodigoPlan.Checked Then
            uxtxtCodigoPlan.Focus()
        End If

        If uxchkCodigoPlan.Checked OrElse uxchkDenominacionPlan.Checked Then
            If uxchkPlanes.Checked Then
                uxchkPlanes.Checked = False
            End If
            uxchkPlanes.Enabled = False
        Else
            uxchkPlanes.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the code handler for the name filter. Both test the pair, so the plan list stays
    ''' disabled while either box is checked.
    ''' </summary>
    Private Sub uxchkDenominacionPlan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkDenominacionPlan.CheckedChanged
        uxtxtDenominacionPlan.Visible = uxchkDenominacionPlan.Checked

        If uxchkDenominacionPlan.Checked Then
            uxtxtDenominacionPlan.Focus()
        End If

        If uxchkCodigoPlan.Checked OrElse uxchkDenominacionPlan.Checked Then
            If uxchkPlanes.Checked Then
                uxchkPlanes.Checked = False
            End If
            uxchkPlanes.Enabled = False
        Else
            uxchkPlanes.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same exclusivity for actions: either action text filter unchecks and disables uxchkAcciones,
    ''' whose handler then empties the action list.
    ''' </summary>
    Private Sub uxchkCodigoAccion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkCodigoAccion.CheckedChanged
        uxtxtCodigoAccion.Visible = uxchkCodigoAccion.Checked

        If uxchkCodigoAccion.Checked Then
            uxtxtCodigoAccion.Focus()
        End If

        If uxchkCodigoAccion.Checked OrElse uxchkDenominacionAccion.Checked Then
            If uxchkAcciones.Checked Then
                uxchkAcciones.Checked = False
            End If
            uxchkAcciones.Enabled = False
        Else
            uxchkAcciones.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the action code handler; the action list is re-enabled only when both action text
    ''' filters are off.
    ''' </summary>
    Private Sub uxchkDenominacionAccion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkDenominacionAccion.CheckedChanged
        uxtxtDenominacionAccion.Visible = uxchkDenominacionAccion.Checked

        If uxchkDenominacionAccion.Checked Then
            uxtxtDenominacionAccion.Focus()
        End If

        If uxchkCodigoAccion.Checked OrElse uxchkDenominacionAccion.Checked Then
            If uxchkAcciones.Checked Then
                uxchkAcciones.Checked = False
            End If
            uxchkAcciones.Enabled = False
        Else
            uxchkAcciones.Enabled = True
        End If
    End Sub
#End Region

#Region "Métodos públicos"
    ''' <summary>
    ''' Passes the ids to SeleccionaListBoxPorId with the caller's delimiter; sDelimitadorCadenasIds
    ''' is not used here.
    ''' </summary>
    Public Sub SeleccionaAnos(ByVal ids As String, ByVal delimitador As String)
        SeleccionaListBoxPorId(uxlstAnos, ids, delimitador)
    End Sub

    Public Sub SeleccionaTiposPlan(ByVal ids As String, ByVal delimitador As String)
        SeleccionaListBoxPorId(uxlstTiposPlan, ids, delimitador)
    End Sub

    Public Sub SeleccionaPlanes(ByVal ids As String, ByVal delimitador As String)
        SeleccionaListBoxPorId(uxlstPlanes, ids, delimitador)
    End Sub

    Public Sub SeleccionaModalidades(ByVal ids As String, ByVal delimitador As String)
        SeleccionaListBoxPorId(uxlstModalidades, ids, delimitador)
    End Sub

    Public Sub SeleccionaAcciones(ByVal ids As String, ByVal delimitador As String)
        SeleccionaListBoxPorId(uxlstAcciones, ids, delimitador)
    End Sub

    ''' <summary>
    ''' Unchecks the plan section first. If it was checked, its handler clears the selection,
    ''' empties actions and raises ValoresModificados. Detaching the DataSource then leaves the list
    ''' with no items, so the next check of uxchkPlanes sees Items.Count = 0 and reloads plans.
    ''' </summary>
    Public Sub VaciarPlanes()
        uxchkPlanes.Checked = False

        uxlstPlanes.SuspendLayout()
        uxlstPlanes.BeginUpdate()

        uxlstPlanes.DataSource = Nothing

        uxlstPlanes.EndUpdate()
        uxlstPlanes.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Unchecking uxchkAcciones runs its handler, which calls back here with the box already off
    ''' and then re-enables the action text filters. The list is then unbound, and
    ''' myDataTableAcciones still holds the last table.
    ''' </summary>
    Public Sub VaciarAcciones()
        uxchkAcciones.Checked = False

        uxlstAcciones.SuspendLayout()
        uxlstAcciones.BeginUpdate()

        uxlstAcciones.DataSource = Nothing

        uxlstAcciones.EndUpdate()
        uxlstAcciones.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Drives the cascade in code for one action: it reads the action's row, then checks and
    ''' selects the year, plan type, plan and action in that order. The order follows the cascade,
    ''' so as the checkboxes and selections reach their handlers, each list is filled from the level
    ''' above before it is selected. Each id is a single value, converted with CStr and passed with
    ''' a comma. If the row is missing, a column is null or any handler throws, LogModulo receives
    ''' the exception and the remaining steps are skipped, leaving the earlier selections in place.
    ''' </summary>
    Public Sub CargarYSeleccionarAccion(ByVal idAccion As Integer)
        'Se cargan y seleccionan todos los años hasta la característica de la acción
        Try
            Dim drAccion As DataRow = Datos.SelectRegistro("up_fx_AccionesFormativas_Select", "@idaccion", idAccion)

            uxchkAnos.Checked = True
            SeleccionaAnos(CStr(drAccion("IdAño")), ",")

            uxchkTiposPlan.Checked = True
            SeleccionaTiposPlan(CStr(drAccion("TipoPlan")), ",")

            uxchkPlanes.Checked = True
            SeleccionaPlanes(CStr(drAccion("IdPlan")), ",")

            'NO Cargamos el listbox de modalidades

            uxchkAcciones.Checked = True
            SeleccionaAcciones(CStr(drAccion("IdAccion")), ",")

        Catch ex As Exception
            LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as CargarYSeleccionarAccion, ending at the plan; the action section is left
    ''' untouched, and failures are logged the same way.
    ''' </summary>
    Public Sub CargarYSeleccionarPlan(ByVal idPlan As Integer)
        Try
            Dim drPlan As DataRow = Datos.SelectRegistro("up_fx_PlanesFormativos_Select", "@IdPlan", idPlan)

            uxchkAnos.Checked = True
            SeleccionaAnos(CStr(drPlan("IdAño")), ",")

            uxchkTiposPlan.Checked = True
            SeleccionaTiposPlan(CStr(drPlan("TipoPlan")), ",")

            uxchkPlanes.Checked = True
            SeleccionaPlanes(CStr(drPlan("IdPlan")), ",")

        Catch ex As Exception
            LogModulo(ex, Me)
        End Try
    End Sub

#End Region

End Class
