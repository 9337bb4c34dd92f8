' Sets up the application's main window. When it loads outside design time, it finds or creates
' the open-windows bar and publishes the bar, the menu strip and the form itself through shared
' GLOBAL_ variables. Load then applies menu security, styles the status labels, translates the
' menus, reads the file-module settings and loads the background image. When first shown, the form
' posts update notices, may start a watcher on the downloads folder and hooks handlers onto the
' submenu items. Closing asks for confirmation unless it is forced or a debugger is attached, and
' after closing the temporary folder is emptied. Most steps sit in Try blocks that swallow errors,
' so a failing step does not stop the blocks after it.
Imports System.IO
Imports Recursos.Comun.Datos
Imports Recursos.Comun.Seguridad
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Infragistics
Imports Infragistics.Win.UltraWinGrid
Imports Excel = Microsoft.Office.Interop.Excel
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.ComponentModel
Imports Infragistics.Win
Imports System.ComponentModel.Design
Imports Recursos.Comun
Imports System.Data.SqlTypes
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Reflection
Imports System.Runtime.Serialization.Formatters.Binary


Namespace Comun


Partial Public Class ControlUX


    Partial Public Class GalvaraFormPrincipal
        Inherits ControlUX.GalvaraForm


#Region " Variables, Enumeraciones, Estructuras, ... "

        Private iFlowLayoutPanelWidth As Integer = 35
        ''' <summary>
        ''' Protected so a derived form can set it to False before Load runs; Load then neither
        ''' reads the stored background image nor hooks the change-background menu's Click handler.
        ''' </summary>
        Protected bUsarConfiguracionParaCargarImagenFondo As Boolean = True

#End Region

#Region " Propiedades "

