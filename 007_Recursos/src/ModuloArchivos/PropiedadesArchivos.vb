Namespace ModuloArchivos
''' <summary>
''' Clase para gestionar las propiedades de las imágenes que serán guardadas en la base de datos
''' </summary>
''' <remarks></remarks>
Public Class PropiedadesImagenes
    ''' <summary>
    ''' Setters store any Integer, zero or negative included; nothing here checks height, width and
    ''' AutoReducir against each other.
    ''' </summary>
    Private iAltoMaximo As Integer = 0
    Private iAnchoMaximo As Integer = 0
    Private bAutoReducir As Boolean = False


    ''' <summary>
    ''' Obtenemos o establecemos el alto maximo de la imagen.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AltoMaximo() As Integer
        Get
            Return iAltoMaximo
        End Get
        Set(ByVal value As Integer)
            iAltoMaximo = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos el ancho máximo de la imagen.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AnchoMaximo() As Integer
        Get
            Return iAnchoMaximo
        End Get
        Set(ByVal value As Integer)
            iAnchoMaximo = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos si auto reducir la imagen.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AutoReducir() As Boolean
        Get
            Return bAutoReducir
        End Get
        Set(ByVal value As Boolean)
            bAutoReducir = value
        End Set
    End Property
End Class

''' <summary>
''' Clase para gestionar los modos de trabajo visibles al cargar el control.
''' </summary>
''' <remarks></remarks>
Public Class PropiedadesModosTrabajoVisibles
    ''' <summary>
    ''' All three modes start visible; a caller hides one by setting its flag to False.
    ''' </summary>
    Private bVerModoAccesoDirecto As Boolean = True
    Private bVerModoCarpetaTrabajo As Boolean = True
    Private bVerModoCopiadoArchivo As Boolean = True

    ''' <summary>
    ''' Obtenemos o establecemos si se va a mostrar el modo de acceso directo.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property VerModoAccesoDirecto() As Boolean
        Get
            Return bVerModoAccesoDirecto
        End Get
        Set(ByVal value As Boolean)
            bVerModoAccesoDirecto = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos si se va a mostrar el modo de carpeta de trabajo.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property VerModoCarpetaTrabajo() As Boolean
        Get
            Return bVerModoCarpetaTrabajo
        End Get
        Set(ByVal value As Boolean)
            bVerModoCarpetaTrabajo = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos si se va a mostrar el modo de copiado del archivo.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property VerModoCopiadoArchivo() As Boolean
        Get
            Return bVerModoCopiadoArchivo
        End Get
        Set(ByVal value As Boolean)
            bVerModoCopiadoArchivo = value
        End Set
    End Property
End Class

''' <summary>
''' Clase para gestionar las propiedades visuales de búsqueda.
''' </summary>
''' <remarks></remarks>
Public Class PropiedadesVisualesBusqueda
    Private bOcultarBotonEliminar As Boolean = False
    Private bOcultarBotonModificar As Boolean = False
    Private bOcultarBotonNuevo As Boolean = False
    Private bOcultarBotonAsignarDesasignarArchivosVisible As Boolean = False
    Private bOcultarBotonAsignarPropietariosVisible As Boolean = False
    ''' <summary>
    ''' Unlike the button flags, these three start True. A new instance therefore has
    ''' OcultarFiltros, CargarDatosAlIniciar and ModoGuardadoDeshabilitado set without the caller
    ''' touching them.
    ''' </summary>
    Private bOcultarFiltros As Boolean = True
    Private bCargarDatosAlIniciar As Boolean = True
    Private bModoGuardadoDeshabilitado As Boolean = True
    Private bSeleccionarTodo As Boolean = False
    Private bModoVisor As Boolean = False

    ''' <summary>
    ''' Obtenemos o establecemos si se va a ocultar el botón eliminar.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property OcultarBotonEliminar() As Boolean
        Get
            Return bOcultarBotonEliminar
        End Get
        Set(ByVal value As Boolean)
            bOcultarBotonEliminar = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos si se va a ocultar el botón modificar.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property OcultarBotonModificar() As Boolean
        Get
            Return bOcultarBotonModificar
        End Get
        Set(ByVal value As Boolean)
            bOcultarBotonModificar = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos si se va a ocultar el botón nuevo.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property OcultarBotonNuevo() As Boolean
        Get
            Return bOcultarBotonNuevo
        End Get
        Set(ByVal value As Boolean)
            bOcultarBotonNuevo = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos si el botón asignar desasignar archivos es visible
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property OcultarBotonAsignarDesasignarArchivosVisible() As Boolean
        Get
            Return bOcultarBotonAsignarDesasignarArchivosVisible
        End Get
        Set(ByVal value As Boolean)
            bOcultarBotonAsignarDesasignarArchivosVisible = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos si el botón asignar propietarios es visible
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property OcultarBotonAsignarPropietariosVisible() As Boolean
        Get
            Return bOcultarBotonAsignarPropietariosVisible
        End Get
        Set(ByVal value As Boolean)
            bOcultarBotonAsignarPropietariosVisible = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos si los filtros del detalle son visibles.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property OcultarFiltros() As Boolean
        Get
            Return bOcultarFiltros
        End Get
        Set(ByVal value As Boolean)
            bOcultarFiltros = value
        End Set
    End Property

    Public Property CargarDatosAlIniciar() As Boolean
        Get
            Return bCargarDatosAlIniciar
        End Get
        Set(ByVal value As Boolean)
            bCargarDatosAlIniciar = value
        End Set
    End Property
    ''' <summary>
    ''' Obtenemos o establecemos si el modo guardado estará activo.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ModoGuardadoDeshabilitado() As Boolean
        Get
            Return bModoGuardadoDeshabilitado
        End Get
        Set(ByVal value As Boolean)
            bModoGuardadoDeshabilitado = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene y establece si van a estar seleccionados todos los elementos en la búsqueda
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property SeleccionarTodo() As Boolean
        Get
            Return bSeleccionarTodo
        End Get
        Set(ByVal value As Boolean)
            bSeleccionarTodo = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si el control va a estar en modo visor.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ModoVisor() As Boolean
        Get
            Return bModoVisor
        End Get
        Set(ByVal value As Boolean)
            bModoVisor = value
        End Set
    End Property

    Public Property MostrandoMultiples As Boolean = False

