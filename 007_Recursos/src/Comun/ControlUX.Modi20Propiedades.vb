Option Strict Off
Imports System.ComponentModel
Imports Recursos.ModuloArchivos
Imports Recursos.Observaciones

Namespace Comun
Partial Public Class ControlUX
    ''' <summary>
    ''' Formularios de modificación de datos.
    ''' </summary>
    Partial Public Class GalvaraFormModi20
        Inherits GalvaraFormModi


#Region "Eventos declarados"

        ''' <summary>
        ''' Both events are public, so any holder of the form can subscribe. This class decides when
        ''' they are raised.
        ''' </summary>
        Public Event LoadTerminado As LoadTerminadoEventHandler
        Public Event ValoresBloqueoNecesitados As ValoresBloqueoNecesitadosEventHandler


#End Region

        ''' <summary>
        ''' Private WithEvents means only this class can handle the panel's events with Handles
        ''' clauses. Assigning a new instance to the field moves those handlers to it, and assigning
        ''' Nothing detaches them.
        ''' </summary>
        Private WithEvents myPanelArchivosAsignados As PanelArchivosAsignados
        Private WithEvents myPanelInformes As PanelInformes

        ''' <summary>
        ''' Private, so derived forms cannot attach Handles clauses to this timer's events.
        ''' </summary>
        Private WithEvents myTimer As Timer
        Private WithEvents myGridContador As DataGridView

#Region "Propiedades públicas."

        ''' <summary>
        ''' DefaultValue only tells the designer which value to leave out of the generated code and
        ''' to restore on Reset; it does not initialise the field. The field's initial value must
        ''' match False, or forms left at the "default" will silently get a different value at run
        ''' time.
        ''' </summary>
        <Category("Varios (bloqueo de documentos)")> _
        <Browsable(True)> _
        <DefaultValue(False)> _
        <Description("Obtiene o establece si se usa el bloqueo de documentos por usuario.")> _
        Public Property UsoBloqueoDocumento() As Boolean
            Get
                Return _UsoBloqueoDocumento
            End Get
            Set(ByVal value As Boolean)
                _UsoBloqueoDocumento = value
            End Set
        End Property

        ''' <summary>
        ''' This property belongs to the "Varios (bloqueo de documentos)" category, which is
        ''' separate from "Varios (bloqueo)" below. The document lock settings and the record lock
        ''' settings are grouped apart in the designer.
        ''' </summary>
        <Category("Varios (bloqueo de documentos)")> _
        <Browsable(True)> _
        <DefaultValue(0)> _
        <Description("Obtiene o establece el Id del tipo de documento para el bloqueo de documentos.")> _
        Public Property IdTipoDocumento() As Integer
            Get
                Return _IdTipoDocumento
            End Get
            Set(ByVal value As Integer)
                ' Stored without validation. The value 0 matches the DefaultValue, so the designer
                ' writes it out only when it is non-zero.
                _IdTipoDocumento = value
            End Set
        End Property

        <Category("Varios (bloqueo)")> _
        <Browsable(True)> _
        <DefaultValue(False)> _
        <Description("Obtiene o establece si se comprobará el bloqueo de registros.")> _
        Public Property ComprobarBloqueoRegistros() As Boolean
            Get
                Return bComprobarBloqueoRegistros
            End Get
            Set(ByVal value As Boolean)
                bComprobarBloqueoRegistros = value
            End Set
        End Property

        ''' <summary>
        ''' Control de fecha que se utilizará para comprobar el bloqueo.
        ''' </summary>
        <Category("Varios (bloqueo)")> _
        <Browsable(True)> _
        <Description("Obtiene o establece control de fecha que se utilizará para comprobar el bloqueo.")> _
        Public Property LabelDateFechaBloqueo() As LabelDate
            Get
                Return myLabelDateFechaBloqueo
            End Get
            Set(ByVal value As LabelDate)
                ' Holds a reference to a control owned by the form's control tree. The setter does
                ' not add or remove that control.
                myLabelDateFechaBloqueo = value
            End Set
        End Property

        ''' <summary>
        ''' Control de IdSociedad que se utilizará para comprobar el bloqueo.
        ''' </summary>
        <Category("Varios (bloqueo)")> _
        <Browsable(True)> _
        <Description("Obtiene o establece el control de IdSociedad que se utilizará para comprobar el bloqueo. No cubrir si no se quiere enviar.")> _
        Public Property LabelComboIdSociedadBloqueo() As LabelCombo
            Get
                Return myLabelComboIdSociedadBloqueo
            End Get
            Set(ByVal value As LabelCombo)
                myLabelComboIdSociedadBloqueo = value
            End Set
        End Property

        ''' <summary>
        ''' Valor de IdSociedad que se utilizará para comprobar el bloqueo.
        ''' </summary>
        <Category("Varios (bloqueo)")> _
        <Browsable(True)> _
        <DefaultValue(0)> _
        <Description("Obtiene o establece el valor de IdSociedad que se utilizará para comprobar el bloqueo. No cubrir si se dispone de control o no se quiere enviar.")> _
        Public Property IdSociedadBloqueo() As Integer
            Get
                Return iIdSociedadBloqueo
            End Get
            Set(ByVal value As Integer)
                ' Stored without validation. The value 0, which is also the designer default, is
                ' indistinguishable from "not set".
                iIdSociedadBloqueo = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece el tipo de acceso a datos que se utilizará en el formulario.
        ''' Heredar: Se utilizará la configuración general de la aplicación (se almacena en la variable GLOBAL_TipoAccesoDatosFormulario).
        ''' Directo: El acceso es directo, se automatizará mediante el uso de procedimientos almacenados.
        ''' Personalizado: El acceso es personalizado, el usuario debe programar el acceso a los datos.
        ''' </summary>
        <Category("Varios (acceso a datos)")> _
        <Browsable(True)> _
        <Description("Obtiene o establece el tipo de acceso a datos que se utilizará en el formulario. Heredar: Se utilizará la configuración general de la aplicación (se almacena en la variable GLOBAL_TipoAccesoDatosFormulario). Directo: El acceso es directo, se automatizará mediante el uso de procedimientos almacenados. Personalizado: El acceso es personalizado, el usuario debe programar el acceso a los datos.")> _
        Public Property TipoAccesoDatos() As TipoAccesoDatosFormulario
            Get
                Return iTipoAccesoDatosInterno
            End Get
            Set(ByVal value As TipoAccesoDatosFormulario)
                iTipoAccesoDatosInterno = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece el DataTable principal que usa el formulario.
        ''' </summary>
        <Browsable(False)> _
        <Description("Obtiene o establece el DataTable principal que usa el formulario.")> _
        Public Property DataTable() As DataTable
            Get
                Return myDataTable
            End Get
            Set(ByVal value As DataTable)
                myDataTable = value
            End Set
        End Property
        ''' <summary>
        ''' Obtiene o establece un DataTable en el que se pueden exponer datos adicionales del formulario.
        ''' </summary>
        <Browsable(False)> _
        <Description("Obtiene o establece un DataTable en el que se pueden exponer datos adicionales del formulario.")> _
        Public Property DataTableAuxiliar() As DataTable
            Get
                Return myDataTableAuxiliarInterno
            End Get
            Set(ByVal value As DataTable)
                myDataTableAuxiliarInterno = value
            End Set
        End Property
        Private myDataTableAuxiliarInterno As DataTable


        ''' <summary>
        ''' Obtiene o establece si se cubrirán los controles automáticamente al cargarse el formulario.
        ''' Esta funcionalidad solo se activará cuando el tipo de acceso a datos es directo, el formulario se abre para modificar un registro
        ''' y los controles tienen activada la propiedad del mismo nombre.
        ''' </summary>
        <Category("Varios (acceso a datos)")> _
        <Browsable(True)> _
        <DefaultValue(True)> _
        <Description("Obtiene o establece si se cubrirán los controles automáticamente al cargarse el formulario. Esta funcionalidad solo se activará cuando el tipo de acceso a datos es directo, el formulario se abre para modificar un registro y los controles tienen activada la propiedad del mismo nombre.")> _
        Public Property AutoCubrir() As Boolean
            Get
                Return bAutoCubrir
            End Get
            Set(ByVal value As Boolean)
                bAutoCubrir = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece si se guardarán los datos de los controles automáticamente.
        ''' Esta funcionalidad solo se activará cuando el tipo de acceso a datos es directo y
        ''' los controles tienen activada la propiedad del mismo nombre.
        ''' </summary>
        <Category("Varios (acceso a datos)")> _
        <Browsable(True)> _
        <DefaultValue(True)> _
        <Description("Obtiene o establece si se guardarán los datos de los controles automáticamente. Esta funcionalidad solo se activará cuando el tipo de acceso a datos es directo y los controles tienen activada la propiedad del mismo nombre.")> _
        Public Property AutoGuardar() As Boolean
            Get
                Return bAutoGuardar
            End Get
            Set(ByVal value As Boolean)
                bAutoGuardar = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece si se cerrará el formulario al guardar los datos o por el contrario
        ''' se borrarán los datos contenidos en los controles
        ''' y se permitirá guardar otro registro al abrirse el formulario en modo de inserción.
        ''' </summary>
        <Category("Varios (otros)")> _
        <Browsable(True)> _
        <DefaultValue(True)> _
        <Description("Obtiene o establece si se cerrará el formulario al guardar los datos o por el contrario se borrarán los datos contenidos en los controles y se permitirá guardar otro registro al abrirse el formulario en modo de inserción.")> _
        Public Property CerrarFormularioAlGuardar() As Boolean
            Get
                Return bCerrarFormularioAlGuardar
            End Get
            Set(ByVal value As Boolean)
                bCerrarFormularioAlGuardar = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece si se realizará una pregunta de confirmación al guardar los datos.
        ''' </summary>
        <Category("Varios (otros)")> _
        <Browsable(True)> _
        <DefaultValue(True)> _
        <Description("Obtiene o establece si se realizará una pregunta de confirmación al guardar los datos.")> _
        Public Property PreguntarAlGuardar() As Boolean
            Get
                Return bPreguntarAlGuardar
            End Get
            Set(ByVal value As Boolean)
                bPreguntarAlGuardar = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece si al cerrar el formulario se borrarán los datos contenidos en los controles.
        ''' </summary>
        <Category("Varios (otros)")> _
        <Browsable(True)> _
        <DefaultValue(True)> _
        <Description("Obtiene o establece si al cerrar el formulario se borrarán los datos contenidos en los controles.")> _
        Public Property BorrarDatosDespuesDeGuardar() As Boolean
            Get
                Return bBorrarDatosDespuesDeGuardar
            End Get
            Set(ByVal value As Boolean)
                bBorrarDatosDespuesDeGuardar = value
            End Set
        End Property


        ''' <summary>
        ''' Obtiene o establece el botón que guarda los datos del formulario.
        ''' </summary>
        <Category("Varios (controles)")> _
        <Browsable(True)> _
        <Description("Obtiene o establece el botón que guarda los datos del formulario.")> _
        Public Property BotonGuardar() As Button
            Get
                Return myButtonGuardar
            End Get
            Set(ByVal value As Button)
                myButtonGuardar = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene el tipo de apertura del formulario de modificación.
        ''' </summary>
        <Browsable(False)> _
        <Description("Obtiene el tipo de apertura del formulario de modificación.")> _
        Public ReadOnly Property TipoApertura() As TipoAperturaFormularioModificacion
            Get
                ' Read-only from outside. The opening mode can only change through the field
                ' inside this class.
                Return iTipoAperturaFormularioModificacion
            End Get
        End Property


        ''' <summary>
        ''' Obtiene o establece si se indica al usuario que el formulario ha finalizado de cargarse.
        ''' </summary>
        <Browsable(False)> _
        Public Property FormularioCargado() As Boolean
            Get
                ' Hidden from the property grid, so it is only set from code at run time.
                Return bFormularioCargado
            End Get
            Set(ByVal value As Boolean)
                bFormularioCargado = value
            End Set
        End Property

        <Browsable(False)> _
        Public ReadOnly Property UltimaFechaModificacion() As System.Nullable(Of Date)
            Get
                ' Nullable, so callers must check HasValue before reading Value. It stays Nothing
                ' until the class gives the field a date.
                Return dUltimaFechaModificacion
            End Get
        End Property

        ''' <summary>
        ''' Obtiene o establece si se indicará al usuario que se han cambiado los datos
        ''' del registro.
        ''' </summary>
        <Category("Varios (seguimiento de cambios)")> _
        <Browsable(True)> _
        <DefaultValue(True)> _
        <Description("Obtiene o establece si se indicará al usuario que se han cambiado los datos del registro.")> _
        Public Property ActivarSeguimientoDeCambios() As Boolean
            Get
                Return bActivarSeguimientoDeCambios
            End Get
            Set(ByVal value As Boolean)
                bActivarSeguimientoDeCambios = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece si se indicará al usuario que se han cambiado los datos
        ''' del registro de los grids.
        ''' </summary>
        <Category("Varios (seguimiento de cambios)")> _
        <Browsable(True)> _
        <DefaultValue(True)> _
        <Description("Obtiene o establece si se indicará al usuario que se han cambiado los datos del registro de los grids.")> _
        Public Property SeguimientoCambiosGrids() As Boolean
            Get
                Return bSeguimientoCambiosGrids
            End Get
            Set(ByVal value As Boolean)
                bSeguimientoCambiosGrids = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece la forma de calcular el seguimiento de cambios en los grids.
        ''' </summary>
        <Category("Varios (seguimiento de cambios)")> _
        <Browsable(True)> _
        <DefaultValue(True)> _
        <Description("Obtiene o establece la forma de calcular el seguimiento de cambios en los grids.")> _
        Public Property SeguimientoCambiosGridsMetodoAlternativo() As Boolean
            Get
                Return bSeguimientoCambiosGridsMetodoAlternativo
            End Get
            Set(ByVal value As Boolean)
                bSeguimientoCambiosGridsMetodoAlternativo = value
            End Set
        End Property

        ''' <summary>
        ''' Hidden from the property grid, so the mode can only be set from code.
        ''' </summary>
        <Browsable(False)> _
        Public Property ModoDuplicar() As Boolean
            Get
                Return bModoDuplicar
            End Get
            Set(ByVal value As Boolean)
                bModoDuplicar = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece la pregunta que se le hará al usuario cuando haga clic en el botón Guardar.
        ''' </summary>
        <Category("Varios (otros)")> _
        <Browsable(True)> _
        <DefaultValue("¿Confirma que desea guardar los datos?")> _
        <Description("Obtiene o establece la pregunta que se le hará al usuario cuando haga clic en el botón Guardar.")> _
        Public Property PreguntaGuardar() As String
            Get
                Return sPreguntaGuardar
            End Get
            Set(ByVal value As String)
                sPreguntaGuardar = value
            End Set
        End Property

        ''' <summary>
        ''' Oculta la barra de opciones y los botones de guardar y de salir.
        ''' </summary>
        <Category("Varios (otros)")> _
        <Browsable(True)> _
        <DefaultValue(False)> _
        <Description("Oculta la barra de opciones y los botones de guardar y de salir.")> _
        Public Property OcultarOpcionesGuardado() As Boolean
            Get
                Return bOcultarOpcionesGuardado
            End Get
            Set(ByVal value As Boolean)
                bOcultarOpcionesGuardado = value
            End Set
        End Property

        ''' <summary>
        ''' Oculta la sección de opciones. Solo se tiene en cuenta si UsarNuevaBarra = True.
        ''' </summary>
        <Category("Varios (otros)")> _
        <Browsable(True)> _
        <DefaultValue(False)> _
        <Description("Oculta la sección de opciones. Solo se tiene en cuenta si UsarNuevaBarra = True.")> _
        Public Property OcultarOpciones() As Boolean
            Get
                Return bOcultarOpciones
            End Get
            Set(ByVal value As Boolean)
                bOcultarOpciones = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece si se mostrará la nueva barra con los botones de guardar y salir.
        ''' </summary>
        <Category("Varios (otros)")> _
        <Browsable(True)> _
        <DefaultValue(False)> _
        <Description("Obtiene o establece si se mostrará la nueva barra con los botones de guardar y salir.")> _
        Public Property UsarNuevaBarra() As Boolean
            Get
                Return bUsarNuevaBarra
            End Get
            Set(ByVal value As Boolean)
                bUsarNuevaBarra = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece si se muestra u oculta la opción de importar datos.
        ''' </summary>
        <Category("Varios (otros)")> _
        <Browsable(True)> _
        <DefaultValue(False)> _
        <Description("Obtiene o establece si se muestra u oculta la opción de importar datos.")> _
        Public Property MostrarImportarDatos() As Boolean
            Get
                Return bMostrarImportarDatos
            End Get
            Set(ByVal value As Boolean)
                bMostrarImportarDatos = value
            End Set
        End Property

        <Browsable(False)> _
        Public ReadOnly Property ResultadoValidacion() As Boolean
            Get
                Return bResultadoValidacion
            End Get
        End Property

        <Browsable(False)> _
        Public Property ResultadoValidacionFila() As Boolean
            Get
                ' Callers outside the class can set this, so its value at any moment may come from
                ' code other than this form.
                Return bResultadoValidacionFila
            End Get
            Set(ByVal value As Boolean)
                bResultadoValidacionFila = value
            End Set
        End Property


        ''' <summary>
        ''' Obtiene o establece si el módulo de archivos se mostrará permanentemente visible
        ''' o si estará dentro de la sección de opciones.
        ''' </summary>
        <Category("Varios (otros)")> _
        <Browsable(True)> _
        <DefaultValue(True)> _
        <Description("Obtiene o establece si el módulo de archivos se mostrará permanentemente visible o si estará dentro de la sección de opciones.")> _
        Public Property ArchivosSiempreVisible() As Boolean
            Get
                Return bArchivosSiempreVisible
            End Get
            Set(ByVal value As Boolean)
                bArchivosSiempreVisible = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece si el módulo de informes se mostrará permanentemente visible
        ''' o si estará dentro de la sección de opciones.
        ''' </summary>
        <Category("Varios (otros)")> _
        <Browsable(True)> _
        <DefaultValue(True)> _
        <Description("Obtiene o establece si el módulo de informes se mostrará permanentemente visible o si estará dentro de la sección de opciones.")> _
        Public Property InformesSiempreVisible() As Boolean
            Get
                Return bInformesSiempreVisible
            End Get
            Set(ByVal value As Boolean)
                bInformesSiempreVisible = value
            End Set
        End Property


        ''' <summary>
        ''' Obtiene o establece si el formulario de ver archivos se anclará a la derecha o debajo del
        ''' formulario actual.
        ''' </summary>
        <Category("Varios (otros)")> _
        <Browsable(True)> _
        <Description("Obtiene o establece si el formulario de ver archivos se anclará a la derecha o debajo del formulario actual.")> _
        Public Property AnclarArchivosForm() As AnclarArchivosForm
            Get
                ' This property has no DefaultValue, so the designer cannot treat any enum member
                ' as the default to omit or to restore on Reset.
                Return iAnclarArchivosForm
            End Get
            Set(ByVal value As AnclarArchivosForm)
                iAnclarArchivosForm = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene o establece el tamaño en pixels del ancho o el alto del formulario
        ''' de ver archivos según si se ancla a la derecha o debajo del formulario actual.
        ''' </summary>
        <Category("Varios (otros)")> _
        <Browsable(True)> _
        <DefaultValue(500)> _
        <Description("Obtiene o establece el tamaño en pixels del ancho o el alto del formulario de ver archivos según si se ancla a la derecha o debajo del formulario actual.")> _
        Public Property TamañoArchivosForm() As Integer
            Get
                ' No range check is made here, so zero or negative sizes are stored unchanged. For
                ' example, 500 gives a 500-pixel-wide files form when anchored to the right, or a
                ' 500-pixel-tall one when anchored below.
                Return iTamañoArchivosForm
            End Get
            Set(ByVal value As Integer)
                iTamañoArchivosForm = value
            End Set
        End Property

        ''' <summary>
        ''' This property has no Browsable or Category attribute, so it still appears in the
        ''' designer's property grid under the general category.
        ''' </summary>
        Public Property InformacionArchivos() As Recursos.ModuloArchivos.InformacionArchivos
            Get
                Return myInformacionArchivos
            End Get
            Set(ByVal value As Recursos.ModuloArchivos.InformacionArchivos)
                myInformacionArchivos = value
            End Set
        End Property

        Public ReadOnly Property PanelArchivosAsignados() As PanelArchivosAsignados
            Get
                ' Returns the panel held in the WithEvents field. It is Nothing until this class
                ' assigns one.
                Return myPanelArchivosAsignados
            End Get
        End Property

        Public Property InformacionObservaciones() As Recursos.Observaciones.InformacionObservaciones
            Get
                Return myInformacionObservaciones
            End Get
            Set(ByVal value As Recursos.Observaciones.InformacionObservaciones)
                myInformacionObservaciones = value
            End Set
        End Property

        Public ReadOnly Property ObservacionesForm() As ObservacionesForm
            Get
                ' Returns whatever the field holds, which may be Nothing. Callers must check
                ' before use.
                Return myObservacionesForm
            End Get
        End Property

        ''' <summary>
        ''' Obtiene o establece los controles que actuaran como descripción.
        ''' </summary>
        <Category("Varios (otros)")> _
        <Browsable(True)> _
        <DefaultValue(True)> _
        <Description("Establece los controles que actuaran como descripción.")> _
        Public Property ControlesDescripcion() As Generic.List(Of LabelBase)
            Get
                ' Returns the list object itself rather than a copy, so items added or removed by
                ' a caller change the form's own list. The setter stores whatever reference it
                ' receives, including Nothing.
                Return myListControles
            End Get
            Set(ByVal value As Generic.List(Of LabelBase))
                myListControles = value
            End Set
        End Property

#End Region

    End Class
End Class
End Namespace