#Region " Barra de estado "

        ''' <summary>
        ''' Each of these properties only stores or returns a menu item or status control assigned
        ''' from outside; Load tests each of the ones it uses for Nothing, so they can be left
        ''' unset.
        ''' </summary>
        <Description("Obtiene o establece el menú de ordenar."), _
        Category("Varios (controles)"), Browsable(True)> _
        Public Property MenuOrdenar() As System.Windows.Forms.ToolStripMenuItem
            Get
                Return myMenuOrdenar
            End Get
            Set(ByVal Value As System.Windows.Forms.ToolStripMenuItem)
                myMenuOrdenar = Value
            End Set
        End Property

        <Description("Obtiene o establece el menú de configurar conexión."), _
        Category("Varios (controles)"), Browsable(True)> _
        Public Property MenuConfigurarConexion() As System.Windows.Forms.ToolStripMenuItem
            Get
                Return myMenuConfigurarConexion
            End Get
            Set(ByVal Value As System.Windows.Forms.ToolStripMenuItem)
                myMenuConfigurarConexion = Value
            End Set
        End Property

        <Description("Obtiene o establece el menú de actualizar programa."), _
        Category("Varios (controles)"), Browsable(True)> _
        Public Property MenuActualizarPrograma() As System.Windows.Forms.ToolStripMenuItem
            Get
                Return myMenuActualizarPrograma
            End Get
            Set(ByVal Value As System.Windows.Forms.ToolStripMenuItem)
                myMenuActualizarPrograma = Value
            End Set
        End Property

        <Description("Obtiene o establece el menú de ayuda del programa."), _
        Category("Varios (controles)"), Browsable(True)> _
        Public Property MenuAyudaPrograma() As System.Windows.Forms.ToolStripMenuItem
            Get
                Return myMenuAyudaPrograma
            End Get
            Set(ByVal Value As System.Windows.Forms.ToolStripMenuItem)
                myMenuAyudaPrograma = Value
            End Set
        End Property

        <Description("Obtiene o establece el menú de acerca de."), _
        Category("Varios (controles)"), Browsable(True)> _
        Public Property MenuAcercaDe() As System.Windows.Forms.ToolStripMenuItem
            Get
                Return myMenuAcercaDe
            End Get
            Set(ByVal Value As System.Windows.Forms.ToolStripMenuItem)
                myMenuAcercaDe = Value
            End Set
        End Property

        <Description("Obtiene o establece el menú de Galvara que solo se mostrará cuando entra el programador."), _
        Category("Varios (controles)"), Browsable(True)> _
        Public Property MenuGalvara() As System.Windows.Forms.ToolStripMenuItem
            Get
                Return myMenuGalvara
            End Get
            Set(ByVal Value As System.Windows.Forms.ToolStripMenuItem)
                myMenuGalvara = Value
            End Set
        End Property

        <Description("Obtiene o establece el contenedor de barras de estado."), _
        Category("Varios (controles)"), Browsable(True)> _
        Public Property StatusStrip() As System.Windows.Forms.StatusStrip
            Get
                Return myStatusStrip
            End Get
            Set(ByVal Value As System.Windows.Forms.StatusStrip)
                myStatusStrip = Value
            End Set
        End Property

        <Description("Obtiene o establece la etiqueta de servidor."), _
        Category("Varios (controles)"), Browsable(True)> _
       Public Property StatusLabelServidor() As System.Windows.Forms.ToolStripStatusLabel
            Get
                Return myStatusLabelServidor
            End Get
            Set(ByVal Value As System.Windows.Forms.ToolStripStatusLabel)
                myStatusLabelServidor = Value
            End Set
        End Property

        <Description("Obtiene o establece la etiqueta de usuario."), _
        Category("Varios (controles)"), Browsable(True)> _
       Public Property StatusLabelUsuario() As System.Windows.Forms.ToolStripStatusLabel
            Get
                Return myStatusLabelUsuario
            End Get
            Set(ByVal Value As System.Windows.Forms.ToolStripStatusLabel)
                myStatusLabelUsuario = Value
            End Set
        End Property

        <Description("Obtiene o establece la etiqueta de avisos."), _
        Category("Varios (controles)"), Browsable(True)> _
       Public Property StatusLabelAvisos() As System.Windows.Forms.ToolStripStatusLabel
            Get
                Return myStatusLabelAvisos
            End Get
            Set(ByVal Value As System.Windows.Forms.ToolStripStatusLabel)
                myStatusLabelAvisos = Value
            End Set
        End Property

#End Region

#End Region

#Region " Constructores "

        ''' <summary>
        ''' Records once, at construction, whether a debugger is attached. Load uses this stored
        ''' value for menu visibility, while Shown and FormClosing query Debugger.IsAttached again
        ''' when they run. A failure here leaves bModoDepuracion unchanged.
        ''' </summary>
        Public Sub New()

            Try
                bModoDepuracion = System.Diagnostics.Debugger.IsAttached
            Catch
            End Try

        End Sub

#End Region

#Region " Métodos "