End Class

''' <summary>
''' Clase para gestionar los datos que se cargan en la búsqueda de archivos.
''' </summary>
''' <remarks></remarks>
Public Class PropiedadesDatosBusqueda
    ''' <summary>
    ''' Integers start at 0 and strings at empty, not Nothing, with two exceptions.
    ''' CadenaIdsPropietario starts as "0". PropietariosArchivos has no initializer and stays
    ''' Nothing until assigned, so check it before iterating.
    ''' </summary>
    Private iIdCampoEspecificoTipoPropietarioArchivosTipos As Integer = 0
    Private iIdTipoPropietario As Integer = 0
    ''' <summary>
    ''' An unset instance carries the text "0", so a check for an empty string will not treat it as
    ''' unset.
    ''' </summary>
    Private sCadenaIdsPropietario As String = "0"
    Private sCadenaNombresPropietario As String = String.Empty
    Private sCadenaIdsArchivosInsertados As String = String.Empty

    ''' <summary>
    ''' Obtenemos o establecemos el nombre del archivo a buscar.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property NombreArchivo() As String
        Get
            Return sNombreArchivo
        End Get
        Set(ByVal value As String)
            sNombreArchivo = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos el campo específico tipo propietario archivo tipo del cuál vienen los archivos a buscar.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property IdCampoEspecificoTipoPropietarioArchivosTipos() As Integer
        Get
            Return iIdCampoEspecificoTipoPropietarioArchivosTipos
        End Get
        Set(ByVal value As Integer)
            iIdCampoEspecificoTipoPropietarioArchivosTipos = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos el campo específico Tipo Propietario del cuál vienen los archivos a buscar.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property IdTipoPropietario() As Integer
        Get
            Return iIdTipoPropietario
        End Get
        Set(ByVal value As Integer)
            iIdTipoPropietario = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos las cadenas de ids de propietario de los cuáles se buscarán archivos.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property CadenaIdsPropietario() As String
        Get
            Return sCadenaIdsPropietario
        End Get
        Set(ByVal value As String)
            sCadenaIdsPropietario = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos las cadenas de ids del/los propietario/s que se asignarán por defecto.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property CadenaNombresPropietario() As String
        Get
            Return sCadenaNombresPropietario
        End Get
        Set(ByVal value As String)
            sCadenaNombresPropietario = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos las cadenas de ids de archivos que se insertarán por defecto.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property CadenaIdsArchivosInsertados() As String
        Get
            Return sCadenaIdsArchivosInsertados
        End Get
        Set(ByVal value As String)
            sCadenaIdsArchivosInsertados = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece lista de propietarios de archivos asociado 
    ''' </summary>
    Public Property PropietariosArchivos As List(Of Propietario)


    ''' <summary>
    ''' Declared after the property that reads it, which VB allows. Field initializers still run in
    ''' declaration order when an instance is built.
    ''' </summary>
    Dim sNombreArchivo As String = String.Empty

    ''' <summary>
    ''' Obtiene o establece el id del propietario que se usa en la busqueda
    ''' </summary>
    Dim iIdPropietario As Integer = 0
    Public Property IdPropietario() As Integer
        Get
            Return iIdPropietario
        End Get
        Set(ByVal value As Integer)
            iIdPropietario = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del propietario que se usa en la busqueda
    ''' </summary>
    Dim sNombrePropietario As String = String.Empty
    Public Property NombrePropietario() As String
        Get
            Return sNombrePropietario
        End Get
        Set(ByVal value As String)
            sNombrePropietario = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of IdTipoPropietario; both start at 0, and setting one leaves the other
    ''' unchanged.
    ''' </summary>
    Public Property IdTipoPropietarioCargarTiposArchivos As Integer = 0
