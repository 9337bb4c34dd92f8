' Holds the designer-visible settings of the 2.0 search form and the sequence that prepares it on
' Load. Load first resolves the requested data access type into the effective one, with Heredar
' falling back to the global setting or to Directo. It then builds either a ThreadConsulta wired
' to the grid, search button, progress bar and record label, or a ThreadBasico that calls
' CargarDatos. Next it runs the initialization hooks in a fixed order and applies stored size,
' position and lateral-panel permissions through CargarConfiguracionFormulario. The four Lateral*
' flags and HabilitarFormularioModificacionEnLateral act as one group: setting any flag True
' enables the panel, and disabling the panel clears all four. Stored configuration is read by
' setting DefaultView.RowFilter on shared global tables, and each filter is reset to empty
' afterwards.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Office.Interop
Imports Recursos.Comun.Datos
Imports Recursos.Comun.Threads
Imports System.Web.HttpUtility
Imports ActiveReports6
Imports System.Xml.Serialization
Imports ActiveReports6.Export.Pdf

Namespace Comun

    Partial Public Class ControlUX

        Partial Class GalvaraFormBusqueda20
            Inherits GalvaraFormBusqueda

#Region "Declaraciones"

#Region "Declaraciones de tipos de acceso a datos para GalvaraFormBusqueda"

#End Region

#Region "Controles personalizados genéricos disponibles para GalvaraFormBusqueda"

#End Region

#Region "Declaraciones de propiedades para GalvaraFormBusqueda"

#Region "Declaraciones de propiedades del panel de modificación lateral"

#End Region

#Region "Declaraciones de propiedades con las que sólo cuenta un FormularioBusqueda 2.0"

            ''' <summary>
            ''' CargarConfiguracionFormulario copies the form's Height, Width and Location into
            ''' Alto, Ancho and Posicion before any stored values are applied. These properties
            ''' therefore keep the designer dimensions, not the stored ones.
            ''' </summary>
            Public Property Alto As Integer

            Public Property Ancho As Integer

            Public Property Posicion As Point

            Public Property AltoGrid As Integer

#End Region

#Region "Declaraciones adicionales nuevas para manejar bloqueos de documentos en FormulariosBusqueda"

#End Region

            ''' <summary>
            ''' When greater than zero, selects the GLOBAL_ConfiguracionGrids row with this
            ''' IdConfiguracionGrid instead of the form's predeterminada=1 row. It is only read when
            ''' GLOBAL_IdAplicacion is 2.
            ''' </summary>
            Public Property IdApariencia As Integer

            Public Property IdFiltro As Integer

            Public Property IdAgrupado As Integer

            ''' <summary>
            ''' In the dynamic configuration path, any nonzero value stops the stored Alto, Ancho
            ''' and Posicion from being applied, while OcultarFiltros is still honoured.
            ''' </summary>
            Public Property IdControlFondo As Integer

#End Region

#End Region