#Region " Eventos controles "

        ''' <summary>
        ''' Ctrl+Alt+B removes the background image and blanks the first row of the
        ''' RutaFondoPantalla table in the saved configuration, so the next start loads no image. As
        ''' with any form KeyDown, it fires only when the form itself has focus or KeyPreview is on.
        ''' Errors are swallowed, so the image can disappear on screen even if saving the
        ''' configuration fails.
        ''' </summary>
        Private Sub GalvaraFormPrincipal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
            Try
                If e.Modifiers = Keys.Control + Keys.Alt AndAlso e.KeyCode = Keys.B Then
                    BackgroundImage = Nothing
                    Dim ds As DataSet = Configuracion.Cargar()
                    ds.Tables.Item("RutaFondoPantalla").Rows(0).Item("Valor") = String.Empty
                    Configuracion.Guardar(ds)
                End If
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Setup runs only at run time (GLOBAL_TiempoDiseno not True) and is split into four Try
        ''' blocks, so an exception abandons the rest of its own block but not the blocks that
        ''' follow.
        ''' </summary>
        Private Sub GalvaraFormPrincipal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
            If GLOBAL_TiempoDiseno <> True Then


                Try
                    Dim objBarraVentanasAbiertas As BarraVentanasAbiertas
                    ' Only direct children are searched. The first BarraVentanasAbiertas found is
                    ' reused; otherwise a new one is built, docked at the top and locked against
                    ' reordering, merging and dropping.
                    For Each objControl As System.Windows.Forms.Control In Me.Controls
                        objBarraVentanasAbiertas = TryCast(objControl, BarraVentanasAbiertas)
                        If objBarraVentanasAbiertas IsNot Nothing Then
                            myBarraVentanasAbiertas = objBarraVentanasAbiertas
                            Exit For
                        End If
                    Next

                    If myBarraVentanasAbiertas Is Nothing Then
                        myBarraVentanasAbiertas = New BarraVentanasAbiertas()
                        myBarraVentanasAbiertas.Dock = DockStyle.Top
                        myBarraVentanasAbiertas.GripStyle = ToolStripGripStyle.Hidden
                        myBarraVentanasAbiertas.AllowItemReorder = False
                        myBarraVentanasAbiertas.AllowMerge = False
                        myBarraVentanasAbiertas.AllowDrop = False

                        Me.Controls.Add(myBarraVentanasAbiertas)
                    End If

                    ' These globals let other code reach the open-windows bar, the main menu and
                    ' this instance. They are set before the security step below, which reads
                    ' GLOBAL_BarraVentanasAbiertas.
                    GLOBAL_BarraVentanasAbiertas = myBarraVentanasAbiertas
                    GLOBAL_MenuStrip = myMenuStrip
                    GLOBAL_FormularioPrincipalInstancia = Me

                    ControlUX.CargaIconosMenuPrincipal(myMenuStrip)
                Catch
                End Try

                Try
                    ' The master-user result is kept in a field because
                    ' AsignarEventoMenuAccionado, run later from Shown, uses it to decide whether
                    ' leaf menu clicks are logged.
                    bUsandoUsuarioMaestro = ComprobarUsuarioMaestro()

                    ' Menu permissions are applied only when form security is enabled and the user
                    ' is not the master user.
                    If GLOBAL_OpcionSeguridadFormulario = ControlUX.ComprobarSeguridadFormulario.Habilitado AndAlso
                       bUsandoUsuarioMaestro = False Then
                        ' The first item of the open-windows bar is passed to CargaMenu only when
                        ' it is a ToolStripSplitButton, compared by type name. An empty bar or any
                        ' other first item passes Nothing instead.
                        If (GLOBAL_BarraVentanasAbiertas IsNot Nothing AndAlso
                            GLOBAL_BarraVentanasAbiertas.Items.Count > 0) AndAlso
                           TypeName(GLOBAL_BarraVentanasAbiertas.Items(0)) = "ToolStripSplitButton" Then

                            Seguridad.CargaMenu(myMenuStrip, GLOBAL_BarraVentanasAbiertas.Items(0))
                        Else
                            Seguridad.CargaMenu(myMenuStrip, Nothing)
                        End If
                    End If
                Catch
                    ' If applying permissions fails, the whole menu strip is hidden rather than
                    ' left showing unfiltered options.
                    myMenuStrip.Visible = False
                End Try

                Try
                    ' When GLOBAL_OnixPro is True the server label is hidden, though it is still
                    ' styled below.
                    If GLOBAL_OnixPro = True AndAlso myStatusLabelServidor IsNot Nothing Then
                        myStatusLabelServidor.Visible = False
                    End If

                    ' The Galvara and connection-setup menus are visible only when a debugger was
                    ' attached at construction. Change-background and exit are always shown.
                    If myMenuGalvara IsNot Nothing Then myMenuGalvara.Visible = bModoDepuracion
                    If myMenuConfigurarConexion IsNot Nothing Then myMenuConfigurarConexion.Visible = bModoDepuracion
                    If myMenuCambiarFondo IsNot Nothing Then myMenuCambiarFondo.Visible = True
                    If myMenuSalir IsNot Nothing Then myMenuSalir.Visible = True

                    If myStatusLabelServidor IsNot Nothing Then
                        ' Both connection labels get an image from the shared resource manager and
                        ' a fixed prefix text, with the image before the text and automatic
                        ' sizing.
                        myStatusLabelServidor.Image = CType(GLOBAL_ResourceManager.GetObject("Conectar16"), System.Drawing.Image)
                        myStatusLabelServidor.ImageAlign = ContentAlignment.MiddleLeft
                        myStatusLabelServidor.ImageScaling = ToolStripItemImageScaling.SizeToFit
                        myStatusLabelServidor.Text = "Conectado a:"
                        myStatusLabelServidor.TextAlign = ContentAlignment.MiddleLeft
                        myStatusLabelServidor.TextImageRelation = TextImageRelation.ImageBeforeText
                        myStatusLabelServidor.AutoToolTip = True
                        myStatusLabelServidor.AutoSize = True
                    End If

                    If myStatusLabelUsuario IsNot Nothing Then
                        myStatusLabelUsuario.Image = CType(GLOBAL_ResourceManager.GetObject("Persona16"), System.Drawing.Image)
                        myStatusLabelUsuario.ImageAlign = ContentAlignment.MiddleLeft
                        myStatusLabelUsuario.ImageScaling = ToolStripItemImageScaling.SizeToFit
                        myStatusLabelUsuario.Text = "Conectado como:"
                        myStatusLabelUsuario.TextAlign = ContentAlignment.MiddleLeft
                        myStatusLabelUsuario.TextImageRelation = TextImageRelation.ImageBeforeText
                        myStatusLabelUsuario.AutoToolTip = True
                        myStatusLabelUsuario.AutoSize = True
                    End If

                    If myStatusLabelAvisos IsNot Nothing Then
                        myStatusLabelAvisos.ImageAlign = ContentAlignment.MiddleLeft
                        myStatusLabelAvisos.ImageScaling = ToolStripItemImageScaling.SizeToFit
                        ' The notices label starts with no text or image; Shown fills it if an
                        ' update notice applies.
                        myStatusLabelAvisos.Text = String.Empty
                        myStatusLabelAvisos.TextAlign = ContentAlignment.MiddleLeft
                        myStatusLabelAvisos.TextImageRelation = TextImageRelation.ImageBeforeText
                        myStatusLabelAvisos.AutoToolTip = True
                        myStatusLabelAvisos.AutoSize = True
                    End If

                    ' Session information is refreshed only after the labels above have been
                    ' configured.
                    ActualizarInformacionSesion()

                    ' The side tool container is built only when
                    ' GLOBAL_MostrarContenedorHerramientas is True; derived forms may override
                    ' InicializarContenedorHerramientas.
                    If GLOBAL_MostrarContenedorHerramientas = True Then
                        InicializarContenedorHerramientas()
                    End If

                    ' Menus are translated before Inicializacion, so a derived form's override
                    ' sees the final texts and can still change them. Because both calls share
                    ' this Try, an exception in any earlier step of this block skips them.
                    TraducirMenus()

                    Inicializacion()
                Catch
                End Try

                Try
                    ' File-module settings come from the first row returned by
                    ' up_ArchivosConfiguracion_Select; if no rows come back, the globals keep
                    ' their current values. Nulls fall back to 1 for the storage type and to empty
                    ' strings for the text settings.
                    If GLOBAL_ArchivosModuloActivo = True Then
                        With Datos.Select("up_ArchivosConfiguracion_Select")
                            If .Rows.Count > 0 Then
                                With .Rows(0)
                                    GLOBAL_ArchivosTipoAlmacenamientoActual = Datos.IsNull(.Item("TipoAlmacenamientoActual"), 1)
                                    GLOBAL_ArchivosDireccionDestino = Datos.IsNull(.Item("RutaDestino"), String.Empty)
                                    GLOBAL_ArchivosDireccionWeb = Datos.IsNull(.Item("DireccionWeb"), String.Empty)
                                    GLOBAL_ArchivosPaginaWebSubir = Datos.IsNull(.Item("PaginaWebSubir"), String.Empty)
                                    GLOBAL_ArchivosServidorFtp = Datos.IsNull(.Item("ServidorFtp"), String.Empty)
                                    GLOBAL_ArchivosUsuarioFtp = Datos.IsNull(.Item("UsuarioFtp"), String.Empty)
                                    GLOBAL_ArchivosContrasenaFtp = Datos.IsNull(.Item("ContrasenaFtp"), String.Empty)

                                    ' Columns that a result set may lack are checked with
                                    ' Columns.Contains, and their globals stay untouched when a
                                    ' column is absent. Each flag maps 0 or null to False and any
                                    ' other integer to True; for example, ActivarEtiquetas = 2
                                    ' gives True.
                                    If .Table.Columns.Contains("ActivarEtiquetas") Then
                                        GLOBAL_ActivarEtiquetas = IIf(CInt(Datos.IsNullOrNothing(.Item("ActivarEtiquetas"), 0)) = 0, False, True)
                                        GLOBAL_ImprimirEtiquetasAlGuardar = IIf(CInt(Datos.IsNullOrNothing(.Item("ImprimirEtiquetasAlGuardar"), 0)) = 0, False, True)
                                        GLOBAL_EtiquetasCogerCodigoBarrasAnterior = IIf(CInt(Datos.IsNullOrNothing(.Item("EtiquetasCogerCodigoBarrasAnterior"), 0)) = 0, False, True)
                                    End If

                                    If .Table.Columns.Contains("ArbolDirectoriosFTP") Then
                                        GLOBAL_ArbolDirectoriosFTP = Datos.IsNull(.Item("ArbolDirectoriosFTP"), String.Empty)
                                    End If
                                End With
                            End If
                        End With
                    End If
                    ' The change-background Click handler is hooked here, next to the image load,
                    ' so both depend on the same flag.
                    If bUsarConfiguracionParaCargarImagenFondo = True Then
                        Dim dsConfig As DataSet = Configuracion.Cargar()
                        CargarImagenFondo(dsConfig)
                        AddHandler myMenuCambiarFondo.Click, AddressOf myMenuCambiarFondo_Click
                    End If


                Catch
                End Try

                ' An empty display name keeps the title already set on the form.
                If GLOBAL_NombreAplicacionMostrar <> String.Empty Then
                    Me.Text = GLOBAL_NombreAplicacionMostrar
                End If

            End If
        End Sub

        ''' <summary>
        ''' Update notices and the downloads watcher are handled only when no debugger is attached;
        ''' the menu event wiring after them runs in both cases. Any exception is logged through
        ''' ControlErrores.Log and skips the steps that remain.
        ''' </summary>
        Private Sub GalvaraFormPrincipal_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
            Try
                If Debugger.IsAttached = False Then
                    Dim ds As New DataSet

                    ' Optional updates take precedence: the failed-check notice appears only when
                    ' no optional updates are flagged.
                    If myStatusLabelAvisos IsNot Nothing AndAlso Declaraciones.GLOBAL_ExistenActualizacionesOpcionales = True Then
                        myStatusLabelAvisos.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("AtencionVerde16"), System.Drawing.Image)
                        myStatusLabelAvisos.Text = ControlUX.CogerRecurso("TextoAvisoActualizacionesOpcionales", "Existen actualizaciones opcionales para el programa", Assembly.GetExecutingAssembly(), "Recursos.RecursosGalvara")

                    ElseIf myStatusLabelAvisos IsNot Nothing AndAlso Declaraciones.GLOBAL_ComprobacionActualizacionesFallida = True Then
                        myStatusLabelAvisos.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Atencion16"), System.Drawing.Image)
                        myStatusLabelAvisos.Text = ControlUX.CogerRecurso("TextoAvisoActualizacionesNoComprobadas", "No se han podido comprobar las actualizaciones del programa", Assembly.GetExecutingAssembly(), "Recursos.RecursosGalvara")
                    End If

                    Try
                        ' If the update settings file cannot be read, only the downloads watcher
                        ' below is skipped; the menu event wiring further down still runs.
                        ds.ReadXml(WindowsAPI.CogerRutaArchivosPrograma + "\Galvara Ingeniería Avanzada S.L\Actualizador\" + GLOBAL_ArchivoConfiguracionActualizacion)
                    Catch
                    End Try

                    ' The watcher starts only when the update settings hold a ServidorAccesoRemoto
                    ' table whose first row's Valor converts to 1. If that table has no rows,
                    ' Rows(0) throws; the outer Catch logs this, and the menu wiring below is
                    ' skipped.
                    If ds.Tables.Contains("ServidorAccesoRemoto") AndAlso CInt(ds.Tables("ServidorAccesoRemoto").Rows(0).Item("Valor")) = 1 Then
                        myFileSystemWatcher = New FileSystemWatcher()
                        ' An empty Filter watches every file in the downloads folder.
                        ' SynchronizingObject = Me makes the watcher's events run on this form's
                        ' UI thread.
                        myFileSystemWatcher.Path = GLOBAL_Ruta + GLOBAL_RutaParcialDescargas
                        myFileSystemWatcher.Filter = String.Empty
                        myFileSystemWatcher.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName Or NotifyFilters.Attributes Or NotifyFilters.Size Or NotifyFilters.LastWrite Or NotifyFilters.LastAccess Or NotifyFilters.CreationTime Or NotifyFilters.Security
                        myFileSystemWatcher.SynchronizingObject = Me
                        myFileSystemWatcher.EnableRaisingEvents = True
                    End If
                End If

                ' Recorremos los controles del menú principal para asignarles los eventos necesarios
                For Each objMenu As ToolStripItem In myMenuStrip.Items
                    Dim objMenuItem As ToolStripMenuItem

                    objMenuItem = TryCast(objMenu, ToolStripMenuItem)

                    If objMenuItem IsNot Nothing Then
                        ' Only ToolStripMenuItem entries of the strip are passed on. The top-level
                        ' items get no handlers themselves; only their descendants do.
                        AsignarEventoMenuAccionado(objMenuItem)
                    End If

                Next

            Catch ex As Exception
                ControlErrores.Log(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' Empties the temporary folder after the form closes, deleting files first and then each
        ''' subfolder with its contents. The first file or folder that cannot be deleted silently
        ''' ends the cleanup and leaves the rest in place.
        ''' </summary>
        Public Overridable Sub GalvaraFormPrincipal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
            Try
                Dim diTemp As New DirectoryInfo(WindowsAPI.CogerCarpetaTemporalGalvara)
                For Each fi As FileInfo In diTemp.GetFiles()
                    fi.Delete()
                Next

                For Each di As DirectoryInfo In diTemp.GetDirectories()
                    di.Delete(True)
                Next
            Catch
            End Try
        End Sub

