Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Module Declaraciones

#Region "Enumerados"
  ''' <summary>
  ''' Indica los identificadores de aplicación definidos en la tabla TablaAplicaciones.
  ''' </summary>
  ''' <remarks></remarks>
  Public Enum IdsAplicacion

    ''' <summary>
    ''' These values are the identifiers stored in TablaAplicaciones, not positions in a list. Do
    ''' not renumber, reorder or fill the gaps, because a changed value would point at a different
    ''' stored application.
    ''' </summary>
    TelrivelGestion = 5
    TelrivelAcademias = 6
    NordeLorEditorial = 3
    ContratosFormacion = 1 'NOMBRE EN BBDD ANTERIOR ES FORMACION GALVARA 
    FormacionPrivada = 10
    BasicPyme = 2
    SistemaProduccionPlanesFormativos = 14
    Calvatec = 15
    AlmacenNet = 16
    ObradoiroGrafico = 17
    ICOIIGCPDP = 18
    SMSComunicacion = 19
    GestionFormacion = 20
    CalraniaNet = 21
    UtilVigoNet = 22
    GestionFormacionEntidadesImpartidoras = 23
    SolvetecNet = 24
    Calidad = 25
    ProyectoLogistico = 26
    Renvetia = 27
    Evrirex = 28
    Dramerel = 29
    Fidelizacion = 31
    PatosSolicitudes = 32
    TelrivelSolicitantes = 33
    Fusion = 39

  End Enum


  ''' <summary>
  ''' Indica los colores utilizados en la aplicación.
  ''' </summary>
  ''' <remarks></remarks>
  Public Enum ColoresAplicacion
    ''' <summary>
    ''' Each colour is held as a single integer, the type the enum requires. Its meaning depends
    ''' on how the reading code turns it into a colour.
    ''' </summary>
    Verde = &HC0FFC0
    Violeta = &HC0C0FF
    Rojo = &HFFC0C0
    Blanco = &HFFFFFF
    Azul = &HC0E0FF
    ''' <summary>
    ''' Unlike the hex values above, this one is written in decimal. It equals &amp;H6CE3C6, so
    ''' compare it with the others in that form.
    ''' </summary>
    VerdeOscuro = 7136198
  End Enum

  ''' <summary>
  ''' Enumera los valores "Si" y "No".
  ''' </summary>
  ''' <remarks>Utilizar en lugar de boleanos para mayor claridad en el código.</remarks>
  Public Enum TipoBoleano
    ''' <summary>
    ''' Valor Falso. Enteros equivalentes: cero(0).
    ''' </summary>
    ''' <remarks></remarks>
    No = 0
    ''' <summary>
    ''' Valor Cierto. Enteros equivalentes: uno(1).
    ''' </summary>
    ''' <remarks></remarks>
    Si = 1
  End Enum

  ''' <summary>
  ''' Enumera los valores "Si", "No" y "no evaluado"
  ''' </summary>
  ''' <remarks>Utilizar en lugar de boleanos para mayor claridad en el código.</remarks>
  Public Enum TipoPregunta
    ''' <summary>
    ''' Valor Falso. Enteros equivalentes: cero(0).
    ''' </summary>
    ''' <remarks></remarks>
    No = 0
    ''' <summary>
    ''' Valor Cierto. Enteros equivalentes: uno(1).
    ''' </summary>
    ''' <remarks></remarks>
    Si = 1

    ''' <summary>
    ''' Valor desconocido. Enteros equivalentes: dos(2).
    ''' </summary>
    ''' <remarks></remarks>
    NoEvaluado = 2
  End Enum

#End Region

#Region "Globales recurso de cadenas"
  ''' <summary>
  ''' Every call returns the resource manager of this assembly's My.Resources. Strings kept in
  ''' other assemblies are not reached through it.
  ''' </summary>
  Public ReadOnly Property GLOBAL_ResourceManager() As System.Resources.ResourceManager
    Get
      Return My.Resources.ResourceManager
    End Get
  End Property
#End Region

#Region "Globales"
  ''' <summary>
  ''' As a module field this is one value for the whole process. It stays Nothing until assigned,
  ''' so it must be set before any data access reads it.
  ''' </summary>
  Public GLOBAL_Conexion As Comun.Conexion.ConexionSQL
  Public GLOBAL_Ruta As String
  Public GLOBAL_FormularioPrincipalInstancia As Form
  ''' <summary>
  ''' This one MenuStrip is created when the module is first used and is shared by the whole
  ''' process. Every form that reads it gets the same instance.
  ''' </summary>
  Public GLOBAL_MenuStrip As MenuStrip = New MenuStrip

  Public GLOBAL_IdAplicacion As Integer
  Public GLOBAL_IdAplicacionDistribucion As Integer
  Public GLOBAL_IdAplicacionDistribucionOriginal As Integer
  Public GLOBAL_NombreAplicacion As String
  Public GLOBAL_NombreAplicacionMostrar As String

  Public GLOBAL_IdIdentidad As Integer
  Public GLOBAL_IdUsuario As Integer
  Public GLOBAL_IdTipoUsuario As Integer
  Public GLOBAL_UsuarioNombre As String
  Public GLOBAL_UsuarioContrasena As String
  Public GLOBAL_NombreProcMenuGridSelect As String
  Public GLOBAL_NombreProcMenuGridInsert As String
  Public GLOBAL_NombreProcMenuGridDelete As String

  ''' <summary>
  ''' Ruta del archivo de ayuda. Desde la versión 2.7.0, esta variable no es utilizada por la aplicación, se ha sustituido
  ''' por las variables GLOBAL_TipoAyuda, GLOBAL_Ruta y la ruta parcial del directorio de la ayuda, para permitir nuevas
  ''' prestaciones.
  ''' </summary>
  ''' <remarks></remarks>
  <Obsolete("Utilizar en su lugar la variable GLOBAL_Ruta + la ruta parcial del directorio de la ayuda.")>
  Public GLOBAL_RutaArchivoAyuda As String

  ''' <summary>
  ''' These defaults apply until the application overwrites them during start-up, so changing one
  ''' here changes every application that never sets it.
  ''' </summary>
  Public GLOBAL_TipoAyudaOnline As Comun.ControlUX.TipoAyudaOnline = Comun.ControlUX.TipoAyudaOnline.Ninguna
  Public GLOBAL_EstiloBarrasFormulario As Comun.ControlUX.EstiloBarrasFormulario = Comun.ControlUX.EstiloBarrasFormulario.BotonesPequenos
  Public GLOBAL_OpcionSeguridadFormulario As Comun.ControlUX.ComprobarSeguridadFormulario = Comun.ControlUX.ComprobarSeguridadFormulario.Habilitado
  Public GLOBAL_TipoAccesoDatosFormulario As Comun.ControlUX.TipoAccesoDatosFormulario = Comun.ControlUX.TipoAccesoDatosFormulario.Directo
  Public GLOBAL_ExistenActualizacionesOpcionales As Boolean
  Public GLOBAL_ComprobacionActualizacionesFallida As Boolean
  Public GLOBAL_CarpetaFondosLogin As String
  Public GLOBAL_FondoLoginPorDefecto As String

  Public GLOBAL_CarpetaFondosPantalla As String
  Public GLOBAL_FondoPantallaPorDefecto As String

  Public Const GLOBAL_FormularioPrincipal As String = "PrincipalForm"
  Public Const GLOBAL_ProcesoIDE As String = "devenv"

  Public Const GLOBAL_ProveedorOLEDB As String = "OLE DB (ADO)"
  Public Const GLOBAL_ProveedorODBC As String = "ODBC (RDO)"
  Public Const GLOBAL_CarpetaTemporalGalvara As String = "ZalmeVia"
  Public Const GLOBAL_SemaforoTareasGalvara As String = "SemaforoTareasGalvara"

  ''' <summary>
  ''' These are bare file names with no folder. The folder they are resolved against is chosen by
  ''' the code that opens them.
  ''' </summary>
  Public GLOBAL_ArchivoConfiguracion As String = "Config.xml"
  Public GLOBAL_ArchivoConfiguracionActualizacion As String = "ConfigActualizacion.xml"
  ''' <summary>
  ''' This value starts with a backslash so it can be appended straight to a base folder. For
  ''' example, "X" &amp; this gives "X\Actualizacion\Temp". A base that already ends in a
  ''' backslash gives a doubled separator.
  ''' </summary>
  Public GLOBAL_RutaParcialDescargas As String = "\Actualizacion\Temp"
  Public GLOBAL_VersionInstaladorActualizador As Integer = 17
  Public GLOBAL_ComprobarInstalacionActualizador As Boolean = True

  Public GLOBAL_ProcesoActual As String
  ''' <summary>
  ''' This starts as True, so design time is assumed until something runs the check and sets
  ''' GLOBAL_TiempoDisenoComprobado.
  ''' </summary>
  Public GLOBAL_TiempoDiseno As Boolean = True
  Public GLOBAL_TiempoDisenoComprobado As Boolean
  Public GLOBAL_MostrarContenedorHerramientas As Boolean = True
  Public GLOBAL_ContenedorHerramientas As ContenedorHerramientas
  Public GLOBAL_EtiquetaAyuda As LabelVerticalImagen
  Public GLOBAL_EtiquetaNavegador As LabelVerticalImagen
  Public GLOBAL_BaseDatosServicioWebSeguridad As String
  Public GLOBAL_UsuarioBaseDatosServicioWebSeguridad As String
  Public GLOBAL_NombreServidorForzado As String
  Public GLOBAL_NombreServidorForzadoMostrar As String
  Public GLOBAL_BarraVentanasAbiertas As BarraVentanasAbiertas
  Public GLOBAL_UltimoElementoMenuAccionado As ToolStripItem
  Public GLOBAL_IdControlAcceso As Integer
  ''' <summary>
  ''' This starts as True, so the bar is hidden when it is empty unless an application sets this
  ''' to False.
  ''' </summary>
  Public GLOBAL_OcultarBarraVentanasAbiertasCuandoEstaVacia As Boolean = True
  Public GLOBAL_OdbcTemporalAplicacion As String
  Public GLOBAL_MostrarTextoEnGroupBoxFiltros As Boolean

  ''' <summary>
  ''' Variable utilizada para saber si el módulo de archivos de CES está activo o no.
  ''' Debe cargarse al entrar en el proceso PruebasCES, en el proceso de inicio de la aplicación, si se activa automáticamente por ser uno de los procesos determinados por el
  ''' usuario como iniciales o arrancables en este momento, y ser procesos del módulo de archivos automáticamente, y si se selecciona el proceso PruebasCES
  ''' como uno de los procesos de inicio.
  ''' </summary>
  ''' <remarks></remarks>
  Public GLOBAL_ArchivosModuloActivo As Boolean = False
  ''' <summary>
  ''' This is a plain Integer with no enum behind it, so any value that is assigned is accepted
  ''' here.
  ''' </summary>
  Public GLOBAL_ArchivosTipoAlmacenamientoActual As Integer = 2
  Public GLOBAL_ArchivosUsarPanel As Boolean = False
  Public GLOBAL_ArchivosDireccionDestino As String = String.Empty
  Public GLOBAL_ArchivosPaginaWebSubir As String = String.Empty
  Public GLOBAL_ArchivosServidorFtp As String = String.Empty
  Public GLOBAL_ArchivosUsuarioFtp As String = String.Empty
  Public GLOBAL_ArchivosContrasenaFtp As String = String.Empty
  ''' <summary>
  ''' Being a Byte, this holds values from 0 to 255 and starts at 0.
  ''' </summary>
  Public GLOBAL_ArbolDirectoriosFTP As Byte
  Public GLOBAL_ArchivosDireccionWeb As String = String.Empty

  ''' <summary>
  ''' Indica si se permite al usuario escoger idiomas en el login.
  ''' </summary>
  ''' <remarks></remarks>
  Public GLOBAL_PermitirEscogerIdiomas As Boolean = False

  ''' <summary>
  ''' Código que denominaremos neutro utilizado por el gestor de recursos para traducir la aplicación.
  ''' </summary>
  ''' <remarks>Por ejemplo: es-ES, en-EN, ca-ES, etc.
  '''  Que un idioma sea neutro, dependerá de las cadenas traducidas existentes, si es es-ES o ca-ES, etc.
  '''  Se puede deducir de los sufijos de los satellite assemblies generados o las carpetas donde se encuentran.
  ''' </remarks>
  Public GLOBAL_IdiomaNeutro As String = "es-ES"

  ''' <summary>
  ''' Código que denominaremos actual utilizado por el gestor de recursos para traducir la aplicación.
  ''' </summary>
  ''' <remarks>Por ejemplo: es-ES, en-EN, ca-ES, etc.</remarks>
  Public GLOBAL_IdiomaActual As String = "es-ES"

  ''' <summary>
  ''' Variable que contiene los idiomas disponibles gobernada por ficheros satellitebases o satellite assemblies
  ''' Por las carpetas localizadas en la ruta donde está el ensamblado de entrada o por los ficheros satellateBases de variables globales.
  ''' </summary>
  Public GLOBAL_EnsambladoEntradaIdiomas As String

  ''' <summary>
  ''' Contiene los idiomas de la aplicación que se van consumiendo predefiniendose un array en el 
  ''' global permite 
  ''' </summary>
  ''' <remarks></remarks>
  Public GLOBAL_IdiomasDisponibles As New List(Of String)(New String() {"es-ES"})

  Public GLOBAL_UsarModuloAvisos As Boolean = False
  ''' <summary>
  ''' This is Nothing until loaded. Code that reads it must run after it has been filled or check
  ''' for Nothing first.
  ''' </summary>
  Public GLOBAL_Remitentes As DataTable
  Public GLOBAL_Plantillas As DataTable
  Public GLOBAL_ServicioWebGenerico As ServicioWebGenerico.LlamadaProc
  Public GLOBAL_UsuarioServicioWebGenerico As String
  Public GLOBAL_ContraseñaServicioWebGenerico As String
  Public GLOBAL_IdTipoPropietarioRegistroAvisos As Integer
  Public GLOBAL_IdTipoPropietarioAvisos As Integer

  Public GLOBAL_ExigirPrivilegiosAdministrador As Boolean
  Public GLOBAL_EnsambladoEntrada As String
  Public GLOBAL_SeguridadUnificadaConfiguraciones As DataTable
  Public GLOBAL_ConfiguracionFormulario As DataTable


  Public GLOBAL_GeneradorEnviosActivo As Boolean = False
  Public GLOBAL_GeneradorEnvios As DataTable

  Public GLOBAL_ConfiguracionGrids As DataTable
  Public GLOBAL_ValidacionesControles As DataTable

  ''' <summary>
  ''' Válida para controlar si los grids que tengan un filtro de entre esos meses se muestra
  ''' en el contador del botón de filtros el texto : Debe configurarse en el Procedimiento que
  ''' alimenta el contador del botón que tenga como leyenda la palabra Registros
  ''' </summary>
  ''' <remarks></remarks>
  Public GLOBAL_VerNumeroArchivos As Boolean = False

  Public GLOBAL_UsoBloqueoDocumentos As Boolean = False

  ''' <summary>
  ''' Indica si se recogerá la actividad sobre documentos y si se usará el control.
  ''' </summary>
  ''' <remarks></remarks>
  Public GLOBAL_UsoActividadDocumentos As Boolean = False

  Public GLOBAL_TiempoBloqueoDocumentos As Decimal

  Public GLOBAL_ConfiguracionFiltros As DataTable
  ''' <summary>
  ''' Permite mostrar informes sin necesidad de abrir outlook.
  ''' </summary>
  ''' <remarks></remarks>
  Public GLOBAL_EnviarInformesDesdeOutlook As Boolean = True

  '20110302 -130983
  Public GLOBAL_PermitirNuevoTipoArchivoEnPanelArchivos As Boolean = False

  ''' <summary>
  ''' Indica si se utiliza la ventana propia del proyecto de errores para controlar los errores producidos en
  ''' los procesos de carga individuales de cada aplicación en lugar de la ventana de fatal.
  ''' </summary>
  ''' <remarks></remarks>
  Public GLOBAL_VentanaControlErroresPersonalizada As Boolean = False
  Public GLOBAL_VisualizacionPantallaMensajesError As Boolean = False
  Public GLOBAL_OnixPro As Boolean = False
  ''' <summary>
  ''' This connection is shared by every caller in the process. Closing or disposing it affects
  ''' everyone who uses GLOBAL_SqlTransaction with it.
  ''' </summary>
  Public GLOBAL_SqlConectionAbierta As SqlConnection
  ''' <summary>
  ''' A SqlTransaction is bound to the connection that began it, so this must stay paired with
  ''' GLOBAL_SqlConectionAbierta. Only one transaction can be held here at a time for the whole
  ''' process.
  ''' </summary>
  Public GLOBAL_SqlTransaction As SqlTransaction
  ''' <summary>
  ''' This list is never created here, so it stays Nothing until some code assigns a new List.
  ''' Calling Add before that throws NullReferenceException.
  ''' </summary>
  Public GLOBAL_DataTablesModificados As List(Of DataTable)
  Public GLOBAL_SeguridadFormularios As DataTable

  Public GLOBAL_OcultarBotonNuevoArchivoRapido As Boolean = False
  Public GLOBAL_ActivarEtiquetas As Boolean = False
  Public GLOBAL_ImprimirEtiquetasAlGuardar As Boolean = False
  Public GLOBAL_ArchivosConfiguracionExtensiones As DataTable
  Public GLOBAL_EtiquetasCogerCodigoBarrasAnterior As Boolean = False

  'C2.Prestaciones 152483: Modo pruebas de carga.
  '**************************************************
  'El parámetro se rellena de la siguiente manera:
  'C.Recurso.Base de Datos.Formularios	->	`PruebasDeCargaActivo` varchar(5)	-	1 True | 0 | null	-	False
  '**************************************************
  Public GLOBAL_PruebasDeCarga As Boolean = False

  '2.8.2.6 Prestaciones 149096
  '**************************************************
  Public GLOBAL_ImpedirCambiarConfiguracionMultiplesProcesos As Boolean = False

#End Region

End Module
