' Declares the shared state behind a right-click menu for a DataGridView, built as a
' ContextMenuStrip: the designer-style constructors and disposal, the public events it offers,
' display constants, and the fields that hold the grid, its form, its data tables, the menu items
' and the feature flags. Construction always runs InitializeComponent first, so the components
' container exists before the menu is added to an outside container. Disposal releases that
' container before the base strip. Most fields are declared WithEvents, so Handles clauses can
' bind to the grid, form, print document and each menu item, and the flags come in requested/done
' pairs that gate which groups of items get built.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports Recursos.Comun
Imports Recursos.Excepciones
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Threading.Thread
Imports Recursos.Comun.ControlUX
Imports Recursos.BaseDatos
Imports Recursos.Utilidades
Imports Recursos.Internacionalizacion
Imports Recursos.Comun.Threads
Imports Recursos.Geolocalizacion
Imports Recursos.Arboles
Imports Recursos.Email
Imports ConstantesRecursosGalvara.Idioma
Imports System.Windows.Forms.Control
Imports Recursos.AccesoAleatorio.MenuGrid

Partial Public Class MenuGrid
    Inherits ContextMenuStrip

#Region " .NET "

    ''' <summary>
    ''' Created in InitializeComponent and disposed in Dispose, so anything added to it lives
    ''' exactly as long as this menu.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Constructores de la clase MenuGrid
    ''' </summary>
    ''' <param name="container">Contenedor asociado al control MenuGrid</param>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As IContainer)
        ' MyClass.New always calls this class's own parameterless constructor, even from a derived
        ' type, so components is built before the menu is registered below.
        MyClass.New()
        ' A Nothing container is accepted; the menu is then just not owned by any container and
        ' must be disposed by whoever holds it.
        If container IsNot Nothing Then
            ' Once added, the container disposes this menu when it is itself disposed, as forms do
            ' with their designer components.
            container.Add(Me)
        End If
    End Sub

    ''' <summary>
    ''' Used directly by code that creates the menu, and as the first step of the container
    ''' overload.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone and only the base cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the ContextMenuStrip still releases its own resources if
            ' disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

#End Region


#Region " Variables, Eventos, Enumerations y Setters/Getters "

    ''' <summary>
    ''' Consumers subscribe to these; VB's RaiseEvent does nothing when no handler is attached, so
    ''' raising them needs no null check.
    ''' </summary>
    Public Event GridChanged As GridChangedEventHandler
    Public Event FormChanged As FormChangedEventHandler
    Public Event InsertarElementosBaseChanged As InsertarElementosBaseChangedEventHandler
    Public Event ElementosBaseCreados As ElementosBaseCreadosEventHandler
    Public Event ElementosBaseEliminados As ElementosBaseEliminadosEventHandler
    Public Event InsertarElementosOrdenacionChanged As InsertarElementosOrdenacionChangedEventHandler
    Public Event ElementosOrdenacionCreados As ElementosOrdenacionCreadosEventHandler
    Public Event ElementosOrdenacionEliminados As ElementosOrdenacionEliminadosEventHandler
    Public Event VistaModificada As VistaModificadaEventHandler

    ''' <summary>
    ''' IdTipo of the send generators (GLOBAL_GeneradorEnvios, as GeneradorEnvios stores it):
    ''' 0 on insertion, 1 on modification, 2 on deletion.
    ''' </summary>
    Private Enum TipoEnvio
        ''' <summary>
        ''' Values are set explicitly so the stored numbers stay fixed even if the members are
        ''' reordered.
        ''' </summary>
        Insercion = 0
        Modificacion = 1
        Eliminacion = 2
    End Enum

    'NO PUEDE FUNCIONAR COMO UN SIMPLE ATRIBUTO EN DESIGN XK NECESITA SER MENU DE CONTEXTO DIRECTAMENTE
    'NO PUEDE SER PROPIEDAD KE SE PUEDE ASIGNAR Y FALLA LA SERIALIZACION CON EL DESIGNER
    'NO PUEDE SER RULE PORK APARECE DENTRO DE POPUP EN ULTRAGRID Y ALGUN SUBMENU CREADO PUEDE PASAR INADVERTIDO

#End Region