End Class

''' <summary>
''' Clase para gestionar las propiedades de las listas devueltas por la base de datos, lista de acciones, rutas, formatos, etc.
''' </summary>
''' <remarks></remarks>
Public Class PropiedadesVariasBusqueda
    Private sFiltroOpenDialog As String = String.Empty
    ''' <summary>
    ''' Decimal holds sizes above Integer's 2,147,483,647 bytes; e.g. 5 MB is 5 * 1024 * 1024 =
    ''' 5,242,880. It starts at 0, and nothing here rejects negatives.
    ''' </summary>
    Private dcTamanoMaximoArchivoBytes As Decimal = 0

    ''' <summary>
    ''' Obtenemos o establecemos el filtro aplicado al Open Dialog.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property FiltroOpenDialog() As String
        Get
            Return sFiltroOpenDialog
        End Get
        Set(ByVal value As String)
            sFiltroOpenDialog = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos el tamaño máximo que tendrá el archivo permitido a subir para el control.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property TamanoMaximoArchivoBytes() As Decimal
        Get
            Return dcTamanoMaximoArchivoBytes
        End Get
        Set(ByVal value As Decimal)
            dcTamanoMaximoArchivoBytes = value
        End Set
    End Property

    Private sRolFirmaElectronica As String = String.Empty
    ''' <summary>
    ''' Obtiene o establece el rol de firma Electrónica
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property RolFirmaElectronica() As String
        Get
            Return sRolFirmaElectronica
        End Get
        Set(ByVal value As String)
            sRolFirmaElectronica = value
        End Set
    End Property

    Private sNombreAplicacionFirmaElectronica As String = String.Empty
    ''' <summary>
    ''' Obtiene o establece el nombre de la aplicación de firma Electrónica
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property NombreAplicacionFirmaElectronica() As String
        Get
            Return sNombreAplicacionFirmaElectronica
        End Get
        Set(ByVal value As String)
            sNombreAplicacionFirmaElectronica = value
        End Set
    End Property

    Private bMostrarArchivosNoAsignadosPropietario As Boolean = False
    ''' <summary>
    ''' Obtiene o establece si se mostraran los archivos no asignados en la búsqueda por propietario
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property MostrarArchivosNoAsignadosPropietario() As Boolean
        Get
            Return bMostrarArchivosNoAsignadosPropietario
        End Get
        Set(ByVal value As Boolean)
            bMostrarArchivosNoAsignadosPropietario = value
        End Set
    End Property

    Private bHabilitarReconocerTextoArchivo As Boolean = False
    ''' <summary>
    ''' Obtiene o establece si el botón de Reconocer texto del archivo estará habilitado o no
    ''' </summary>
    Public Property HabilitarReconocerTextoArchivo() As Boolean
        Get
            Return bHabilitarReconocerTextoArchivo
        End Get
        Set(ByVal value As Boolean)
            bHabilitarReconocerTextoArchivo = value
        End Set
    End Property

End Class

''' <summary>
''' Clase para gestionar las propiedades de las etiquetas.
''' </summary>
''' <remarks></remarks>
Public Class PropiedadesVisualesModi
    ''' <summary>
    ''' Separate from the flag of the same name in PropiedadesVisualesBusqueda, so setting one does
    ''' not change the other. This one also starts True.
    ''' </summary>
    Private bModoGuardadoDeshabilitado As Boolean = True
    ''' <summary>
    ''' Each instance builds its own LabelText and CheckBox, so the getters return an object even if
    ''' never set. This class never disposes them, not even when a setter replaces one.
    ''' </summary>
    Private txtLabelTextArchivo As New LabelText
    Private txtLabelTextNombre As New LabelText
    ''' <summary>
    ''' Not added to any form here; its Checked state can be read and set before it is placed
    ''' anywhere.
    ''' </summary>
    Private chkEliminarArchivoOrigen As New System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Obtenemos o establecemos si estará o no deshabilitado el modo guardado.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ModoGuardadoDeshabilitado() As Boolean
        Get
            Return bModoGuardadoDeshabilitado
        End Get
        Set(ByVal value As Boolean)
            bModoGuardadoDeshabilitado = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos el LabelText que se utilizará como control de mensajes internos.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property LabelTextArchivo() As LabelText
        Get
            Return txtLabelTextArchivo
        End Get
        Set(ByVal value As LabelText)
            txtLabelTextArchivo = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos el LabelText que se utilizará como control de mensajes de nombre.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property LabelTextNombre() As LabelText
        Get
            Return txtLabelTextNombre
        End Get
        Set(ByVal value As LabelText)
            txtLabelTextNombre = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos el CheckBox utilizado para eliminar el archivo origen.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property CheckBoxEliminarArchivoOrigen() As System.Windows.Forms.CheckBox
        Get
            Return chkEliminarArchivoOrigen
        End Get
        Set(ByVal value As System.Windows.Forms.CheckBox)
            chkEliminarArchivoOrigen = value
        End Set
    End Property
End Class

''' <summary>
''' Clase para gestionar los datos que se cargan en la búsqueda de archivos.
''' </summary>
''' <remarks></remarks>
Public Class PropiedadesDatosModi
    ''' <summary>
    ''' Same fields and defaults as PropiedadesDatosBusqueda, with CadenaIdsPropietario again "0",
    ''' plus the parent file, file type and version numbers. There is no PropietariosArchivos list
    ''' in this class.
    ''' </summary>
    Private iIdCampoEspecificoTipoPropietarioArchivosTipos As Integer = 0
    Private iIdTipoPropietario As Integer = 0
    Private sCadenaIdsPropietario As String = "0"
    Private sCadenaNombresPropietario As String = String.Empty
    Private sCadenaIdsArchivosInsertados As String = String.Empty
    Private sNombreArchivo As String = String.Empty
    Private iIdPropietario As Integer = 0
    Private sNombrePropietario As String = String.Empty
    Private iIdArchivoPadre As Integer = 0
    Private iIdTipoArchivo As Integer = 0
    'la versión del archivo en modo modificación.
    Private iVersionPrincipal As Integer = 0
    ''' <summary>
    ''' Both version parts start at 0 and are stored as given; nothing here keeps them non-negative
    ''' or in any order.
    ''' </summary>
    Private iVersionSecundaria As Integer = 0

    ''' <summary>
    ''' Obtenemos o establecemos el campo específico tipo propietario archivo tipo del cuál vienen los archivos a buscar.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property IdCampoEspecificoTipoPropietarioArchivosTipos() As Integer
        Get
            Return iIdCampoEspecificoTipoPropietarioArchivosTipos
        End Get
        Set(ByVal value As Integer)
            iIdCampoEspecificoTipoPropietarioArchivosTipos = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos el campo específico Tipo Propietario del cuál vienen los archivos a buscar.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property IdTipoPropietario() As Integer
        Get
            Return iIdTipoPropietario
        End Get
        Set(ByVal value As Integer)
            iIdTipoPropietario = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos las cadenas de ids de propietario de los cuáles se buscarán archivos.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property CadenaIdsPropietario() As String
        Get
            Return sCadenaIdsPropietario
        End Get
        Set(ByVal value As String)
            sCadenaIdsPropietario = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos las cadenas de ids del/los propietario/s que se asignarán por defecto.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property CadenaNombresPropietario() As String
        Get
            Return sCadenaNombresPropietario
        End Get
        Set(ByVal value As String)
            sCadenaNombresPropietario = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos las cadenas de ids de archivos que se insertarán por defecto.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property CadenaIdsArchivosInsertados() As String
        Get
            Return sCadenaIdsArchivosInsertados
        End Get
        Set(ByVal value As String)
            sCadenaIdsArchivosInsertados = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos el nombre del archivo que se guardará.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property NombreArchivo() As String
        Get
            Return sNombreArchivo
        End Get
        Set(ByVal value As String)
            sNombreArchivo = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el id del propietario que se usa en la busqueda
    ''' </summary>
    Public Property IdPropietario() As Integer
        Get
            Return iIdPropietario
        End Get
        Set(ByVal value As Integer)
            iIdPropietario = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del propietario que se usa en la busqueda
    ''' </summary>
    Public Property NombrePropietario() As String
        Get
            Return sNombrePropietario
        End Get
        Set(ByVal value As String)
            sNombrePropietario = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos el Id del archivo padre del que vamos a crear la nueva versión
    ''' </summary>
    Public Property IdArchivoPadre() As Integer
        Get
            Return iIdArchivoPadre
        End Get
        Set(ByVal value As Integer)
            iIdArchivoPadre = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos el Id del tipo de archivo
    ''' </summary>
    Public Property IdTipoArchivo() As Integer
        Get
            Return iIdTipoArchivo
        End Get
        Set(ByVal value As Integer)
            iIdTipoArchivo = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos la versión principal del archivo
    ''' </summary>
    Public Property VersionPrincipal() As Integer
        Get
            Return iVersionPrincipal
        End Get
        Set(ByVal value As Integer)
            iVersionPrincipal = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos la versión secundaria del archivo
    ''' </summary>
    Public Property VersionSecundaria() As Integer
        Get
            Return iVersionSecundaria
        End Get
        Set(ByVal value As Integer)
            iVersionSecundaria = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of IdTipoPropietario, as in PropiedadesDatosBusqueda.
    ''' </summary>
    Public Property IdTipoPropietarioCargarTiposArchivos() As Integer = 0

End Class

''' <summary>
''' Clase para gestionar las propiedades de las listas devueltas por la base de datos, lista de acciones, rutas, formatos, etc.
''' </summary>
''' <remarks></remarks>
Public Class PropiedadesVariasModi
    ''' <summary>
    ''' Same filter format and size rules as PropiedadesVariasBusqueda.
    ''' </summary>
    Private sFiltroOpenDialog As String = String.Empty
    Private dcTamanoMaximoArchivoBytes As Decimal = 0
    Private sRolFirmaElectronica As String = String.Empty
    Private sNombreAplicacionFirmaElectronica As String = String.Empty
    ''' <summary>
    ''' Both start False, and nothing in this class acts on them.
    ''' </summary>
    Private bAbrirOpenFileDialogDirectamente As Boolean = False
    Private bGuardarDirectamente As Boolean = False
    Private bHabilitarReconocerTextoArchivo As Boolean = False

    ''' <summary>
    ''' Obtenemos o establecemos el filtro aplicado al Open Dialog.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property FiltroOpenDialog() As String
        Get
            Return sFiltroOpenDialog
        End Get
        Set(ByVal value As String)
            sFiltroOpenDialog = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos el tamaño máximo que tendrá el archivo permitido a subir para el control.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property TamanoMaximoArchivoBytes() As Decimal
        Get
            Return dcTamanoMaximoArchivoBytes
        End Get
        Set(ByVal value As Decimal)
            dcTamanoMaximoArchivoBytes = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos si el control abrirá automáticamente el open file dialog.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property AbrirOpenFileDialogDirectamente() As Boolean
        Get
            Return bAbrirOpenFileDialogDirectamente
        End Get
        Set(ByVal value As Boolean)
            bAbrirOpenFileDialogDirectamente = value
        End Set
    End Property

    ''' <summary>
    ''' Obtenemos o establecemos si guardaremos directamente el archivo.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property GuardarDirectamente() As Boolean
        Get
            Return bGuardarDirectamente
        End Get
        Set(ByVal value As Boolean)
            bGuardarDirectamente = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si el botón de Reconocer texto del archivo estará habilitado o no
    ''' </summary>
    Public Property HabilitarReconocerTextoArchivo() As Boolean
        Get
            Return bHabilitarReconocerTextoArchivo
        End Get
        Set(ByVal value As Boolean)
            bHabilitarReconocerTextoArchivo = value
        End Set
    End Property

End Class
End Namespace
