Imports System.ComponentModel
Imports System.Collections.Generic
Imports Recursos.Comun.Varios

Namespace ModuloArchivos
''' <summary>
''' ToolboxItem(False) keeps this component out of the Toolbox. As a Component placed on a designer
''' surface, its Browsable properties appear in the Properties window under "Varios (módulo de
''' archivos)".
''' </summary>
<ToolboxItem(False)> _
Public Class InformacionArchivos
    Inherits System.ComponentModel.Component

    ''' <summary>
    ''' Obtenemos o establecemos un valor que determina si el módulo de archivos está activo en el formulario.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Browsable(True), _
     DefaultValue(False), _
     Description("Obtiene o establece si en este formulario está activo el módulo de archivos (se necesita un registro en la tabla de propietarios)."), _
     CategoryAttribute("Varios (módulo de archivos)")> _
    Public Property ModuloArchivosActivo() As Boolean
        Get
            Return bModuloArchivosActivo
        End Get
        Set(ByVal Value As Boolean)
            bModuloArchivosActivo = Value
        End Set
    End Property
    ''' <summary>
    ''' Must match DefaultValue(False) above. The designer compares against DefaultValue to decide
    ''' whether to write the property into InitializeComponent and whether to show it in bold.
    ''' </summary>
    Dim bModuloArchivosActivo As Boolean = False

    ''' <summary>
    ''' Obtenemos o establecemos el tipo propietario al que pertenece el formulario.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Browsable(True), _
     DefaultValue(0), _
     Description("Obtiene o establece el IdTipoPropietario de este formulario. También es utilizado por el módulo de informes aunque el módulo de archivos no esté habilitado."), _
     CategoryAttribute("Varios (módulo de archivos)")> _
    Public Property IdTipoPropietario() As Integer
        Get
            Return iIdTipoPropietario
        End Get
        Set(ByVal Value As Integer)
            iIdTipoPropietario = Value
        End Set
    End Property
    ''' <summary>
    ''' Must match DefaultValue(0) above, for the same designer reason.
    ''' </summary>
    Dim iIdTipoPropietario As Integer = 0


    ''' <summary>
    ''' Obtenemos o establecemos el campo específico tipo propietario archivo tipo.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <CategoryAttribute("Varios (módulo de archivos)"), _
     Description("Obtiene o establece el IdCampoEspecificoTipoPropietario para los tipos de archivos."), _
     DefaultValue(0), _
     Browsable(True)> _
    Public Property IdCampoEspecificoTipoPropietarioArchivosTipos() As Integer
        Get
            Return iIdCampoEspecificoTipoPropietarioArchivosTipos
        End Get
        Set(ByVal value As Integer)
            iIdCampoEspecificoTipoPropietarioArchivosTipos = value
        End Set
    End Property
    ''' <summary>
    ''' Must match DefaultValue(0) above.
    ''' </summary>
    Dim iIdCampoEspecificoTipoPropietarioArchivosTipos As Integer = 0
    ''' <summary>
    ''' Obtenemos o establecemos si se va a usar el panel del módulo de archivos.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Browsable(True), _
     Description("Obtiene o establece si se va a usar el panel del módulo de archivos."), _
     DefaultValue(False), _
     CategoryAttribute("Varios (módulo de archivos)")> _
    Public Property UsarPanel() As Boolean
        Get
            Return bUsarPanel
        End Get
        Set(ByVal Value As Boolean)
            bUsarPanel = Value
        End Set
    End Property
    ''' <summary>
    ''' Must match DefaultValue(False) above.
    ''' </summary>
    Dim bUsarPanel As Boolean = False

    <Browsable(True), _
     Description("Obtiene o establece si se va a permitir visualizar un arbol de consulta de archivos."), _
     CategoryAttribute("Varios (módulo de archivos)"), _
     DefaultValue(False)> _
     Public Property VerArbolConsulta As Boolean

#Region "Nombres"
    <Description("Obtiene o establece el nombre del procedimiento que carga del arbol de consulta de archivos que se utilizará."), _
    DefaultValue(""), _
    Browsable(True), _
    CategoryAttribute("Varios (módulo de archivos)")> _
    Public Property ProcSelectArbolConsulta As String


    ''' <summary>
    ''' Obtenemos o establecemos el nombre del label que muestra el módulo de archivos.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property NombreMostrarModuloArchivos() As String
        Get
            Return sNombreMostrarModuloArchivos
        End Get
        Set(ByVal value As String)
            sNombreMostrarModuloArchivos = value
        End Set
    End Property
    ''' <summary>
    ''' No initializer, so it starts as Nothing. VB's = treats Nothing like "", but .Length or any
    ''' String method called on it throws.
    ''' </summary>
    Dim sNombreMostrarModuloArchivos As String

    ''' <summary>
    ''' Obtenemos o establecemos el nombre del textbox ID del módulo de archivos.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property NombreValorModuloArchivos() As String
        Get
            Return sNombreValorModuloArchivos
        End Get
        Set(ByVal value As String)
            sNombreValorModuloArchivos = value
        End Set
    End Property
    ''' <summary>
    ''' Also Nothing until set, with the same caution as above.
    ''' </summary>
    Dim sNombreValorModuloArchivos As String
#End Region

#Region "Collections y delegados"

    ''' <summary>
    ''' Obtenemos o establecemos una colección que nos guarda los datos para cada variable de entrada.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ListaPropiedadesArchivoForm() As List(Of PropiedadesDatosBusqueda)
        Get
            Return myListaPropieddesArchivosForm
        End Get
        Set(ByVal value As List(Of PropiedadesDatosBusqueda))
            myListaPropieddesArchivosForm = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing until assigned, so calling Add on it throws; the caller builds the list and sets it.
    ''' </summary>
    Dim myListaPropieddesArchivosForm As List(Of PropiedadesDatosBusqueda)

    Public Property Delegado() As GestorArchivos2.AccionDelegate
        Get
            Return myDelegado
        End Get
        Set(ByVal value As GestorArchivos2.AccionDelegate)
            myDelegado = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing by default; check it before invoking, or a NullReferenceException follows.
    ''' </summary>
    Dim myDelegado As GestorArchivos2.AccionDelegate = Nothing

#End Region

    ''' <summary>
    ''' Obtiene o establece el alto de los grids (dependerá del tamaño que tengan los registros)
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property AltoGrids() As Integer
        Get
            Return iAltoGrids
        End Get
        Set(ByVal value As Integer)
            iAltoGrids = value
        End Set
    End Property
    Dim iAltoGrids As Integer = 0

    ''' <summary>
    ''' Obtiene o establece el tipo propietario para cargar tipos de archivos.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property IdTipoPropietarioCargarTiposArchivos() As Integer = 0

End Class
End Namespace