#Region " Contantes "

    ''' <summary>
    ''' Public so other code can test against the exact same labels instead of repeating the
    ''' literals.
    ''' </summary>
    Public Const TextoColumnaActual As String = "Columna:"
    ''' <summary>
    ''' The leading "-&gt; " text is part of the value, so any comparison with these labels must
    ''' include it.
    ''' </summary>
    Public Const NullKey As String = "-> Valor nulo"
    Public Const EmptyString As String = "-> En blanco"
    Public Const MaxKeys As Integer = 100
    ''' <summary>
    ''' Has no As clause, so its type is taken from the literal, which makes it an Integer.
    ''' </summary>
    Public Const DuracionToolTipExportarAExcel = 8000

#End Region


#Region " Infraestructura para la gestión de la exportación a Excel "

#Region " ThreadExportarAExcel "

    ''' <summary>
    ''' WithEvents so the thread object's events can be handled by this class; assigning a new
    ''' instance moves those handlers to it.
    ''' </summary>
    Private WithEvents myThreadExportarAExcel As ThreadBasico

#End Region

#Region " ToolTips "

    ''' <summary>
    ''' Tooltip tied to the Excel export, kept apart from the export thread field above.
    ''' </summary>
    Private myToolTipExportarAExcel As ToolTip

#End Region

#End Region

#Region " Infraestructura para la Home Page "

    ''' <summary>
    ''' The initial and personalized column lists are separate so both layouts can be held at the
    ''' same time.
    ''' </summary>
    Private myListColumnasInicial As List(Of ColumnaGridInfo)
    Private myListColumnasPersonalizado As List(Of ColumnaGridInfo)
    ''' <summary>
    ''' SortedDictionary keeps entries ordered by key under the default string comparer, and Add
    ''' throws on a duplicate key.
    ''' </summary>
    Private myListColumnaValorInfo As SortedDictionary(Of String, ColumnaValorInfo)
    ''' <summary>
    ''' Items use the ordering form's nested OrdenColumnaGridInfo type.
    ''' </summary>
    Private myListOrdenAplicar As List(Of OrdenarConfigForm.OrdenColumnaGridInfo)

#End Region


#Region "myDataSource"

    ''' <summary>
    ''' Typed as Object, so any bound source can be stored here and callers must cast before use.
    ''' </summary>
    Private myDataSource As Object
    'Viene del DataTodoSource del form. Cargamos todos los datos y hay tablas, por ejemplo, telefonos que tenemos que cargar todos.
    Private WithEvents myDataTable As DataTable
    ''' <summary>
    ''' Unlike myDataTable it is not WithEvents, so its row and column events are never handled
    ''' through Handles.
    ''' </summary>
    Private myDataTableTodo As DataTable
    ''' <summary>
    ''' Flag set while the data source is being changed.
    ''' </summary>
    Private bModificandoDataSource As Boolean

#End Region


#Region " Flags "

    ''' <summary>
    ''' Flags pair up as request and result: bIntegrarMenuAcciones with bIntegradoMenuAcciones, and
    ''' the two pairs below, each starting False for the "done" half.
    ''' </summary>
    Private bIntegrarMenuAcciones As Boolean
    Private bIntegradoMenuAcciones As Boolean
    ''' <summary>
    ''' Base elements and ordering elements are requested by default (True), while their "inserted"
    ''' counterparts start False.
    ''' </summary>
    Private bInsertarElementosBase As Boolean = True
    Private bInsertadosElementosBase As Boolean
    Private bInsertarElementosOrdenacion As Boolean = True
    Private bInsertadosElementosOrdenacion As Boolean
    ''' <summary>
    ''' Filtering options start shown, but for modification forms they start hidden.
    ''' </summary>
    Private bMostrarOpcionesFiltrado As Boolean = True
    Private bMostrarOpcionesFiltradoFormulariosModificacion As Boolean = False
    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Private bEstadoInicialGuardado As Boolean
    ''' <summary>
    ''' Columns start sortable and configuration starts allowed.
    ''' </summary>
    Private bColumnasOrdenables As Boolean = True
    ''' <summary>
    ''' Explicitly False at start.
    ''' </summary>
    Private bCargado As Boolean = False
    Private bPermitirConfiguracion As Boolean = True
    ''' <summary>
    ''' No initializer, so the percentage option starts False, unlike most option flags above.
    ''' </summary>
    Private bMostrarOpcionAñadirPorcentaje As Boolean

    ''' <summary>
    ''' Referencia a la celda que se ha pinchado
    ''' </summary>
    Private myCeldaActual As DataGridViewCell
    ''' <summary>
    ''' Referencia a la columna de la celda que se ha pinchado
    ''' </summary>
    Private myColumnaActual As DataGridViewColumn
    ''' <summary>
    ''' Referencia a la fila de la celda que se ha pinchado
    ''' </summary>
    Private myRegistroActual As DataGridViewRow
    ''' <summary>
    ''' Cells selected when the right button went down on the grid
    ''' </summary>
    Private myCeldasSeleccionadas As List(Of DataGridViewCell)

    ''' <summary>
    ''' Separate table for configuration data, distinct from the data tables above.
    ''' </summary>
    Private myDataTableConfiguracion As DataTable

#End Region

