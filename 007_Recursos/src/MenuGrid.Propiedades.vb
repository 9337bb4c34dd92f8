' Holds the designer-visible settings of a context menu tied to a DataGridView and to the form
' that hosts it, plus the startup logic that wires the two together. The setters for Grid, Form,
' InsertarElementosBase and InsertarElementosOrdenacion raise change events, while the other
' setters only store flags for code elsewhere to read. When the menu's handle is created, it
' raises any insertion events that are still pending, finds the host form through the grid if none
' is set, and removes the form's own context menus. When the form is assigned or shown, a search
' form that has a MenuStrip or a modification form gets its initial state saved once and, if
' allowed, its configuration reloaded; bCargado then blocks any repeat.
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.ControlEnvios
Imports Recursos.Comun
Imports System.Windows.Forms
Imports Recursos.CalculadorLC
Imports System.Drawing
Imports System.Security.Cryptography
Imports Recursos.ConstantesGalvara
Imports System.Data.SqlClient

Partial Public Class MenuGrid
    Inherits ContextMenuStrip

#Region "Variables"

#End Region

#Region "Propiedades"

    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("Obtiene o establece el objeto DataGridView que usará este menú.")> _
    Public Property Grid() As DataGridView
        Get
            Return myDataGridView
        End Get
        Set(ByVal oNewDataGridView As DataGridView)
            myDataGridView = oNewDataGridView
            ' GridChanged is handled below by MenuGrid_GridChanged, so assigning a grid, including
            ' Nothing, immediately runs that handler.
            RaiseEvent GridChanged(Me, New EventArgs)
        End Set
    End Property

    Private Property Form() As Windows.Forms.Form
        Get
            Return myForm
        End Get
        Set(ByVal oNewForm As Windows.Forms.Form)
            myForm = oNewForm
            ' FormChanged is handled by MenuGrid_FormChanged. Because that handler also lists
            ' myForm.Shown, assigning a new form moves the Shown subscription to it.
            RaiseEvent FormChanged(Me, New EventArgs)
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("Obtiene o establece si se insertarán los elementos base del menú.")> _
    Public Property InsertarElementosBase() As Boolean
        Get
            Return bInsertarElementosBase
        End Get
        Set(ByVal bNewInsertarElementosBase As Boolean)
            bInsertarElementosBase = bNewInsertarElementosBase
            ' The flag is stored before the event is raised, so handlers read the new value.
            ' MenuGrid_HandleCreated raises this same event again if the flag is set but the
            ' elements are not yet marked as inserted.
            RaiseEvent InsertarElementosBaseChanged(Me, New EventArgs)
        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("Obtiene o establece si se insertarán los elementos de ordenación del menú."), _
     System.ComponentModel.DefaultValue(True)> _
    Public Property InsertarElementosOrdenacion() As Boolean
        Get
            Return bInsertarElementosOrdenacion
        End Get
        Set(ByVal bNewInsertarElementosOrdenacion As Boolean)
            bInsertarElementosOrdenacion = bNewInsertarElementosOrdenacion
            RaiseEvent InsertarElementosOrdenacionChanged(Me, New EventArgs)
        End Set
    End Property

    <System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("Obtiene o establece si se integrará el menú de acciones del formulario para los formularios de búsqueda de Galvara.")> _
    Public Property IntegrarMenuAcciones() As Boolean
        Get
            Return bIntegrarMenuAcciones
        End Get
        Set(ByVal bNewIntegrarMenuAcciones As Boolean)
            bIntegrarMenuAcciones = bNewIntegrarMenuAcciones
        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("Obtiene o establece si se mostrarán las opciones de filtrado: filtrar por valor y filtrar/pintar."), _
     System.ComponentModel.DefaultValue(True)> _
    Public Property MostrarOpcionesFiltrado() As Boolean
        Get
            Return bMostrarOpcionesFiltrado
        End Get
        Set(ByVal bNewMostrarOpcionesFiltrado As Boolean)
            bMostrarOpcionesFiltrado = bNewMostrarOpcionesFiltrado
        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Description("Obtiene o establece si se mostrarán las opciones de filtrado: filtrar por valor y filtrar/pintar en formularios de modificación. Si se activa esta " & _
                                 "opción hay que llamar a myMenuMostrarTodo_Click manualmente desde cada formulario antes de guardar.")> _
    Public Property MostrarOpcionesFiltradoFormulariosModificacion() As Boolean
        Get
            Return bMostrarOpcionesFiltradoFormulariosModificacion
        End Get
        Set(ByVal bNewMostrarOpcionesFiltradoFormulariosModificacion As Boolean)
            bMostrarOpcionesFiltradoFormulariosModificacion = bNewMostrarOpcionesFiltradoFormulariosModificacion
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("Obtiene o establece si se obligará al grid a permitir ordenar columnas.")> _
    Public Property ColumnasOrdenables() As Boolean
        Get
            Return bColumnasOrdenables
        End Get
        Set(ByVal bNewColumnasOrdenables As Boolean)
            bColumnasOrdenables = bNewColumnasOrdenables
        End Set
    End Property

    ''' <summary>
    ''' These three read-only values are not set in this class part; they only expose fields that
    ''' other code fills in.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property CeldaActual() As DataGridViewCell
        Get
            Return myCeldaActual
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property ColumnaActual() As DataGridViewColumn
        Get
            Return myColumnaActual
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property RegistroActual() As DataGridViewRow
        Get
            Return myRegistroActual
        End Get
    End Property

    <System.ComponentModel.Description("Obtiene o establece si se podrá cargar o guardar la configuración de grid."), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.DefaultValue(True)> _
    Public Property PermitirConfiguracion() As Boolean
        Get
            Return bPermitirConfiguracion
        End Get
        Set(ByVal bNewPermitirConfiguracion As Boolean)
            bPermitirConfiguracion = bNewPermitirConfiguracion
        End Set
    End Property

    <System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("Obtiene o establece si se mostrará la opción de añadir porcentaje." & _
                                 "NOTA IMPORTANTE: Esto es incompatible con la configuración de las columnas, poner PermitirConfiguracion = False.")> _
    Public Property MostrarOpcionAñadirPorcentaje() As Boolean
        Get
            Return bMostrarOpcionAñadirPorcentaje
        End Get
        Set(ByVal bNewMostrarOpcionAñadirPorcentaje As Boolean)
            bMostrarOpcionAñadirPorcentaje = bNewMostrarOpcionAñadirPorcentaje
        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("Obtiene o establece si se ocultarán las filas del grid al filtrar."), _
     System.ComponentModel.DefaultValue(False)> _
    Public Property OcultarColumnas() As Boolean
        Get
            Return bOcultarColumnas
        End Get
        Set(ByVal bNewOcultarColumnas As Boolean)
            bOcultarColumnas = bNewOcultarColumnas
        End Set
    End Property

    ''' <summary>
    ''' Plain storage with no event and no validation; nothing here reads it.
    ''' </summary>
    Public Property DataTableTodo() As DataTable
        Get
            Return myDataTableTodo
        End Get
        Set(ByVal value As DataTable)
            myDataTableTodo = value
        End Set
    End Property

    Public Property ModificandoDataSource() As Boolean
        Get
            Return bModificandoDataSource
        End Get
        Set(ByVal oNewModificandoDataSource As Boolean)
            bModificandoDataSource = oNewModificandoDataSource
        End Set
    End Property