#Region "Declaración de propiedades"

            ''' <summary>
            ''' The value stored here is only the requested type. Load derives the effective type
            ''' into iTipoAccesoDatos, where Heredar becomes the global setting, or Directo if the
            ''' global setting is also Heredar.
            ''' </summary>
            <Category("Varios (acceso a datos)"), Browsable(True), _
            Description("Obtiene o establece el tipo de acceso a datos que se utilizará en el formulario. Heredar: Se utilizará la configuración general de la aplicación (se almacena en la variable GLOBAL_TipoAccesoDatosFormulario). Directo: El acceso es directo, se automatizará mediante el uso de procedimientos almacenados. Personalizado: El acceso es personalizado, el usuario debe programar el acceso a los datos.")> _
            Public Property TipoAccesoDatos As TipoAccesoDatosFormulario
                Get
                    Return iTipoAccesoDatosInterno
                End Get
                Set(ByVal value As TipoAccesoDatosFormulario)
                    ' Changing this after Load has no effect on the current screen, because the
                    ' access type is resolved and the query thread created only once in
                    ' GalvaraFormBusqueda20_Load.
                    iTipoAccesoDatosInterno = value
                End Set
            End Property

            ''' <summary>
            ''' In Directo mode, Load hands this button to ThreadConsulta. A button assigned after
            ''' Load does not reach the thread.
            ''' </summary>
            <Category("Varios (controles)"), Browsable(True), _
            Description("Obtiene o establece el botón buscar que iniciará / cancelará la consulta.")> _
            Public Property BotonBuscar As Button
                Get
                    Return myButtonBuscar
                End Get
                Set(ByVal value As Button)
                    myButtonBuscar = value
                End Set
            End Property

            <Category("Varios (controles)"), Browsable(True), _
            Description("Obtiene o establece la barra de estado que mostrará la información de los filtros.")> _
            Public Property ToolStripStatusLabelFiltro As ToolStripStatusLabel
                Get
                    Return myToolStripStatusLabelFiltro
                End Get
                Set(ByVal value As ToolStripStatusLabel)
                    myToolStripStatusLabelFiltro = value
                End Set
            End Property

            ''' <summary>
            ''' Passed to ThreadConsulta as its status label in Directo mode.
            ''' </summary>
            <Category("Varios (controles)"), Browsable(True), _
            Description("Obtiene o establece la barra de estado que mostrará el contador de registros.")> _
            Public Property ToolStripStatusLabelRegistros As ToolStripStatusLabel
                Get
                    Return myToolStripStatusLabelRegistros
                End Get
                Set(ByVal value As ToolStripStatusLabel)
                    myToolStripStatusLabelRegistros = value
                End Set
            End Property

            ''' <summary>
            ''' Passed to ThreadConsulta as its progress bar in Directo mode.
            ''' </summary>
            <Category("Varios (controles)"), Browsable(True), _
            Description("Obtiene o establece la barra de progreso de la consulta.")> _
            Public Property ToolStripProgressBar As ToolStripProgressBar
                Get
                    Return myToolStripProgressBar
                End Get
                Set(ByVal value As ToolStripProgressBar)
                    myToolStripProgressBar = value
                End Set
            End Property

            <Category("Varios (controles)"), Browsable(True), _
            Description("Obtiene o establece la barra de estado del formulario.")> _
            Public Property StatusStrip As StatusStrip
                Get
                    Return myStatusStrip
                End Get
                Set(ByVal value As StatusStrip)
                    myStatusStrip = value
                End Set
            End Property

            ''' <summary>
            ''' Setting True also enables the lateral panel, but setting False leaves the panel flag
            ''' unchanged. Load subscribes the grid's DoubleClick only when both this flag and the
            ''' panel flag are True.
            ''' </summary>
            <Category("Varios (panel de modificación lateral)"), Browsable(True), DefaultValue(False), _
            Description("Obtiene o establece si el doble click en el grid abre un formulario de modificación en el panel lateral.")> _
            Public Property LateralDobleClick As Boolean
                Get
                    Return bLateralDobleClick
                End Get
                Set(ByVal value As Boolean)
                    bLateralDobleClick = value
                    ' Only True propagates, so clearing one lateral option never disables the
                    ' panel, even when the other three options are already False.
                    If value = True Then HabilitarFormularioModificacionEnLateral = True
                End Set
            End Property

            ''' <summary>
            ''' Same coupling as LateralDobleClick: True also enables the lateral panel, and False
            ''' touches only this flag.
            ''' </summary>
            <Category("Varios (panel de modificación lateral)"), Browsable(True), DefaultValue(False), _
            Description("Obtiene o establece si el botón nuevo abre un formulario de modificación en el panel lateral.")> _
            Public Property LateralBotonNuevo As Boolean
                Get
                    Return bLateralBotonNuevo
                End Get
                Set(ByVal value As Boolean)
                    bLateralBotonNuevo = value
                    If value = True Then HabilitarFormularioModificacionEnLateral = True
                End Set
            End Property

            ''' <summary>
            ''' Same coupling as LateralDobleClick: True also enables the lateral panel, and False
            ''' touches only this flag.
            ''' </summary>
            <Category("Varios (panel de modificación lateral)"), Browsable(True), DefaultValue(False), _
            Description("Obtiene o establece si el botón ver abre un formulario de modificación en el panel lateral.")> _
            Public Property LateralBotonVer As Boolean
                Get
                    Return bLateralBotonVer
                End Get
                Set(ByVal value As Boolean)
                    bLateralBotonVer = value
                    If value = True Then HabilitarFormularioModificacionEnLateral = True
                End Set
            End Property

            ''' <summary>
            ''' Same coupling as LateralDobleClick: True also enables the lateral panel, and False
            ''' touches only this flag.
            ''' </summary>
            <Category("Varios (panel de modificación lateral)"), Browsable(True), DefaultValue(False), _
           Description("Obtiene o establece si el botón modificar abre un formulario de modificación en el panel lateral.")> _
            Public Property LateralBotonModificar As Boolean
                Get
                    Return bLateralBotonModificar
                End Get
                Set(ByVal value As Boolean)
                    bLateralBotonModificar = value
                    If value = True Then HabilitarFormularioModificacionEnLateral = True
                End Set
            End Property

            ''' <summary>
            ''' Master switch for the lateral panel. Setting True enables none of the four options,
            ''' while setting False clears all of them.
            ''' </summary>
            <Category("Varios (panel de modificación lateral)"), Browsable(True), DefaultValue(False), _
            Description("Obtiene o establece si está habilitado el panel lateral.")> _
            Public Property HabilitarFormularioModificacionEnLateral As Boolean
                Get
                    Return bHabilitarFormularioModificacionEnLateral
                End Get
                Set(ByVal value As Boolean)
                    bHabilitarFormularioModificacionEnLateral = value
                    ' The backing fields are written directly rather than through the Lateral*
                    ' setters. Those setters only push True back into this property, so this
                    ' avoids re-entering it.
                    If value = False Then
                        bLateralDobleClick = False
                        bLateralBotonNuevo = False
                        bLateralBotonVer = False
                        bLateralBotonModificar = False
                    End If
                End Set
            End Property

            <Category("Varios (otros)"), Browsable(True), DefaultValue(True), _
            Description("Obtiene o establece si se dará un formato rápido a las columnas del grid después de buscar.")> _
            Public Property DarFormatoAlGrid As Boolean
                Get
                    Return bDarFormatoAlGrid
                End Get
                Set(ByVal value As Boolean)
                    bDarFormatoAlGrid = value
                End Set
            End Property

            <Category("Varios (otros)"), Browsable(True), DefaultValue(True), _
            Description("Obtiene o establece si se abrirán los formularios de modificación al hacer doble click sobre el grid. Sólo funciona si existe el botón correspondiente en la barra del formulario.")> _
            Public Property AbrirFormulariosModificacionConDobleClick As Boolean
                Get
                    Return bAbrirFormulariosModificacionConDobleClick
                End Get
                Set(ByVal value As Boolean)
                    Me.bAbrirFormulariosModificacionConDobleClick = value
                End Set
            End Property

            <Category("Varios (otros)"), Browsable(True), DefaultValue(True), _
            Description("Obtiene o establece si se eliminarán los registros al presionar la tecla Delete. Sólo funciona si existe el botón eliminar en la barra del formulario.")> _
            Public Property EliminarRegistrosConTeclaDelete As Boolean
                Get
                    Return bEliminarRegistrosConTeclaDelete
                End Get
                Set(ByVal value As Boolean)
                    Me.bEliminarRegistrosConTeclaDelete = value
                End Set
            End Property

            <Category("Varios (otros)"), Browsable(True), _
            Description("Indica en que posición se añadirán nuevos registros al grid al actualizarlo.")> _
            Public Property TipoPosicionInsercion As TipoPosicionInsercionRegistros
                Get
                    Return iTipoPosicionInsercionRegistros
                End Get
                Set(ByVal value As TipoPosicionInsercionRegistros)
                    iTipoPosicionInsercionRegistros = value
                End Set
            End Property

            <Category("Varios (bloqueo de documentos)"), Browsable(True), _
            Description("Obtiene o establece si se usa el bloqueo de documentos por usuario."), DefaultValue(False)> _
            Public Property UsoBloqueoDocumento() As Boolean
                Get
                    Return _UsoBloqueoDocumento
                End Get
                Set(ByVal value As Boolean)
                    _UsoBloqueoDocumento = value
                End Set
            End Property

            <Category("Varios (bloqueo de documentos)"), Browsable(True), _
            Description("Obtiene o establece el IdTipoDocumento para el bloqueo de documentos por usuario."), DefaultValue(0)> _
            Public Property IdTipoDocumento() As Integer
                Get
                    Return _IdTipoDocumento
                End Get
                Set(ByVal value As Integer)
                    _IdTipoDocumento = value
                End Set
            End Property

            ''' <summary>
            ''' Content serialization makes the designer write out the items inside the collection
            ''' rather than replace the collection object itself.
            ''' </summary>
            <Category("Varios (otros)"), Browsable(True),
            Description("Indica los ToolStripButton que salen en acciones."),
            DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
            Public Property BotonesAcciones As ToolStripButtonColeccion
                Set(ByVal value As ToolStripButtonColeccion)
                    myToolStripButtonColeccion = value
                End Set
                Get
                    Return myToolStripButtonColeccion
                End Get
            End Property

            ''' <summary>
            ''' Hidden from the property grid and only settable from code.
            ''' </summary>
            <Description("Indica el formulario de búsqueda asociado al modi se cerrará al cerrar el todos los modi"), Browsable(False), Category("Varios"),
            DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
            Public Property CerrarFormularioBusqueda As Boolean ' Usado para los modificacion que son Subform

#End Region

            ''' <summary>
            ''' Order matters here. The access type and query thread must exist before the
            ''' initialization hooks run, and the stored configuration must be loaded before the
            ''' filters and PostInicializacion.
            ''' </summary>
            Public Sub GalvaraFormBusqueda20_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
                ' Drawing of the filters group box and the main grid is suspended while the form
                ' is built. Each call is skipped when its control is Nothing.
                If myGroupBoxFiltros IsNot Nothing Then SuspendDrawing(myGroupBoxFiltros)
                If GridPrincipal IsNot Nothing Then SuspendDrawing(GridPrincipal)

                ' This check reads the design-time lateral values. The permission read in
                ' CargarConfiguracionFormulario runs later, so it can change LateralDobleClick and
                ' the check is repeated after it.
                If Not GLOBAL_TiempoDiseno AndAlso Me.bHabilitarFormularioModificacionEnLateral AndAlso bLateralDobleClick Then AddHandler myDataGridView.DoubleClick, AddressOf myDataGridView_DoubleClick

                ' Example: with Heredar requested and GLOBAL_TipoAccesoDatosFormulario set to
                ' Personalizado, the effective type is Personalizado. If the global setting is
                ' also Heredar, the effective type is Directo. Directo and Personalizado are
                ' copied unchanged.
                Select Case Me.iTipoAccesoDatosInterno
                    Case TipoAccesoDatosFormulario.Heredar
                        Select Case GLOBAL_TipoAccesoDatosFormulario
                            Case TipoAccesoDatosFormulario.Heredar : iTipoAccesoDatos = TipoAccesoDatosFormulario.Directo
                            Case Else : iTipoAccesoDatos = GLOBAL_TipoAccesoDatosFormulario
                        End Select
                    Case TipoAccesoDatosFormulario.Directo : iTipoAccesoDatos = TipoAccesoDatosFormulario.Directo
                    Case TipoAccesoDatosFormulario.Personalizado : iTipoAccesoDatos = TipoAccesoDatosFormulario.Personalizado
                End Select


                ' Directo builds a ThreadConsulta over ProcSelect and myDataTable and attaches the
                ' grid, button, progress bar and record label to it. Personalizado builds a
                ' ThreadBasico that runs CargarDatos with argument 0.
                Select Case iTipoAccesoDatos
                    Case TipoAccesoDatosFormulario.Directo
                        myThreadConsulta = New ThreadConsulta(Me, ProcSelect, myDataTable)
                        myThreadConsulta.DataGridView = myDataGridView
                        myThreadConsulta.Button = myButtonBuscar
                        myThreadConsulta.ToolStripProgressBar = myToolStripProgressBar
                        myThreadConsulta.ToolStripStatusLabel = myToolStripStatusLabelRegistros
                        myThreadConsulta.FormatearColumnas = True

                    Case TipoAccesoDatosFormulario.Personalizado
                        myThreadBasico = New ThreadBasico(Me, AddressOf CargarDatos, 0)

                End Select

                'Esta propiedad al quedar a True abrirá los modi en un SubForm
                If GLOBAL_IdAplicacion = 2 AndAlso Me.Parent Is Nothing Then AbrirFormulariosModificacionComoModales = True

                'Rutinas que realizan tareas comunes para todos los formularios del sistema
                PreInicializacionInterna()

                'Pre-inicialización de formularios
                PreInicializacion()

                EstablecerManejadoresAcciones()
                EstablecerToolTipsBotonBuscar()

                'Adaptaciones necesarios antes de inicializar
                InicializaFormulario(Me, VersionFormulario.Version20)

                'Cargar la configuración del formulario
                CargarConfiguracionFormulario()
                ' RemoveHandler before AddHandler keeps the handler attached exactly once, whether
                ' or not the earlier check already attached it. Removing a handler that is not
                ' attached does nothing.
                If Not GLOBAL_TiempoDiseno AndAlso Me.bHabilitarFormularioModificacionEnLateral AndAlso bLateralDobleClick Then
                    RemoveHandler myDataGridView.DoubleClick, AddressOf myDataGridView_DoubleClick
                    AddHandler myDataGridView.DoubleClick, AddressOf myDataGridView_DoubleClick
                End If

                'Cargar la configuración de los filtros
                CargarConfiguracionFiltros(myGroupBoxFiltros)

                'Inicializaciones posteriores de formularios
                PostInicializacion()

                Me.VerLinkBusquedaAvanzada()

                Me.CargaToolTipTextTeclasRapidas()

                Me.ComprobarSoloLectura()

            End Sub

            ''' <summary>
            ''' Records the designer size and position, then applies stored configuration.
            ''' GLOBAL_IdAplicacion 2 with a non-null GLOBAL_ConfiguracionGrids uses the dynamic,
            ''' per-grid path, and any other case uses the static, per-form path. Finally it reads
            ''' the lateral-panel permission. Errors in the first part are logged, and the shared
            ''' filters are always reset.
            ''' </summary>
            Private Sub CargarConfiguracionFormulario()

                Dim dt As DataTable
                Dim c, v As String

                Try
                    'Obtiene los valores del tamaño por defecto
                    Me.Ancho = Me.Width
                    Me.Alto = Me.Height
                    Me.Posicion = Me.Location


                    'Carga la configuración nueva (sistema actualizado: configuración dinámica)
                    If GLOBAL_IdAplicacion = 2 AndAlso Not IsNullOrNothing(GLOBAL_ConfiguracionGrids) Then
                        ' IsNullOrNothing supplies 0 when IdApariencia has no value, so any value
                        ' of zero or less falls back to the form's default configuration, filtered
                        ' by form name and predeterminada=1.
                        If CInt(IsNullOrNothing(Me.IdApariencia, 0)) > 0 Then
                            GLOBAL_ConfiguracionGrids.DefaultView.RowFilter = "IdConfiguracionGrid = " & Me.IdApariencia
                        Else
                            GLOBAL_ConfiguracionGrids.DefaultView.RowFilter = "formulario = '" & Me.Name & "' and predeterminada=1"
                        End If

                        ' If no grid configuration matches, no size, position or OcultarFiltros
                        ' value is applied. When several rows match, only the first row's
                        ' IdConfiguracionGrid is used.
                        If GLOBAL_ConfiguracionGrids.DefaultView.ToTable.Rows.Count > 0 Then

                            If GLOBAL_ConfiguracionFormulario IsNot Nothing Then
                                ' Narrows the form configuration to this form and the selected
                                ' grid configuration. Each matching row is a Clave/Valor pair.
                                GLOBAL_ConfiguracionFormulario.DefaultView.RowFilter = "Formulario = '" & Me.Name & "' and IdConfiguracionGrid = " & CInt(GLOBAL_ConfiguracionGrids.DefaultView.ToTable.Rows(0)("IdConfiguracionGrid")).ToString
                                dt = GLOBAL_ConfiguracionFormulario.DefaultView.ToTable()
                                If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                                    For Each row As DataRow In dt.Rows
                                        c = CogeTextoSinNulos(row("Clave"))
                                        v = CogeTextoSinNulos(row("Valor"))
                                        ' Keys other than Alto, Ancho, Posicion and OcultarFiltros
                                        ' are ignored. A value that CInt or CBool cannot convert
                                        ' throws and jumps to the outer Catch, so the remaining
                                        ' rows and the lateral permission read are skipped.
                                        If IdControlFondo = 0 AndAlso c = "Alto" Then
                                            Me.Height = CInt(v)
                                        ElseIf IdControlFondo = 0 AndAlso c = "Ancho" Then
                                            Me.Width = CInt(v)
                                        ElseIf IdControlFondo = 0 AndAlso c = "Posicion" Then
                                            ' The value is split at the first comma: X is read
                                            ' from the text up to and including it, and Y from the
                                            ' text after it. For "120,45", InStr returns 4, so Y
                                            ' comes from Right(v, 2) = "45".
                                            Me.Location = New System.Drawing.Point(CInt(Strings.Left(v, InStr(v, ",", CompareMethod.Binary))), CInt(Strings.Right(v, Len(v) - InStr(v, ",", CompareMethod.Binary))))
                                        ElseIf c = "OcultarFiltros" AndAlso CBool(v) Then
                                            ' A true OcultarFiltros turns off the attenuation
                                            ' effect and then calls Filtrar with no sender or
                                            ' arguments.
                                            Me.RealizarEfectoAtenuacion = False
                                            Me.Filtrar(Nothing, Nothing)
                                        End If
                                    Next
                                End If
                                ' These DataTables are shared globals, and DefaultView belongs to
                                ' the table. Resetting the filter here stops this form's selection
                                ' from leaking into other forms that read the same view.
                                GLOBAL_ConfiguracionFormulario.DefaultView.RowFilter = String.Empty
                            End If

                            GLOBAL_ConfiguracionGrids.DefaultView.RowFilter = String.Empty

                        End If

                        'Carga la configuración antigua (sistema antiguo: configuración estática)
                    Else
                        ' The static path runs only when the table has rows. It filters by form
                        ' name alone and applies Alto, Ancho and Posicion whatever IdControlFondo
                        ' is. OcultarFiltros is not read in this path.
                        If GLOBAL_ConfiguracionFormulario IsNot Nothing AndAlso GLOBAL_ConfiguracionFormulario.Rows.Count > 0 Then

                            'ojo formularios con aparaciones almacenadas por usuario por definir
                            GLOBAL_ConfiguracionFormulario.DefaultView.RowFilter = "Formulario = '" & Me.Name & "'"
                            dt = GLOBAL_ConfiguracionFormulario.DefaultView.ToTable()
                            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                                For Each row As DataRow In dt.Rows
                                    c = CogeTextoSinNulos(row("Clave"))
                                    v = CogeTextoSinNulos(row("Valor"))
                                    If c = "Alto" Then
                                        Me.Height = CInt(v)
                                    ElseIf c = "Ancho" Then
                                        Me.Width = CInt(v)
                                    ElseIf c = "Posicion" Then
                                        ' Parsed the same way as in the dynamic path: X from the
                                        ' text up to the first comma and Y from the text after it.
                                        Me.Location = New System.Drawing.Point(CInt(Strings.Left(v, InStr(v, ",", CompareMethod.Binary))), CInt(Strings.Right(v, Len(v) - InStr(v, ",", CompareMethod.Binary))))
                                    End If
                                Next
                            End If
                            GLOBAL_ConfiguracionFormulario.DefaultView.RowFilter = String.Empty

                        End If
                    End If

                    ' A failure of the permission query or of reading its row is swallowed without
                    ' logging, and Load continues.
                    Try
                        'Carga la configuracion de PaneLateralModificacion en función de los permisos (el permiso puede estar a 1 o 2)
                        If HabilitarFormularioModificacionEnLateral Then
                            Dim gParam As New GestorParametros
                            With gParam
                                .Add("@IdUsuario", GLOBAL_IdUsuario)
                                .Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)
                                .Add("@Formulario", Me.Name)
                                .Add("@Clave", "ModoVisualizacion")
                                Dim dr As DataRow = SelectRegistro("up_ConfiguracionFormularios_Select", gParam)
                                If dr IsNot Nothing Then
                                    LateralBotonModificar = (dr("Valor").ToString = "1")
                                    LateralBotonNuevo = (dr("Valor").ToString = "1")
                                    LateralBotonVer = (dr("Valor").ToString = "1")
                                    LateralDobleClick = (dr("Valor").ToString = "1")
                                End If
                            End With
                        End If
                    Catch ex As Exception

                    End Try

                Catch ex As Exception
                    ' Logs the exception with this form and lets Load continue with whatever
                    ' values were applied before the failure.
                    ControlErrores.Log(ex, Me)
                Finally
                    ' Runs even after an exception, so a failure midway never leaves a filtered
                    ' view on the shared tables.
                    If GLOBAL_ConfiguracionGrids IsNot Nothing Then GLOBAL_ConfiguracionGrids.DefaultView.RowFilter = String.Empty
                    If GLOBAL_ConfiguracionFormulario IsNot Nothing Then GLOBAL_ConfiguracionFormulario.DefaultView.RowFilter = String.Empty
                End Try

            End Sub

        End Class

    End Class

End Namespace