#Region " Inicio "
    '0 - Inicio de clase. Controles y variables necesarias privados.
    'Función clave: MenuGrid
    Private WithEvents myForm As Form
    ''' <summary>
    ''' The grid whose events drive the menu; as with every WithEvents field, reassigning it rebinds
    ''' all Handles handlers to the new grid.
    ''' </summary>
    Private WithEvents myDataGridView As DataGridView
    ''' <summary>
    ''' Print document wired with WithEvents so its printing events can be handled here.
    ''' </summary>
    Private WithEvents myPrintDocument As PrintDocument

    ''' <summary>
    ''' Top-level column items; each is WithEvents so its Click can be handled by a Handles clause.
    ''' </summary>
    Private WithEvents myMenuFormulario As ToolStripMenuItem
    Private WithEvents myMenuOrdenar As ToolStripMenuItem
    Private WithEvents myMenuBloquear As ToolStripMenuItem
    Private WithEvents myMenuOcultar As ToolStripMenuItem
    Private WithEvents myMenuAutoajustarCabecera As ToolStripMenuItem
    Private WithEvents myMenuAutoajustarValores As ToolStripMenuItem
    Private WithEvents myMenuAutoajustarCabeceraValores As ToolStripMenuItem
    Private WithEvents myMenuColumnaMultipleSimple As ToolStripMenuItem
    Private WithEvents myMenuDecimales As ToolStripMenuItem
    ''' <summary>
    ''' The only text box in the menu, paired with myMenuDecimales.
    ''' </summary>
    Private WithEvents myMenuDecimalesIntroduccion As ToolStripTextBox

    ''' <summary>
    ''' Declared separately from the other column items, next to its own flag
    ''' bMostrarOpcionAñadirPorcentaje.
    ''' </summary>
    Private WithEvents myMenuAñadirPorcentaje As ToolStripMenuItem

    ''' <summary>
    ''' Ascending and descending sort items kept apart from myMenuOrdenar.
    ''' </summary>
    Private WithEvents myMenuOrdenarAsc As ToolStripMenuItem
    Private WithEvents myMenuOrdenarDesc As ToolStripMenuItem
    Private WithEvents myMenuApariencia As ToolStripMenuItem
    Private WithEvents myMenuFiltrar As ToolStripMenuItem
    Private WithEvents myMenuExportar As ToolStripMenuItem
    Private WithEvents myMenuAutoajustar As ToolStripMenuItem
    Private WithEvents myMenuAjustarColumnaMultiple As ToolStripMenuItem
    Private WithEvents myMenuExportarExcelSinExcel As ToolStripMenuItem
    Private WithEvents myMenuExportarExcelConFormatoSinExcel As ToolStripMenuItem
    Private WithEvents myMenuCeldasSeleccionadas As ToolStripMenuItem

    ''' <summary>
    ''' Menu item declared on its own.
    ''' </summary>
    Private WithEvents myMenuRealizarLlamada As ToolStripMenuItem

    ''' <summary>
    ''' Items for counting, sum, average and weighted average of the selection.
    ''' </summary>
    Private WithEvents myMenuNumeroElementos As ToolStripMenuItem
    Private WithEvents myMenuNumeroElementosNumericos As ToolStripMenuItem
    Private WithEvents myMenuSuma As ToolStripMenuItem
    Private WithEvents myMenuMedia As ToolStripMenuItem
    Private WithEvents myMenuMediaPonderada As ToolStripMenuItem

    ''' <summary>
    ''' Items that act on all columns at once rather than on the clicked one.
    ''' </summary>
    Private WithEvents myMenuRestaurar As ToolStripMenuItem
    Private WithEvents myMenuMostrarColumnasOcultas As ToolStripMenuItem
    Private WithEvents myMenuAutoajustarTodoCabecera As ToolStripMenuItem
    Private WithEvents myMenuAutoajustarTodoValores As ToolStripMenuItem
    Private WithEvents myMenuAutoajustarTodoCabeceraValores As ToolStripMenuItem
    Private WithEvents myMenuTodasColumnasMultiple As ToolStripMenuItem
    Private WithEvents myMenuTodasColumnasSimple As ToolStripMenuItem
    Private WithEvents myMenuOrdenarConfig As ToolStripMenuItem
    Private WithEvents myMenuPintarCeldasSeleccionadas As ToolStripMenuItem

    ''' <summary>
    ''' Configuration save/reload items and the normal/modification view-mode pair.
    ''' </summary>
    Private WithEvents myMenuGuardarConf As ToolStripMenuItem
    Private WithEvents myMenuRecargarConf As ToolStripMenuItem
    Private WithEvents myMenuModoVisualizacion As ToolStripMenuItem
    Private WithEvents myMenuModoVisualizacionNormal As ToolStripMenuItem
    Private WithEvents myMenuModoVisualizacionModificacion As ToolStripMenuItem
    Private WithEvents myMenuMostrarOcultarColumnas As ToolStripMenuItem
    Private WithEvents myMenuGestionApariencias As ToolStripMenuItem
    Private WithEvents myMenuCopiar As ToolStripMenuItem
    Private WithEvents myMenuSeleccionarTodo As ToolStripMenuItem
    Private WithEvents myMenuFiltrarPintar As ToolStripMenuItem
    Private WithEvents myMenuFiltrarPorValor As ToolStripMenuItem
    Private WithEvents myMenuFiltrarSeleccion As ToolStripMenuItem
    Private WithEvents myMenuFiltros As ToolStripMenuItem
    Private WithEvents myMenuAgrupar As ToolStripMenuItem
    Private WithEvents myMenuInformeGenerado As ToolStripMenuItem
    Private WithEvents myMenuMostrarTodo As ToolStripMenuItem

    Private WithEvents myMenuOtrasOpciones As ToolStripMenuItem
    Private WithEvents myMenuImprimirDatosVisibles As ToolStripMenuItem

    'menuexportar 2017
    Private WithEvents myMenuExportarExcel As ToolStripMenuItem
    ''' <summary>
    ''' Export variants without format and as CSV, alongside myMenuExportarExcel.
    ''' </summary>
    Private WithEvents myMenuExportarExcelSinFormato As ToolStripMenuItem
    Private WithEvents myMenuExportarCsv As ToolStripMenuItem


    ''' <summary>
    ''' Old and personalized report generator entries are kept as separate items.
    ''' </summary>
    Private WithEvents myMenuGeneradorInformesAntiguo As ToolStripMenuItem
    Private WithEvents myMenuGeneradorInformesPersonalizado As ToolStripMenuItem
    Private WithEvents myMenuGenerarCorreo As ToolStripMenuItem
    Private WithEvents myMenuCopiarSeleccion As ToolStripMenuItem
    Private WithEvents myMenuCopiarSeleccionCabeceras As ToolStripMenuItem
    Private WithEvents myMenuCopiarCelda As ToolStripMenuItem
    Private WithEvents myMenuAmpliar As ToolStripMenuItem

    ''' <summary>
    ''' Notification and observation items.
    ''' </summary>
    Private WithEvents myMenuNotificaciones As ToolStripMenuItem
    Private WithEvents myMenuNotificacionesNuevo As ToolStripMenuItem
    Private WithEvents myMenuObservaciones As ToolStripMenuItem

    ''' <summary>
    ''' Help and about items.
    ''' </summary>
    Private WithEvents myMenuAyuda As ToolStripMenuItem
    Private WithEvents myMenuAcercaDe As ToolStripMenuItem

    ''' <summary>
    ''' Separators are WithEvents too, though ToolStripSeparator raises only the common item events.
    ''' </summary>
    Private WithEvents myMenuSeparador1 As ToolStripSeparator
    Private WithEvents myMenuSeparador6 As ToolStripSeparator
    Private WithEvents myMenuSeparador7 As ToolStripSeparator
    Private WithEvents myMenuSeparador8 As ToolStripSeparator
    ''' <summary>
    ''' Correspondence, specific fields and user exports entries.
    ''' </summary>
    Private WithEvents myMenuGenerarCorrespondencia As ToolStripMenuItem
    Private WithEvents myMenuCamposEspecificos As ToolStripMenuItem
    Private WithEvents myMenuExportacionesUsuario As ToolStripMenuItem

    'FORMULARIO DE BUSQUEDA
    Private myFormularioBusqueda20 As GalvaraFormBusqueda20
    ''' <summary>
    ''' Only one search form field is initialized explicitly; the 20 variant also starts as Nothing
    ''' by default.
    ''' </summary>
    Private myFormularioBusqueda As GalvaraFormBusqueda = Nothing

    'COMPLEMENTOS
    Private bCargarInformes As Boolean = True
    ''' <summary>
    ''' Every add-on flag starts True, so reports, grouping, value filtering, filters and user
    ''' exports all start requested.
    ''' </summary>
    Private bCargarAgrupados As Boolean = True
    Private bCargarFiltrarPorValor As Boolean = True
    Private bCargarFiltros As Boolean = True
    Private bCargarExportacionesUsuario As Boolean = True
    ''' <summary>
    ''' WithEvents so the appearance form's events can be handled while it is open.
    ''' </summary>
    Private WithEvents myConfiguracionAparienciasModiForm As ConfiguracionAparienciasModiForm
    ''' <summary>
    ''' Send generator item, declared after the add-on flags.
    ''' </summary>
    Private WithEvents myMenuGeneradorEnvios As ToolStripMenuItem
    '0 - Fin de clase. Controles y variables necesarias privados.


#End Region


#Region " OcultarColumnas "

    ''' <summary>
    ''' Starts False, so columns are not hidden unless this is switched on.
    ''' </summary>
    Private bOcultarColumnas As Boolean = False

#End Region


End Class