#End Region

        ''' <summary>
        ''' Each text is looked up by key in RecursosGalvara.dll under GLOBAL_Ruta, with the
        ''' Spanish literal as fallback. Menus left as Nothing are skipped. The update notices in
        ''' Shown read from the executing assembly instead.
        ''' </summary>
        Private Sub TraducirMenus()
            If myMenuCambiarContrasena IsNot Nothing Then
                myMenuCambiarContrasena.Text = ControlUX.CogerRecurso("TextoMenuCambiarContraseña", "Cambiar contraseña", _
                                                                      Declaraciones.GLOBAL_Ruta + "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
            End If
            If myMenuSalir IsNot Nothing Then
                myMenuSalir.Text = ControlUX.CogerRecurso("TextoMenuSalir", "Salir", _
                                                          Declaraciones.GLOBAL_Ruta + "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
            End If
            If myMenuCambiarFondo IsNot Nothing Then
                myMenuCambiarFondo.Text = ControlUX.CogerRecurso("TextoMenuCambiarFondo", "Cambiar fondo", _
                                                                 Declaraciones.GLOBAL_Ruta + "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
            End If
            If myMenuCascada IsNot Nothing Then
                myMenuCascada.Text = ControlUX.CogerRecurso("TextoMenuCascada", "Cascada", _
                                                            Declaraciones.GLOBAL_Ruta + "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
            End If
            If myMenuMosaicoHorizontal IsNot Nothing Then
                myMenuMosaicoHorizontal.Text = ControlUX.CogerRecurso("TextoMenuMosaicoHorizontal", "Mosaico horizontal", _
                                                                      Declaraciones.GLOBAL_Ruta + "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
            End If
            If myMenuMosaicoVertical IsNot Nothing Then
                myMenuMosaicoVertical.Text = ControlUX.CogerRecurso("TextoMenuMosaicoVertical", "Mosaico vertical", _
                                                                    Declaraciones.GLOBAL_Ruta + "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
            End If
            If myMenuOrdenar IsNot Nothing Then
                myMenuOrdenar.Text = ControlUX.CogerRecurso("TextoMenuOrdenar", "Ordenar", _
                                                            Declaraciones.GLOBAL_Ruta + "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
            End If
            If myMenuConfigurarConexion IsNot Nothing Then
                myMenuConfigurarConexion.Text = ControlUX.CogerRecurso("TextoMenuConfigurarConexion", "Configurar conexión", _
                                                                       Declaraciones.GLOBAL_Ruta + "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
            End If
            If myMenuActualizarPrograma IsNot Nothing Then
                myMenuActualizarPrograma.Text = ControlUX.CogerRecurso("TextoMenuActualizarPrograma", "Actualizar programa", _
                                                                       Declaraciones.GLOBAL_Ruta + "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
            End If
            If myMenuAyudaPrograma IsNot Nothing Then
                myMenuAyudaPrograma.Text = ControlUX.CogerRecurso("TextoMenuAyudaPrograma", "Ayuda del programa", _
                                                                  Declaraciones.GLOBAL_Ruta + "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
            End If
            If myMenuAcercaDe IsNot Nothing Then
                myMenuAcercaDe.Text = ControlUX.CogerRecurso("TextoMenuAcercaDe", "Acerca de", _
                                                             Declaraciones.GLOBAL_Ruta + "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
            End If

        End Sub

        ''' <summary>
        ''' Walks the drop-down tree depth first. Every ToolStripMenuItem below the given menu gets
        ''' ClickMenu on both MouseEnter and Click. Leaves, which have no drop-down items, also get
        ''' ClickMenuRegistrarActividad unless the master user is logged in. For a menu A &gt; B
        ''' &gt; C, B gets ClickMenu on its two events and C gets ClickMenu plus the activity
        ''' handler. Separators and other item types are skipped. Handlers are added rather than
        ''' replaced, so each call adds another set.
        ''' </summary>
        Private Sub AsignarEventoMenuAccionado(ByVal menu As ToolStripMenuItem)
            Try
                For Each objMenuItem As ToolStripItem In menu.DropDownItems
                    Dim objMenuSubItem As ToolStripMenuItem

                    objMenuSubItem = TryCast(objMenuItem, ToolStripMenuItem)

                    If objMenuSubItem IsNot Nothing Then
                        AddHandler objMenuItem.MouseEnter, AddressOf ClickMenu
                        AddHandler objMenuItem.Click, AddressOf ClickMenu

                        If objMenuSubItem.DropDownItems.Count = 0 AndAlso bUsandoUsuarioMaestro = False Then
                            AddHandler objMenuItem.Click, AddressOf ClickMenuRegistrarActividad
                        End If

                        AsignarEventoMenuAccionado(objMenuSubItem)
                    End If
                Next
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Asks for confirmation only when closing is not forced (CerrarObligatorio) and no
        ''' debugger is attached; any answer other than Yes cancels the close. CerrarProcesos runs
        ''' on every close that goes ahead, on either path.
        ''' </summary>
        Public Overridable Sub GalvaraFormPrincipal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
            If CerrarObligatorio = False AndAlso Debugger.IsAttached = False Then
                If MsgBox(ControlUX.CogerRecurso("PreguntaCerrarPrograma", "¿Realmente quiere cerrar el programa?", Declaraciones.GLOBAL_Ruta + "\RecursosGalvara.dll", "Recursos.RecursosGalvara"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Confirmación") <> MsgBoxResult.Yes Then
                    e.Cancel = True
                Else
                    CerrarProcesos()
                End If
            Else
                CerrarProcesos()
            End If
        End Sub

        ''' <summary>
        ''' Builds the right-docked tool container with two labels, each tied to its own
        ''' NavegadorForm, and publishes the container and both labels through globals.
        ''' </summary>
        Public Overridable Sub InicializarContenedorHerramientas()
            Dim frmContenedor As NavegadorForm
            Dim frmContenedorAyuda As NavegadorForm
            Dim myContornoRedimensionableContenedorHerramientas As ControlUX.ContornoRedimensionable

            frmContenedor = New NavegadorForm()
            frmContenedorAyuda = New NavegadorForm()

            frmContenedor.MostrarBarraNavegacion = False

            myContenedorHerramientas = New ContenedorHerramientas()
            ' The local names are crossed. frmContenedorAyuda is attached to the Navegador label
            ' and stored as myFormularioNavegador. frmContenedor, with its navigation bar hidden,
            ' is attached to the Ayuda label and stored as myFormularioAyuda.
            myContenedorHerramientas.AnadirEtiqueta(ControlUX.CogerRecurso("TextoEtiquetaNavegador", "Navegador", Declaraciones.GLOBAL_Ruta + "\RecursosGalvara.dll", "Recursos.RecursosGalvara"), "Internet16", Color.NavajoWhite, EstiloPersonalizadoAplicacion.ColorFondoLabelVertical, True, frmContenedorAyuda)
            myContenedorHerramientas.AnadirEtiqueta(ControlUX.CogerRecurso("TextoEtiquetaAyuda", "Ayuda", Declaraciones.GLOBAL_Ruta + "\RecursosGalvara.dll", "Recursos.RecursosGalvara"), "Ayuda16", Color.NavajoWhite, EstiloPersonalizadoAplicacion.ColorFondoLabelVertical, True, frmContenedor)

            myFormularioAyuda = frmContenedor
            myFormularioNavegador = frmContenedorAyuda

            myContornoRedimensionableContenedorHerramientas = New ControlUX.ContornoRedimensionable(myContenedorHerramientas, True, False, False, False)

            ' Comprobamos si existe alguna imagen de fondo configurada para aplicarsela a los controles
            If EstiloPersonalizadoAplicacion.ImagenFondoFlowLayoutPanel = String.Empty Then
                ' No hay imagen de fondo, pondremos el color sólido
                myContenedorHerramientas.uxFlowLayoutPanel.BackColor = EstiloPersonalizadoAplicacion.ColorFondoFlowLayoutPanel
            Else
                ' Hay image de fondo, la cargamos
                myContenedorHerramientas.uxFlowLayoutPanel.BackgroundImage = CType(GLOBAL_ResourceManager.GetObject(EstiloPersonalizadoAplicacion.ImagenFondoFlowLayoutPanel), System.Drawing.Image)
                myContenedorHerramientas.uxFlowLayoutPanel.BackgroundImageLayout = EstiloPersonalizadoAplicacion.ImagenFondoFlowLayoutPanelEstilo
            End If

            myContenedorHerramientas.Dock = System.Windows.Forms.DockStyle.Right
            Me.Controls.Add(myContenedorHerramientas)
            GLOBAL_ContenedorHerramientas = myContenedorHerramientas
            ' The navigator and help labels are taken as the panel's first and second controls, so
            ' the two AnadirEtiqueta calls above must keep their order.
            GLOBAL_EtiquetaNavegador = myContenedorHerramientas.FlowLayoutPanel.Controls(0)
            GLOBAL_EtiquetaAyuda = myContenedorHerramientas.FlowLayoutPanel.Controls(1)
        End Sub

        ''' <summary>
        ''' Empty hook for derived forms, called at the end of Load's third setup block after the
        ''' menus are translated.
        ''' </summary>
        Public Overridable Sub Inicializacion()

        End Sub

#End Region

    End Class

End Class

End Namespace