#End Region

#Region "Métodos"

#End Region

    ''' <summary>
    ''' Runs once the window handle exists, so work that needs a live control is done here and not
    ''' in the setters.
    ''' </summary>
    Private Sub MenuGrid_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.HandleCreated
        Try
            ' Re-raising covers the case where the flag was set before any handler could act, such
            ' as from the designer. The bInsertados flags keep the insertion from being requested
            ' twice.
            If bInsertarElementosBase And Not bInsertadosElementosBase Then
                RaiseEvent InsertarElementosBaseChanged(Me, New EventArgs)
            End If
            If bInsertarElementosOrdenacion And Not bInsertadosElementosOrdenacion Then
                RaiseEvent InsertarElementosOrdenacionChanged(Me, New EventArgs)
            End If
            Me.AllowDrop = False
            ' With AllowMerge off, ToolStripManager will not merge this strip's items into another
            ' strip.
            Me.AllowMerge = False

            ' An explicitly assigned form takes priority. If no grid has been assigned yet,
            ' FindForm throws, and the Catch below logs the error.
            If myForm Is Nothing Then
                ' The Form property is used instead of the field so that FormChanged fires and
                ' MenuGrid_FormChanged runs.
                Form = Grid.FindForm
            End If
            If myForm IsNot Nothing Then
                ' KeyPreview makes the form receive key events before its focused control does.
                myForm.KeyPreview = True
                ' Both the legacy ContextMenu and the ContextMenuStrip are cleared, so the form
                ' itself has no right-click menu of either kind.
                myForm.ContextMenu = Nothing

                myForm.ContextMenuStrip = Nothing
            End If
        Catch ex As Exception
            ' Errors are logged rather than rethrown, so a failure here does not stop handle
            ' creation.
            ControlErrores.Log(ex, myForm, False)
        End Try
    End Sub

    Private Sub MenuGrid_GridChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GridChanged
        Try
            If myDataGridView IsNot Nothing Then
                ' Detaches any menu set on the grid itself each time the grid changes.
                myDataGridView.ContextMenuStrip = Nothing

            End If
        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Can run several times, once on FormChanged and again on Shown. bCargado makes the setup
    ''' below happen only on the first call whose conditions match.
    ''' </summary>
    Private Sub MenuGrid_FormChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormChanged, myForm.Shown
        Dim oGalvaraFormBusqueda As GalvaraFormBusqueda = TryCast(myForm, GalvaraFormBusqueda)
        Dim oGalvaraFormModi As GalvaraFormModi20 = TryCast(myForm, GalvaraFormModi20)


        ' Requires a search form that already has a MenuStrip, outside design mode. For any other
        ' form bCargado stays False, so a later Shown event can still run this block.
        If Not bCargado AndAlso Not Me.DesignMode AndAlso oGalvaraFormBusqueda IsNot Nothing AndAlso oGalvaraFormBusqueda.MenuStrip IsNot Nothing Then
            If Not bEstadoInicialGuardado Then
                ' The initial state is saved before the configuration reload, and only once,
                ' guarded by bEstadoInicialGuardado.
                GuardaEstadoInicial()
            End If

            ' The column-reorder setting is applied only on the search-form path. The grid must
            ' already be assigned at this point, because this handler has no Try block.
            myDataGridView.AllowUserToOrderColumns = bColumnasOrdenables

            If Me.bPermitirConfiguracion Then
                Call myMenuRecargarConf_Click(Me, New System.EventArgs())
            End If
            ' Setting bCargado here also keeps the modification-form block below from running in
            ' the same call.
            bCargado = True
        End If

        If Not bCargado AndAlso Not Me.DesignMode AndAlso oGalvaraFormModi IsNot Nothing Then
            If Not bEstadoInicialGuardado Then
                GuardaEstadoInicial()
            End If

            ' Copies the current size and location into the form's own Alto, Ancho and Posicion
            ' properties before the configuration reload runs.
            oGalvaraFormModi.Alto = oGalvaraFormModi.Height
            oGalvaraFormModi.Ancho = oGalvaraFormModi.Width
            oGalvaraFormModi.Posicion = oGalvaraFormModi.Location

            ' Same reload as in the search-form path, controlled by PermitirConfiguracion.
            If Me.bPermitirConfiguracion Then
                Call myMenuRecargarConf_Click(Me, New System.EventArgs())
            End If
            bCargado = True
        End If

    End Sub

End Class
