Imports Recursos.Comun.Impresiones
Imports Recursos.Comun.Notificaciones
Imports Recursos.Comun.Avisos
Imports System.Drawing.Printing
Imports Recursos.Punteos
Imports Recursos.PunteosAvanzados
Imports Recursos.Comun.Criterios
Imports Recursos.ModuloArchivos

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Namespace Comun
Partial Public Class ControlUX

    Partial Public Class GalvaraFormBusqueda
        Inherits ControlUX.GalvaraForm
        Implements ControlUX.IFormularioActualizable, ControlUX.IRegistroSeleccionable

        ''' <summary>
        ''' Establece o devuelve el menu contextual para mostrar el menu de la barra
        ''' </summary>
        <Browsable(False)> _
        <Description("Obtiene o establece el menú contextual que se usará para mostrar las opciones del área de barras del formulario.")> _
        Public Property MenuContextualBarra() As ContextMenuStrip
            Get
                ' The setter only stores the reference; nothing in this property attaches the menu
                ' to a bar. It is hidden from the designer's property grid because it is
                ' Browsable(False).
                Return myContextMenuStrip
            End Get
            Set(value As ContextMenuStrip)
                myContextMenuStrip = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el contenedor de filtros del formulario
        ''' </summary>
        <Browsable(True)> _
        <Category("Varios (controles)")> _
        <Description("Obtiene o establece el contenedor de filtros principal del formulario.")> _
        Public Property GroupBoxFiltros() As GroupBox
            Get
                ' The setter only keeps the reference; the group box is not added to or removed
                ' from the form's controls here.
                Return myGroupBoxFiltros
            End Get
            Set(value As GroupBox)
                myGroupBoxFiltros = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el Procedimiento Almacenado del Select del formulario
        ''' </summary>
        ''' <value>Procedimiento Almacenado del Select</value>
        ''' <returns>Procedimiento Almacenado del Select</returns>
        <Browsable(True)> _
        <Category("Varios (acceso a datos)")> _
        <Description("Obtiene o establece el procedimiento Select que usa el formulario.")> _
        Public Property ProcSelect() As String
            Get
                ' The procedure name is stored as given. An empty string or Nothing is accepted
                ' without any check.
                Return sProcSelect
            End Get
            Set(value As String)
                sProcSelect = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el Procedimiento Almacenado del Insert del formulario
        ''' </summary>
        ''' <value>Procedimiento Almacenado del Insert</value>
        ''' <returns>Procedimiento Almacenado del Insert</returns>
        <Browsable(True)> _
        <Category("Varios (acceso a datos)")> _
        <Description("Obtiene o establece el procedimiento Insert que usa el formulario.")> _
        Public Property ProcInsert() As String
            Get
                Return sProcInsert
            End Get
            Set(value As String)
                sProcInsert = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el Procedimiento Almacenado del Update del formulario
        ''' </summary>
        ''' <value>Procedimiento Almacenado del Update</value>
        ''' <returns>Procedimiento Almacenado del Update</returns>
        <Browsable(True)> _
        <Category("Varios (acceso a datos)")> _
        <Description("Obtiene o establece el procedimiento Update que usa el formulario.")> _
        Public Property ProcUpdate() As String
            Get
                Return sProcUpdate
            End Get
            Set(value As String)
                sProcUpdate = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el Procedimiento Almacenado del Delete del formulario
        ''' </summary>
        ''' <value>Procedimiento Almacenado del Delete</value>
        ''' <returns>Procedimiento Almacenado del Delete</returns>
        <Browsable(True)> _
        <Category("Varios (acceso a datos)")> _
        <Description("Obtiene o establece el procedimiento Delete que usa el formulario.")> _
        Public Property ProcDelete() As String
            Get
                Return sProcDelete
            End Get
            Set(value As String)
                sProcDelete = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el nombre del parámetro del identificador del grupo del formulario
        ''' </summary>
        ''' <value>Nombre del parámetro del identificador del grupo</value>
        ''' <returns>Nombre del parámetro del identificador del grupo</returns>
        <Browsable(True)> _
        <Category("Varios (acceso a datos)")> _
        <Description("Obtiene o establece el nombre del parámetro Id que usa el formulario.")> _
        Public Property NombreId() As String
            Get
                ' This holds a parameter name for the data procedures. It is distinct from
                ' NombreIdRegistro, which is a column name in the rows returned by the select.
                Return sNombreId
            End Get
            Set(value As String)
                sNombreId = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el nombre del campo del identificador del datarow del select
        ''' </summary>
        ''' <value>Nombre del campo del identificador del datarow del select</value>
        ''' <returns>Nombre del campo del identificador del datarow del select</returns>
        <Browsable(True)> _
        <Category("Varios (acceso a datos)")> _
        <Description("Obtiene o establece el nombre del campo Id que usa el formulario.")> _
        Public Property NombreIdRegistro() As String
            Get
                ' The first two AvisoEnUso overloads use this as a column name on the rows they
                ' receive. It must name a column present in those rows, with values that convert
                ' to Integer.
                Return sNombreIdRegistro
            End Get
            Set(value As String)
                sNombreIdRegistro = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve la coleccion de ids poblados por seleccion multiple
        ''' </summary>
        ''' <value>Colección de ids</value>
        ''' <returns>Colección de ids</returns>
        <Browsable(False)> _
        Public Property ColeccionIds() As ColeccionIds
            Get
                ' All three AvisoEnUso overloads check against this same object. Assigning a
                ' different collection changes which records count as in use. Assigning Nothing
                ' makes every AvisoEnUso call throw.
                Return myColeccionIds
            End Get
            Set(value As ColeccionIds)
                myColeccionIds = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el DataGridView Principal del formulario
        ''' </summary>
        ''' <value>DataGridView</value>
        ''' <returns>DataGridView</returns>
        <Browsable(True)> _
        <Category("Varios (controles)")> _
        <Description("Obtiene o establece el grid principal del formulario.")> _
        Public Property GridPrincipal() As DataGridView
            Get
                ' The setter only stores the grid reference. The data source, columns and events
                ' of the grid are not touched.
                Return myDataGridView
            End Get
            Set(value As DataGridView)
                myDataGridView = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que se utilizará en modo asignación de datos
        ''' </summary>
        ''' <value>Botón de asignación</value>
        ''' <returns>Botón de asignación</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que se utilizará en el modo de asignación de registros.")>
        Public Property BotonAsignar() As ToolStripButton
            Get
                ' This is the upper assign button. BotonAsignarInferior is a separate field, so
                ' setting one never changes the other.
                Return myBotonAsignar
            End Get
            Set(value As ToolStripButton)
                myBotonAsignar = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que se utilizará en modo asignación de datos
        ''' </summary>
        ''' <value>Botón de asignación</value>
        ''' <returns>Botón de asignación</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que se utilizará en el modo de asignación de registros en la parte inferior del formulario.")>
        Public Property BotonAsignarInferior() As ToolStripButton
            Get
                ' This is the lower assign button, stored independently of BotonAsignar.
                Return myBotonAsignarInferior
            End Get
            Set(value As ToolStripButton)
                myBotonAsignarInferior = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el tipo de comportamiento de ajuste del navegador web
        ''' </summary>
        ''' <value>Tipo de ajuste del navegador web</value>
        ''' <returns>Tipo de ajuste del navegador web</returns>
        <Browsable(True)>
        <Category("Varios (apariencia)")>
        <Description("Obtiene o establece el control al cual el navegador web ajustará su tamaño.")>
        Public Property TipoAjusteNavegadorWeb() As TipoAjusteNavegadorWeb
            Get
                ' The property and its enum type share the name TipoAjusteNavegadorWeb. The setter
                ' only stores the value; no resizing happens here.
                Return iTipoAjusteNavegadorWeb
            End Get
            Set(value As TipoAjusteNavegadorWeb)
                iTipoAjusteNavegadorWeb = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve la barra que se utilizará para mostrar las acciones de la ayuda online.
        ''' </summary>
        ''' <value>Barra de las acciones de la ayuda online</value>
        ''' <returns>Barra de las acciones de la ayuda online</returns>
        <Browsable(False)>
        <Description("Obtiene o establece la barra se utilizará para mostrar las acciones de la ayuda online.")>
        Public Property BarraAyudaOnline() As ToolStrip
            Get
                Return myBarraAyudaOnline
            End Get
            Set(value As ToolStrip)
                myBarraAyudaOnline = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que se utilizará para mostrar la ayuda online.
        ''' </summary>
        ''' <value>Botón de mostrar la ayuda online</value>
        ''' <returns>Botón de mostrar la ayuda online</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que mostrará la ayuda online.")>
        Public Property BotonVerAyudaOnline() As ToolStripButton
            Get
                Return myBotonVerAyudaOnline
            End Get
            Set(value As ToolStripButton)
                myBotonVerAyudaOnline = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que se utilizará para editar la ayuda online.
        ''' </summary>
        ''' <value>Botón de editar la ayuda online</value>
        ''' <returns>Botón de editar la ayuda online</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que permitirá editar la ayuda online.")>
        Public Property BotonEditarAyudaOnline() As ToolStripButton
            Get
                Return myBotonEditarAyudaOnline
            End Get
            Set(value As ToolStripButton)
                myBotonEditarAyudaOnline = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que se utilizará para mostrar el navegador web.
        ''' </summary>
        ''' <value>Botón de mostrar el navegador web</value>
        ''' <returns>Botón de mostrar el navegador web</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que permite mostrar el navegador web.")>
        Public Property BotonMostrarNavegadorWeb() As ToolStripButton
            Get
                Return myBotonMostrarNavegadorWeb
            End Get
            Set(value As ToolStripButton)
                myBotonMostrarNavegadorWeb = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que se utilizará para ocultar el navegador web.
        ''' </summary>
        ''' <value>Botón de ocultar el navegador web</value>
        ''' <returns>Botón de ocultar el navegador web</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que permite ocultar el navegador web.")>
        Public Property BotonOcultarNavegadorWeb() As ToolStripButton
            Get
                Return myBotonOcultarNavegadorWeb
            End Get
            Set(value As ToolStripButton)
                myBotonOcultarNavegadorWeb = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve si se mostará la barra de ayuda online.
        ''' </summary>
        ''' <value>Mostrar barra ayuda online</value>
        ''' <returns>Mostrar barra ayuda online</returns>
        <Browsable(True)>
        <DefaultValue(True)>
        <Category("Varios (apariencia)")>
        <Description("Obtiene o establece si se mostrará la barra de ayuda online.")>
        Public Property MostrarAyudaOnline() As Boolean
            Get
                ' DefaultValue(True) only tells the designer which value it may leave out of
                ' generated code and what Reset restores. It does not assign the field. When the
                ' value is True, the designer writes no assignment, so the form keeps whatever the
                ' field holds at construction.
                Return bMostrarAyudaOnline
            End Get
            Set(value As Boolean)
                bMostrarAyudaOnline = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve si se realizará el efecto de atenuación
        ''' </summary>
        ''' <value>Realizar efecto atenuación</value>
        ''' <returns>Realizar efecto atenuación</returns>
        <Browsable(True)>
        <DefaultValue(True)>
        <Category("Varios (apariencia)")>
        <Description("Obtiene o establece si se realizará el efecto de atenuación al mostrar u ocultar los filtros (desactivar en caso de bajo rendimiento).")>
        Public Property RealizarEfectoAtenuacion() As Boolean
            Get
                ' As with MostrarAyudaOnline, DefaultValue(True) affects designer serialization
                ' and Reset only. The field itself is not set by the attribute.
                Return bRealizarEfectoAtenuacion
            End Get
            Set(value As Boolean)
                bRealizarEfectoAtenuacion = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el estilo de las barras del iFormulario
        ''' </summary>
        ''' <value>Estilo de las barras del iFormulario</value>
        ''' <returns>Estilo de las barras del iFormulario</returns>
        <Browsable(True)>
        <Category("Varios (apariencia)")>
        <Description("Obtiene o establece el estilo de las barras del formulario. Heredar: Se utilizará la configuración general de la aplicación (se almacena en la variable GLOBAL_EstiloBotonesBarras). BotonesPequenos: Los botones de las barras son pequeños (24x24). BotonesGrandes: Los botones de las barras son grandes (40x40).")>
        Public Property EstiloBarrasFormulario() As EstiloBarrasFormulario
            Get
                ' The setter only stores the style; changing it here does not resize any existing
                ' bar buttons. The Heredar value defers to the application-wide setting described
                ' above.
                Return iEstiloBarrasFormulario
            End Get
            Set(value As EstiloBarrasFormulario)
                iEstiloBarrasFormulario = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve si se habilitará la comprobación de seguridad
        ''' </summary>
        ''' <value>Comprobar seguridad</value>
        ''' <returns>Comprobar seguridad</returns>
        <Category("Varios (seguridad)")>
        <Browsable(True)>
        <DefaultValue(GetType(ComprobarSeguridadFormulario), "Heredar")>
        <Description("Obtiene o establece si se habilitará la comprobación de seguridad. Heredar: Se utilizará la configuración general de la aplicación (se almacena en la variable GLOBAL_ComprobarSeguridadFormulario). Habilitado: Se habilita la comprobación de seguridad. Deshabilitado: Se deshabilita la comprobación de seguridad.")>
        Public Property ComprobarSeguridad() As ComprobarSeguridadFormulario
            Get
                Return iComprobarSeguridad
            End Get
            Set(value As ComprobarSeguridadFormulario)
                iComprobarSeguridad = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que se utilizará para mostrar la calculadora
        ''' </summary>
        ''' <value>Botón de mostrar la calculadora</value>
        ''' <returns>Botón de mostrar la calculadora</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que muestra la calculadora.")>
        Public Property BotonCalculadora() As ToolStripButton
            Get
                Return myBotonCalculadora
            End Get
            Set(value As ToolStripButton)
                myBotonCalculadora = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve la barra que se utilizará para mostrar los archivos
        ''' </summary>
        ''' <value>Barra de archivos</value>
        ''' <returns>Barra de archivos</returns>
        <Browsable(False)>
        <Description("Obtiene o establece la barra que se utilizará para mostrar los archivos.")>
        Public Property BarraArchivos() As ToolStrip
            Get
                ' The backing field is myBarraAsignacionArchivos, so its name differs from this
                ' property's name. Search for that field when tracing where the bar is used.
                Return myBarraAsignacionArchivos
            End Get
            Set(value As ToolStrip)
                myBarraAsignacionArchivos = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que se utilizará para mostrar los archivos
        ''' </summary>
        ''' <value>Botón de archivos</value>
        ''' <returns>Botón de mostrar archivos</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que muestra el panel de archivos.")>
        Public Property BotonPanelArchivos() As ToolStripButton
            Get
                Return myBotonPanelArchivos
            End Get
            Set(value As ToolStripButton)
                myBotonPanelArchivos = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que se utilizará para mostrar los archivos
        ''' </summary>
        ''' <value>Botón de archivos</value>
        ''' <returns>Botón de mostrar archivos</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que muestra los archivos asignados.")>
        Public Property BotonVerArchivos() As ToolStripButton
            Get
                Return myBotonVerArchivos
            End Get
            Set(value As ToolStripButton)
                myBotonVerArchivos = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que se utilizará para mostrar los archivos
        ''' </summary>
        ''' <value>Botón de archivos</value>
        ''' <returns>Botón de mostrar archivos</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que muestra los archivos asignados en miniatura.")>
        Public Property BotonVerArchivosMiniatura() As ToolStripButton
            Get
                ' The backing field name is plural (myBotonVerArchivosMiniaturas), while the
                ' property name is singular.
                Return myBotonVerArchivosMiniaturas
            End Get
            Set(value As ToolStripButton)
                myBotonVerArchivosMiniaturas = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que muestra el formulario para crear un nuevo formulario
        ''' </summary>
        ''' <value>Botón de gestión de archivos</value>
        ''' <returns>Botón de gestión de archivos</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que muestra el formulario para crear un nuevo formulario.")>
        Public Property BotonNuevoArchivo() As ToolStripButton
            Get
                Return myBotonNuevoArchivo
            End Get
            Set(value As ToolStripButton)
                myBotonNuevoArchivo = value
            End Set
        End Property

        ''' <summary>
        ''' This property has no access modifier, so it is Public by default. It also has no
        ''' Browsable, Category or Description attributes, so the designer shows it under Misc with
        ''' no help text. The flag is only stored here; nothing in this property hides
        ''' BotonNuevoArchivo.
        ''' </summary>
        Property OcultarBotonNuevoArchivo As Boolean
            Get
                Return bOcultarBotonNuevoArchivo
            End Get
            Set(value As Boolean)
                bOcultarBotonNuevoArchivo = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve las propiedades necesarias para el funcionamiento del módulo de archivos
        ''' </summary>
        ''' <value>Propiedades necesarias para el módulo de archivos</value>
        ''' <returns>Propiedades necesarias para el módulo de archivos</returns>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        <Browsable(True)>
        <Category("Varios (módulo de archivos)")>
        <Description("Propiedades necesarias para el funcionamiento del módulo de archivos.")>
        Public Property InformacionArchivos() As InformacionArchivos
            Get
                ' The designer serializes this property by content. It writes assignments to the
                ' members of the object returned here instead of creating a new object. Replacing
                ' the instance through the setter therefore drops any values the designer set on
                ' the previous one.
                Return myInformacionArchivos
            End Get
            Set(value As InformacionArchivos)
                myInformacionArchivos = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve si los formularios de modificación (los que se abren de manera automatizada) se abrirán como modales
        ''' </summary>
        ''' <value>Abrir formularios de modificación como modales</value>
        ''' <returns>Abrir formularios de modificación como modales</returns>
        <Browsable(True)>
        <Category("Varios (otros)")>
        <Description("Obtiene o establece si los formularios de modificación (los que se abren de manera automatizada) se abrirán como modales.")>
        Public Property AbrirFormulariosModificacionComoModales() As Boolean Implements ControlUX.IRegistroSeleccionable.AbrirFormulariosModificacionComoModales
            Get
                ' This property implements
                ' IRegistroSeleccionable.AbrirFormulariosModificacionComoModales. Code that holds
                ' the form only through that interface reads and writes this same field.
                Return bAbrirFormulariosModificacionComoModales
            End Get
            Set(value As Boolean)
                bAbrirFormulariosModificacionComoModales = value
            End Set
        End Property

        ''' <summary>
        ''' Obtiene el panel de archivos asignados
        ''' </summary>
        Public ReadOnly Property PanelArchivosAsignados() As PanelArchivosAsignados
            Get
                ' There is no setter, so the panel cannot be replaced through this property. The
                ' returned reference still lets callers change the panel itself.
                Return myPanelArchivosAsignados
            End Get
        End Property

        ''' <summary>
        ''' Establece o devuelve la barra que se utilizará para mostrar las acciones del módulo de informes.
        ''' </summary>
        ''' <value>Barra de las acciones del módulo de informes</value>
        ''' <returns>Barra de las acciones del módulo de informes</returns>
        <Browsable(False)>
        <Description("Obtiene o establece la barra que se utilizará para mostrar las acciones del módulo de informes.")>
        Public Property BarraInformes() As ToolStrip
            Get
                Return myBarraInformes
            End Get
            Set(value As ToolStrip)
                myBarraInformes = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que mostrará el formulario de informes
        ''' </summary>
        ''' <value>Botón de informes</value>
        ''' <returns>Botón de informes</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que mostrará el formulario de informes.")>
        Public Property BotonInformes() As ToolStripButton
            Get
                Return myBotonInformes
            End Get
            Set(value As ToolStripButton)
                myBotonInformes = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón de imprimir informes predeterminados
        ''' </summary>
        ''' <value>Botón de imprimir informes predeterminados</value>
        ''' <returns>Botón de imprimir informes predeterminados</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón de imprimir informes predeterminados.")>
        Public Property BotonImprimirPredeterminados() As ToolStripButton
            Get
                Return myBotonImprimirPredeterminados
            End Get
            Set(value As ToolStripButton)
                myBotonImprimirPredeterminados = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón de visualizar informes predeterminados
        ''' </summary>
        ''' <value>Botón de visualizar informes predeterminados</value>
        ''' <returns>Botón de visualizar informes predeterminados</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón de visualizar informes predeterminados.")>
        Public Property BotonVisualizarPredeterminados() As ToolStripButton
            Get
                Return myBotonVisualizarPredeterminados
            End Get
            Set(value As ToolStripButton)
                myBotonVisualizarPredeterminados = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón de enviar por email los informes predeterminados
        ''' </summary>
        ''' <value>Botón de enviar por email los informes predeterminados</value>
        ''' <returns>Botón de enviar por email los informes predeterminados</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón de enviar por email los informes predeterminados.")>
        Public Property BotonEnviarPorEmailPredeterminados() As ToolStripButton
            Get
                Return myBotonEnviarPorEmailPredeterminados
            End Get
            Set(value As ToolStripButton)
                myBotonEnviarPorEmailPredeterminados = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón para confiurar los destinatarios
        ''' </summary>
        ''' <value>Botón para configurar los destinatarios</value>
        ''' <returns>Botón para configurar los destinatarios</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón para configurar los destinatarios.")>
        Public Property BotonConfigurarDestinatarios() As ToolStripButton
            Get
                Return myBotonConfigurarDestinatarios
            End Get
            Set(value As ToolStripButton)
                myBotonConfigurarDestinatarios = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón para asignar el informe predeterminado como archivo adjunto
        ''' </summary>
        ''' <value>Botón para asignar el informe predeterminado como archivo adjunto</value>
        ''' <returns>Botón para asignar el informe predeterminado como archivo adjunto</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón para asignar el informe predeterminado como archivo adjunto.")>
        Public Property BotonAsignarInformeComoArchivo() As ToolStripButton
            Get
                ' The backing field is myBotonAsignaInformeConArchivos, whose name differs from
                ' the property name.
                Return myBotonAsignaInformeConArchivos
            End Get
            Set(value As ToolStripButton)
                myBotonAsignaInformeConArchivos = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve las propiedades necesarias para el funcionamiento del módulo de informes
        ''' </summary>
        ''' <value>Propiedades necesarias para el módulo de informes</value>
        ''' <returns>Propiedades necesarias para el módulo de informes</returns>
        <Browsable(True)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        <Category("Varios (módulo de informes)")>
        <Description("Propiedades necesarias para el funcionamiento del módulo de informes.")>
        Public Property InformacionInformes() As InformacionInformes
            Get
                ' This is serialized by content, like InformacionArchivos. The designer sets
                ' values on the existing instance, so swapping the object at run time loses those
                ' values.
                Return myInformacionInformes
            End Get
            Set(value As InformacionInformes)
                myInformacionInformes = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve las propiedades necesarias para el funcionamiento del módulo de notificaciones
        ''' </summary>
        ''' <value>Propiedades necesarias para el módulo de notificaciones</value>
        ''' <returns>Propiedades necesarias para el módulo de notificaciones</returns>
        <Browsable(True)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        <Category("Varios (módulo de notificaciones)")>
        <Description("Propiedades necesarias para el funcionamiento del módulo de notificaciones.")>
        Public Property InformacionNotificaciones() As InformacionNotificaciones
            Get
                ' This is serialized by content. The designer writes into the instance returned
                ' here, so replacing it discards designer-set values.
                Return myInformacionNotificaciones
            End Get
            Set(value As InformacionNotificaciones)
                myInformacionNotificaciones = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve la barra que se utilizará para mostrar las acciones del módulo de avisos.
        ''' </summary>
        ''' <value>Barra de las acciones del módulo de avisos</value>
        ''' <returns>Barra de las acciones del módulo de avisos</returns>
        <Browsable(False)>
        <Description("Obtiene o establece la barra que se utilizará para mostrar las acciones del módulo de avisos.")>
        Public Property BarraAvisos() As ToolStrip
            Get
                Return myBarraAvisos
            End Get
            Set(value As ToolStrip)
                myBarraAvisos = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que mostrará el formulario de avisos
        ''' </summary>
        ''' <value>Botón de avisos</value>
        ''' <returns>Botón de avisos</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que mostrará el formulario de avisos.")>
        Public Property BotonAvisos() As ToolStripButton
            Get
                Return myBotonAvisos
            End Get
            Set(value As ToolStripButton)
                myBotonAvisos = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón de enviar email
        ''' </summary>
        ''' <value>Botón de enviar email</value>
        ''' <returns>Botón de enviar email</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón de enviar email.")>
        Public Property BotonEnviarEmail() As ToolStripButton
            Get
                Return myBotonEnviarEmail
            End Get
            Set(value As ToolStripButton)
                myBotonEnviarEmail = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón de enviar SMS
        ''' </summary>
        ''' <value>Botón de enviar SMS</value>
        ''' <returns>Botón de enviar SMS</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón de enviar SMS.")>
        Public Property BotonEnviarSMS() As ToolStripButton
            Get
                Return myBotonEnviarSMS
            End Get
            Set(value As ToolStripButton)
                myBotonEnviarSMS = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón del registro de avisos.
        ''' </summary>
        ''' <value>Botón del registro de avisos</value>
        ''' <returns>Botón del registro de avisos</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón del registro de avisos.")>
        Public Property BotonRegistroAvisos() As ToolStripButton
            Get
                Return myBotonRegistroAvisos
            End Get
            Set(value As ToolStripButton)
                myBotonRegistroAvisos = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve las propiedades necesarias para el funcionamiento del módulo de avisos
        ''' </summary>
        ''' <value>Propiedades necesarias para el módulo de avisos</value>
        ''' <returns>Propiedades necesarias para el módulo de avisos</returns>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        <Browsable(True)>
        <Category("Varios (módulo de avisos)")>
        <Description("Propiedades necesarias para el funcionamiento del módulo de avisos.")>
        Public Property InformacionAvisos() As InformacionAvisos
            Get
                ' This is serialized by content. Replacing the instance discards values the
                ' designer wrote into the previous one.
                Return myInformacionAvisos
            End Get
            Set(value As InformacionAvisos)
                myInformacionAvisos = value
            End Set
        End Property

        ''' <summary>
        ''' This overload checks whether the record's id is already in ColeccionIds and returns the
        ''' result without showing anything. Use it when the caller wants to handle the in-use case
        ''' itself.
        ''' </summary>
        Public Function AvisoEnUso(ByRef registro As DataRow) As Boolean

            ' The id is read from the column named by NombreIdRegistro and converted with CType. A
            ' Decimal value is rounded to the nearest even integer, so 12.5 becomes 12 and 13.5
            ' becomes 14. A numeric string such as "12" also converts. A value outside the Int32
            ' range throws OverflowException. DBNull throws InvalidCastException, and a column
            ' name absent from the row throws ArgumentException. If ColeccionIds is Nothing, this
            ' line throws NullReferenceException.
            If myColeccionIds.Contains(CType(registro.Item(NombreIdRegistro), Integer), String.Empty) Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' This overload runs the same check as the one above. When the id is found, it first shows
        ''' textoAviso and then returns True. When the id is not found, it returns False and shows
        ''' nothing.
        ''' </summary>
        Public Function AvisoEnUso(ByVal textoAviso As String, ByRef registro As DataRow) As Boolean

            ' String.Empty is passed as the second argument, as in the silent overload. Only the
            ' four-parameter overload passes a form name.
            If myColeccionIds.Contains(CType(registro.Item(NombreIdRegistro), Integer), String.Empty) Then
                ' This call blocks until the user dismisses the message, and the True result is
                ' returned only afterwards. Callers must not assume the action is still pending
                ' once True comes back.
                MsgBox(textoAviso, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Acción cancelada")
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Inside this overload the parameter nombreIdRegistro hides the NombreIdRegistro property,
        ''' because Visual Basic names are not case-sensitive. The column is therefore the one the
        ''' caller passes, not the one configured on the form. This lets a form check ids that
        ''' belong to a different table or column.
        ''' </summary>
        Public Function AvisoEnUso(ByVal textoAviso As String, ByRef registro As DataRow, ByVal nombreIdRegistro As String, ByVal formulario As String) As Boolean

            ' The caller's form name is passed to Contains here, where the other two overloads
            ' pass String.Empty. The row must contain the given column, and its value must convert
            ' to Integer. A missing column throws ArgumentException, and DBNull throws
            ' InvalidCastException.
            If myColeccionIds.Contains(CType(registro.Item(nombreIdRegistro), Integer), formulario) Then
                ' The message box is modal, so the method returns only after the user clicks OK.
                ' The box always has an OK button, an information icon and the fixed title "Acción
                ' cancelada". The caller is expected to abandon its action when this returns True.
                MsgBox(textoAviso, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Acción cancelada")
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Establece o devuelve si el formulario tiene opcion de duplicar
        ''' </summary>
        <Browsable(True)>
        <DefaultValue(False)>
        <Description("Obtiene o establece si el formulario tiene opción de duplicar.")>
        Public Property OpcionDuplicar() As Boolean
            Get
                ' DefaultValue(False) affects designer serialization and Reset only. This property
                ' only stores the flag; it does not show, hide or enable BotonDuplicar.
                Return _OpcionDuplicar
            End Get
            Set(value As Boolean)
                _OpcionDuplicar = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que se utilizará para duplicar un registro
        ''' </summary>
        ''' <value>Botón de duplicar</value>
        ''' <returns>Botón de duplicar</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que se utilizará en el modo de duplicar.")>
        Public Property BotonDuplicar() As ToolStripButton
            Get
                Return myBotonDuplicar
            End Get
            Set(value As ToolStripButton)
                myBotonDuplicar = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve la barra que se utilizará para mostrar las acciones del módulo de punteos.
        ''' </summary>
        ''' <value>Barra de las acciones del módulo de punteos</value>
        ''' <returns>Barra de las acciones del módulo de punteos</returns>
        <Browsable(False)>
        <Description("Obtiene o establece la barra que se utilizará para mostrar las acciones del módulo de punteos.")>
        Public Property BarraPunteos() As ToolStrip
            Get
                Return myBarraPunteos
            End Get
            Set(value As ToolStrip)
                myBarraPunteos = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el boton que mostrará el formulario de gestión de tipo de punteos
        ''' </summary>
        ''' <value>Botón de gestión de tipo de punteos</value>
        ''' <returns>Botón de gestión de tipo de punteos</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el boton que mostrará el formulario de gestión de tipo de punteos.")>
        Public Property BotonPunteos() As ToolStripButton
            Get
                ' BotonPunteos is backed by myBotonPunteosTipos, the button for managing punteo
                ' types.
                Return myBotonPunteosTipos
            End Get
            Set(value As ToolStripButton)
                myBotonPunteosTipos = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que mostrará el formulario de asignación de punteos
        ''' </summary>
        ''' <value>Botón de asignación de punteos</value>
        ''' <returns>Botón de asignación de punteos</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que mostrará el formulario de asignación de punteos.")>
        Public Property BotonPuntear() As ToolStripButton
            Get
                ' BotonPuntear is backed by myBotonPunteosAsignar.
                Return myBotonPunteosAsignar
            End Get
            Set(value As ToolStripButton)
                myBotonPunteosAsignar = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que mostrará el formulario de asignación avanzada de punteos
        ''' </summary>
        ''' <value>Botón de asignación avanzada de punteos</value>
        ''' <returns>Botón de asignación avanzada de punteos</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que mostrará el formulario de asignación avanzada de punteos.")>
        Public Property BotonPuntearAvanzada() As ToolStripButton
            Get
                ' BotonPuntearAvanzada is backed by myBotonPunteosAsignarAvanzada. It is separate
                ' from the buttons of the punteos avanzados module.
                Return myBotonPunteosAsignarAvanzada
            End Get
            Set(value As ToolStripButton)
                myBotonPunteosAsignarAvanzada = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que mostrará los filtros aplicables de punteos
        ''' </summary>
        ''' <value>Botón de filtros aplicables de punteos</value>
        ''' <returns>Botón de filtros aplicables de punteos</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que mostrará los filtros aplicables de punteos.")>
        Public Property BotonFiltros() As ToolStripButton
            Get
                ' Despite its generic name, BotonFiltros is backed by myBotonPunteosFiltrar and
                ' belongs to the punteos module. The criterios and punteos avanzados modules have
                ' their own filter buttons.
                Return myBotonPunteosFiltrar
            End Get
            Set(value As ToolStripButton)
                myBotonPunteosFiltrar = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve las propiedades necesarias para el funcionamiento del módulo de punteos
        ''' </summary>
        ''' <value>Propiedades necesarias para el módulo de punteos</value>
        ''' <returns>Propiedades necesarias para el módulo de punteos</returns>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        <Browsable(True)>
        <Category("Varios (módulo de punteos)")>
        <Description("Propiedades necesarias para el funcionamiento del módulo de punteos.")>
        Public Property InformacionPunteos() As Punteos.Informacion
            Get
                ' This is serialized by content. The type is Punteos.Informacion, which is a
                ' different type from the PunteosAvanzados.Informacion used by
                ' InformacionPunteosAvanzados. Both namespaces are imported, so the type name must
                ' stay qualified.
                Return myInformacionPunteos
            End Get
            Set(value As Punteos.Informacion)
                myInformacionPunteos = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve la barra que se utilizará para mostrar las acciones del módulo de criterios.
        ''' </summary>
        ''' <value>Barra de las acciones del módulo de criterios</value>
        ''' <returns>Barra de las acciones del módulo de criterios</returns>
        <Browsable(False)>
        <Description("Obtiene o establece la barra que se utilizará para mostrar las acciones del módulo de criterios.")>
        Public Property BarraCriterios() As ToolStrip
            Get
                Return myBarraCriterios
            End Get
            Set(value As ToolStrip)
                myBarraCriterios = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el boton que mostrará el formulario de gestión de tipo de criterios
        ''' </summary>
        ''' <value>Botón de gestión de tipo de criterios</value>
        ''' <returns>Botón de gestión de tipo de criterios</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el boton que mostrará el formulario de gestión de tipo de criterios.")>
        Public Property BotonCriteriosTipos() As ToolStripButton
            Get
                Return myBotonCriteriosTipos
            End Get
            Set(value As ToolStripButton)
                myBotonCriteriosTipos = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que mostrará el formulario de asignación de criterios
        ''' </summary>
        ''' <value>Botón de asignación de criterios</value>
        ''' <returns>Botón de asignación de criterios</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que mostrará el formulario de asignación de criterios.")>
        Public Property BotonCriteriosAsignar() As ToolStripButton
            Get
                Return myBotonCriteriosAsignar
            End Get
            Set(value As ToolStripButton)
                myBotonCriteriosAsignar = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que mostrará el formulario de asignación avanzada de criterios
        ''' </summary>
        ''' <value>Botón de asignación avanzada de criterios</value>
        ''' <returns>Botón de asignación avanzada de criterios</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que mostrará el formulario de asignación avanzada de criterios.")>
        Public Property BotonCriteriosAsignarAvanzada() As ToolStripButton
            Get
                Return myBotonCriteriosAsignarAvanzada
            End Get
            Set(value As ToolStripButton)
                myBotonCriteriosAsignarAvanzada = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que mostrará los filtros aplicables de criterios
        ''' </summary>
        ''' <value>Botón de filtros aplicables de criterios</value>
        ''' <returns>Botón de filtros aplicables de criterios</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que mostrará los filtros aplicables de criterios.")>
        Public Property BotonCriteriosFiltrar() As ToolStripButton
            Get
                Return myBotonCriteriosFiltrar
            End Get
            Set(value As ToolStripButton)
                myBotonCriteriosFiltrar = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve las propiedades necesarias para el funcionamiento del módulo de criterios
        ''' </summary>
        ''' <value>Propiedades necesarias para el módulo de criterios</value>
        ''' <returns>Propiedades necesarias para el módulo de criterios</returns>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        <Browsable(True)>
        <Category("Varios (módulo de criterios)")>
        <Description("Propiedades necesarias para el funcionamiento del módulo de criterios.")>
        Public Property InformacionCriterios() As InformacionCriterios
            Get
                ' This is serialized by content. Replacing the instance discards the values the
                ' designer set on the previous one.
                Return myInformacionCriterios
            End Get
            Set(value As InformacionCriterios)
                myInformacionCriterios = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve la barra que se utilizará para mostrar las acciones del módulo de punteos avanzados.
        ''' </summary>
        ''' <value>Barra de las acciones del módulo de punteos avanzados</value>
        ''' <returns>Barra de las acciones del módulo de punteos avanzados</returns>
        <Browsable(False)>
        <Description("Obtiene o establece la barra que se utilizará para mostrar las acciones del módulo de punteos avanzados.")>
        Public Property BarraPunteosAvanzados() As ToolStrip
            Get
                Return myBarraPunteosAvanzados
            End Get
            Set(value As ToolStrip)
                myBarraPunteosAvanzados = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que mostrará el formulario de asignación de punteos avanzados
        ''' </summary>
        ''' <value>Botón de asignación de punteos avanzados</value>
        ''' <returns>Botón de asignación de punteos avanzados</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que mostrará el formulario de asignación de punteos avanzados.")>
        Public Property BotonPunteosAvanzadosAsignar() As ToolStripButton
            Get
                ' This button and BotonPunteosAvanzadosAsignarAvanzada share the same summary and
                ' description, but they are backed by separate fields.
                Return myBotonPunteosAvanzadosAsignar
            End Get
            Set(value As ToolStripButton)
                myBotonPunteosAvanzadosAsignar = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que mostrará el formulario de asignación de punteos avanzados
        ''' </summary>
        ''' <value>Botón de asignación de punteos avanzados</value>
        ''' <returns>Botón de asignación de punteos avanzados</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que mostrará el formulario de asignación de punteos avanzados.")>
        Public Property BotonPunteosAvanzadosAsignarAvanzada() As ToolStripButton
            Get
                ' This is a different field from myBotonPunteosAvanzadosAsignar, even though both
                ' properties are described the same way.
                Return myBotonPunteosAvanzadosAsignarAvanzada
            End Get
            Set(value As ToolStripButton)
                myBotonPunteosAvanzadosAsignarAvanzada = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que mostrará los filtros aplicables de punteos avanzados
        ''' </summary>
        ''' <value>Botón de filtros aplicables de punteos avanzados</value>
        ''' <returns>Botón de filtros aplicables de punteos avanzados</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que mostrará los filtros aplicables de punteos avanzados.")>
        Public Property BotonPunteosAvanzadosFiltrar() As ToolStripButton
            Get
                Return myBotonPunteosAvanzadosFiltrar
            End Get
            Set(value As ToolStripButton)
                myBotonPunteosAvanzadosFiltrar = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve las propiedades necesarias para el funcionamiento del módulo de punteos avanzados
        ''' </summary>
        ''' <value>Propiedades necesarias para el módulo de punteos avanzados</value>
        ''' <returns>Propiedades necesarias para el módulo de punteos avanzados</returns>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        <Browsable(True)>
        <Category("Varios (módulo de punteos avanzados)")>
        <Description("Propiedades necesarias para el funcionamiento del módulo de punteos avanzados.")>
        Public Property InformacionPunteosAvanzados() As PunteosAvanzados.Informacion
            Get
                ' This is serialized by content. The type is PunteosAvanzados.Informacion, and it
                ' must stay qualified because Punteos.Informacion is also in scope.
                Return myInformacionPunteosAvanzados
            End Get
            Set(value As PunteosAvanzados.Informacion)
                myInformacionPunteosAvanzados = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve las propiedades necesarias para el funcionamiento del módulo de campos específicos
        ''' </summary>
        ''' <value>Propiedades necesarias para el módulo de campos específicos</value>
        ''' <returns>Propiedades necesarias para el módulo de campos específicos</returns>
        <Browsable(True)>
        <Category("Varios (módulo de campos específicos)")>
        <Description("Propiedades necesarias para el funcionamiento del módulo de campos específicos.")>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Property InformacionCamposEspecificos() As CamposEspecificos.InformacionCamposEspecificos
            Get
                ' This is serialized by content. Replacing the instance discards the values the
                ' designer set on the previous one.
                Return myInformacionCamposEspecificos
            End Get
            Set(value As CamposEspecificos.InformacionCamposEspecificos)
                myInformacionCamposEspecificos = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve el botón que muestra los campos especificos
        ''' </summary>
        ''' <value>Botón de visualizar campos específicos</value>
        ''' <returns>Botón de visualizar campos específicos</returns>
        <Browsable(False)>
        <Description("Obtiene o establece el botón que muestra los campos especificos.")>
        Public Property BotonVerCamposEspecificos() As ToolStripButton
            Get
                Return myBotonVerCamposEspecificos
            End Get
            Set(value As ToolStripButton)
                myBotonVerCamposEspecificos = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve las propiedades necesarias para el funcionamiento de detalles
        ''' </summary>
        ''' <value>Propiedades necesarias para el funcionamiento de detalles</value>
        ''' <returns>Propiedades necesarias para el funcionamiento de detalles</returns>
        <Category("Varios (detalles)")>
        <Browsable(True)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        <Description("Propiedades necesarias para el funcionamiento de detalles.")>
        Public Property InformacionDetalles() As Detalles.InformacionDetalles
            Get
                ' This is serialized by content. Replacing the instance discards the values the
                ' designer set on the previous one.
                Return myInformacionDetalles
            End Get
            Set(value As Detalles.InformacionDetalles)
                myInformacionDetalles = value
            End Set
        End Property

        ''' <summary>
        ''' Establece o devuelve las propiedades necesarias para el funcionamiento del módulo de observaciones
        ''' </summary>
        ''' <value>Propiedades necesarias para el módulo de observaciones</value>
        ''' <returns>Propiedades necesarias para el módulo de observaciones</returns>
        <Browsable(True)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        <Category("Varios (módulo de observaciones)")>
        <Description("Propiedades necesarias para el funcionamiento del módulo de observaciones.")>
        Public Property InformacionObservaciones() As Recursos.Observaciones.InformacionObservaciones
            Get
                ' This is serialized by content. Replacing the instance discards the values the
                ' designer set on the previous one.
                Return myInformacionObservaciones
            End Get
            Set(value As Recursos.Observaciones.InformacionObservaciones)
                myInformacionObservaciones = value
            End Set
        End Property

        ''' <summary>
        ''' Without a Category attribute, the designer lists this property under Misc. The setter
        ''' only stores the reference in _MenuGrid.
        ''' </summary>
        <DefaultValue(False)>
        <Browsable(True)>
        <Description("Obtiene o establede el menugrid asociado al formulario")>
        Public Property MenuGrid() As MenuGrid
            Get
                Return _MenuGrid
            End Get
            Set(value As MenuGrid)
                _MenuGrid = value
            End Set
        End Property

    End Class

End Class
End Namespace
