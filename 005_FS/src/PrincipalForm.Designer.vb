<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrincipalForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormPrincipal

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrincipalForm))
        Me.uxMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.archi = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuComercialesAcademias1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuAcademias = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuLugaresImparticion = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuCambiarContrasena = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.uxMenuSalir = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnugesplan = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuPlanesFormativos1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuPlanesFormativos = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuAccionesFormativas1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuAccionesFormativas = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuAlumnosElearning = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.uxMenuConsultaDocumentacion = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuConsultaDocumentacionCursos = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuConsultaCursosAccion = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuTareas1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuTareas = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuProyectos1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuProyectos = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuVentana = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuCambiarFondo = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuCascada = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuMosaicoHorizontal = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuMosaicoVertical = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuOrdenar = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuAyuda = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuControlErrores = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuConfigurarConexion = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuActualizarPrograma = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuAyuda1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuManualesAplicacion = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuAcercaDe = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuGalvara = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuEditorSeguridad = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.uxStatusLabelServidor = New System.Windows.Forms.ToolStripStatusLabel()
        Me.uxStatusLabelUsuario = New System.Windows.Forms.ToolStripStatusLabel()
        Me.uxStatusLabelAvisos = New System.Windows.Forms.ToolStripStatusLabel()
        Me.uxBarraVentanasAbiertas = New Recursos.BarraVentanasAbiertas()
        Me.uxMenuStrip.SuspendLayout()
        Me.uxStatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxMenuStrip
        '
        Me.uxMenuStrip.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.archi, Me.mnugesplan, Me.uxMenuTareas1, Me.uxMenuProyectos1, Me.uxMenuVentana, Me.uxMenuAyuda, Me.uxMenuGalvara})
        Me.uxMenuStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.uxMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.uxMenuStrip.MdiWindowListItem = Me.uxMenuVentana
        Me.uxMenuStrip.Name = "uxMenuStrip"
        Me.uxMenuStrip.ShowItemToolTips = True
        Me.uxMenuStrip.Size = New System.Drawing.Size(1016, 23)
        Me.uxMenuStrip.TabIndex = 0
        Me.uxMenuStrip.Text = "MenuStrip1"
        '
        'archi
        '
        Me.archi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxMenuComercialesAcademias1, Me.uxMenuCambiarContrasena, Me.uxSeparator1, Me.uxMenuSalir})
        Me.archi.Name = "archi"
        Me.archi.Size = New System.Drawing.Size(55, 17)
        Me.archi.Text = "Archivo"
        '
        'uxMenuComercialesAcademias1
        '
        Me.uxMenuComercialesAcademias1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxMenuAcademias, Me.uxMenuLugaresImparticion})
        Me.uxMenuComercialesAcademias1.Name = "uxMenuComercialesAcademias1"
        Me.uxMenuComercialesAcademias1.Size = New System.Drawing.Size(191, 22)
        Me.uxMenuComercialesAcademias1.Text = "Comerciales / academias"
        '
        'uxMenuAcademias
        '
        Me.uxMenuAcademias.Name = "uxMenuAcademias"
        Me.uxMenuAcademias.Size = New System.Drawing.Size(166, 22)
        Me.uxMenuAcademias.Text = "Academias"
        '
        'uxMenuLugaresImparticion
        '
        Me.uxMenuLugaresImparticion.Name = "uxMenuLugaresImparticion"
        Me.uxMenuLugaresImparticion.Size = New System.Drawing.Size(166, 22)
        Me.uxMenuLugaresImparticion.Tag = "Lugar16"
        Me.uxMenuLugaresImparticion.Text = "Lugares impartición"
        '
        'uxMenuCambiarContrasena
        '
        Me.uxMenuCambiarContrasena.Name = "uxMenuCambiarContrasena"
        Me.uxMenuCambiarContrasena.Size = New System.Drawing.Size(191, 22)
        Me.uxMenuCambiarContrasena.Tag = "CambiarContrasena16"
        Me.uxMenuCambiarContrasena.Text = "Cambiar contraseña"
        '
        'uxSeparator1
        '
        Me.uxSeparator1.Name = "uxSeparator1"
        Me.uxSeparator1.Size = New System.Drawing.Size(188, 6)
        '
        'uxMenuSalir
        '
        Me.uxMenuSalir.Name = "uxMenuSalir"
        Me.uxMenuSalir.Size = New System.Drawing.Size(191, 22)
        Me.uxMenuSalir.Tag = "SalirApp16"
        Me.uxMenuSalir.Text = "Salir"
        '
        'mnugesplan
        '
        Me.mnugesplan.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxMenuPlanesFormativos1, Me.uxMenuAccionesFormativas1, Me.uxMenuAlumnosElearning, Me.uxSeparator2, Me.uxMenuConsultaDocumentacion, Me.uxMenuConsultaCursosAccion})
        Me.mnugesplan.Name = "mnugesplan"
        Me.mnugesplan.Size = New System.Drawing.Size(104, 17)
        Me.mnugesplan.Text = "Gestión de planes"
        '
        'uxMenuPlanesFormativos1
        '
        Me.uxMenuPlanesFormativos1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxMenuPlanesFormativos})
        Me.uxMenuPlanesFormativos1.Name = "uxMenuPlanesFormativos1"
        Me.uxMenuPlanesFormativos1.Size = New System.Drawing.Size(213, 22)
        Me.uxMenuPlanesFormativos1.Tag = "Libro16"
        Me.uxMenuPlanesFormativos1.Text = "Planes formativos"
        '
        'uxMenuPlanesFormativos
        '
        Me.uxMenuPlanesFormativos.Name = "uxMenuPlanesFormativos"
        Me.uxMenuPlanesFormativos.Size = New System.Drawing.Size(159, 22)
        Me.uxMenuPlanesFormativos.Tag = "Libro16"
        Me.uxMenuPlanesFormativos.Text = "Planes formativos"
        '
        'uxMenuAccionesFormativas1
        '
        Me.uxMenuAccionesFormativas1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxMenuAccionesFormativas})
        Me.uxMenuAccionesFormativas1.Name = "uxMenuAccionesFormativas1"
        Me.uxMenuAccionesFormativas1.Size = New System.Drawing.Size(213, 22)
        Me.uxMenuAccionesFormativas1.Tag = "Proyecto16"
        Me.uxMenuAccionesFormativas1.Text = "Acciones formativas"
        '
        'uxMenuAccionesFormativas
        '
        Me.uxMenuAccionesFormativas.Name = "uxMenuAccionesFormativas"
        Me.uxMenuAccionesFormativas.Size = New System.Drawing.Size(170, 22)
        Me.uxMenuAccionesFormativas.Tag = "Proyecto16"
        Me.uxMenuAccionesFormativas.Text = "Acciones formativas"
        '
        'uxMenuAlumnosElearning
        '
        Me.uxMenuAlumnosElearning.Name = "uxMenuAlumnosElearning"
        Me.uxMenuAlumnosElearning.Size = New System.Drawing.Size(213, 22)
        Me.uxMenuAlumnosElearning.Text = "Alumnos e-learning"
        '
        'uxSeparator2
        '
        Me.uxSeparator2.Name = "uxSeparator2"
        Me.uxSeparator2.Size = New System.Drawing.Size(210, 6)
        '
        'uxMenuConsultaDocumentacion
        '
        Me.uxMenuConsultaDocumentacion.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxMenuConsultaDocumentacionCursos})
        Me.uxMenuConsultaDocumentacion.Name = "uxMenuConsultaDocumentacion"
        Me.uxMenuConsultaDocumentacion.Size = New System.Drawing.Size(213, 22)
        Me.uxMenuConsultaDocumentacion.Tag = "CarpetaAzulReloj16"
        Me.uxMenuConsultaDocumentacion.Text = "Consulta de documentación"
        '
        'uxMenuConsultaDocumentacionCursos
        '
        Me.uxMenuConsultaDocumentacionCursos.Name = "uxMenuConsultaDocumentacionCursos"
        Me.uxMenuConsultaDocumentacionCursos.Size = New System.Drawing.Size(255, 22)
        Me.uxMenuConsultaDocumentacionCursos.Tag = "CarpetaAzulReloj16"
        Me.uxMenuConsultaDocumentacionCursos.Text = "Consulta de documentación de cursos"
        '
        'uxMenuConsultaCursosAccion
        '
        Me.uxMenuConsultaCursosAccion.Name = "uxMenuConsultaCursosAccion"
        Me.uxMenuConsultaCursosAccion.Size = New System.Drawing.Size(213, 22)
        Me.uxMenuConsultaCursosAccion.Text = "Consulta de cursos de acción"
        '
        'uxMenuTareas1
        '
        Me.uxMenuTareas1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxMenuTareas})
        Me.uxMenuTareas1.Name = "uxMenuTareas1"
        Me.uxMenuTareas1.Size = New System.Drawing.Size(52, 17)
        Me.uxMenuTareas1.Text = "Tareas"
        '
        'uxMenuTareas
        '
        Me.uxMenuTareas.Name = "uxMenuTareas"
        Me.uxMenuTareas.Size = New System.Drawing.Size(107, 22)
        Me.uxMenuTareas.Tag = "PortapapelesModificar16"
        Me.uxMenuTareas.Text = "Tareas"
        '
        'uxMenuProyectos1
        '
        Me.uxMenuProyectos1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxMenuProyectos})
        Me.uxMenuProyectos1.Name = "uxMenuProyectos1"
        Me.uxMenuProyectos1.Size = New System.Drawing.Size(67, 17)
        Me.uxMenuProyectos1.Text = "Proyectos"
        '
        'uxMenuProyectos
        '
        Me.uxMenuProyectos.Name = "uxMenuProyectos"
        Me.uxMenuProyectos.Size = New System.Drawing.Size(152, 22)
        Me.uxMenuProyectos.Tag = "CarpetaVerde16"
        Me.uxMenuProyectos.Text = "Proyectos"
        '
        'uxMenuVentana
        '
        Me.uxMenuVentana.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxMenuCambiarFondo, Me.uxMenuCascada, Me.uxMenuMosaicoHorizontal, Me.uxMenuMosaicoVertical, Me.uxMenuOrdenar})
        Me.uxMenuVentana.Name = "uxMenuVentana"
        Me.uxMenuVentana.Size = New System.Drawing.Size(59, 17)
        Me.uxMenuVentana.Text = "Ventana"
        '
        'uxMenuCambiarFondo
        '
        Me.uxMenuCambiarFondo.Name = "uxMenuCambiarFondo"
        Me.uxMenuCambiarFondo.Size = New System.Drawing.Size(162, 22)
        Me.uxMenuCambiarFondo.Tag = "Fondo16"
        Me.uxMenuCambiarFondo.Text = "Cambiar fondo"
        '
        'uxMenuCascada
        '
        Me.uxMenuCascada.Name = "uxMenuCascada"
        Me.uxMenuCascada.Size = New System.Drawing.Size(162, 22)
        Me.uxMenuCascada.Tag = "Cascada16"
        Me.uxMenuCascada.Text = "Cascada"
        '
        'uxMenuMosaicoHorizontal
        '
        Me.uxMenuMosaicoHorizontal.Name = "uxMenuMosaicoHorizontal"
        Me.uxMenuMosaicoHorizontal.Size = New System.Drawing.Size(162, 22)
        Me.uxMenuMosaicoHorizontal.Tag = "MosaicoHorizontal16"
        Me.uxMenuMosaicoHorizontal.Text = "Mosaico horizontal"
        '
        'uxMenuMosaicoVertical
        '
        Me.uxMenuMosaicoVertical.Name = "uxMenuMosaicoVertical"
        Me.uxMenuMosaicoVertical.Size = New System.Drawing.Size(162, 22)
        Me.uxMenuMosaicoVertical.Tag = "MosaicoVertical16"
        Me.uxMenuMosaicoVertical.Text = "Mosaico vertical"
        '
        'uxMenuOrdenar
        '
        Me.uxMenuOrdenar.Name = "uxMenuOrdenar"
        Me.uxMenuOrdenar.Size = New System.Drawing.Size(162, 22)
        Me.uxMenuOrdenar.Tag = "OrdenarIconos16"
        Me.uxMenuOrdenar.Text = "Ordenar iconos"
        '
        'uxMenuAyuda
        '
        Me.uxMenuAyuda.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxMenuControlErrores, Me.uxMenuConfigurarConexion, Me.uxMenuActualizarPrograma, Me.uxMenuAyuda1, Me.uxMenuManualesAplicacion, Me.uxMenuAcercaDe})
        Me.uxMenuAyuda.Name = "uxMenuAyuda"
        Me.uxMenuAyuda.Size = New System.Drawing.Size(50, 17)
        Me.uxMenuAyuda.Text = "Ayuda"
        '
        'uxMenuControlErrores
        '
        Me.uxMenuControlErrores.Name = "uxMenuControlErrores"
        Me.uxMenuControlErrores.Size = New System.Drawing.Size(171, 22)
        Me.uxMenuControlErrores.Tag = "DbInterrogacion16"
        Me.uxMenuControlErrores.Text = "Control de errores"
        '
        'uxMenuConfigurarConexion
        '
        Me.uxMenuConfigurarConexion.Name = "uxMenuConfigurarConexion"
        Me.uxMenuConfigurarConexion.Size = New System.Drawing.Size(171, 22)
        Me.uxMenuConfigurarConexion.Tag = "Conectar16"
        Me.uxMenuConfigurarConexion.Text = "Configurar conexión"
        '
        'uxMenuActualizarPrograma
        '
        Me.uxMenuActualizarPrograma.Name = "uxMenuActualizarPrograma"
        Me.uxMenuActualizarPrograma.Size = New System.Drawing.Size(171, 22)
        Me.uxMenuActualizarPrograma.Tag = "Refrescar16"
        Me.uxMenuActualizarPrograma.Text = "Actualizar programa"
        '
        'uxMenuAyuda1
        '
        Me.uxMenuAyuda1.Name = "uxMenuAyuda1"
        Me.uxMenuAyuda1.Size = New System.Drawing.Size(171, 22)
        Me.uxMenuAyuda1.Tag = "AyudaGeneral16"
        Me.uxMenuAyuda1.Text = "Ayuda del programa"
        '
        'uxMenuManualesAplicacion
        '
        Me.uxMenuManualesAplicacion.Name = "uxMenuManualesAplicacion"
        Me.uxMenuManualesAplicacion.Size = New System.Drawing.Size(171, 22)
        Me.uxMenuManualesAplicacion.Tag = "Hoja16"
        Me.uxMenuManualesAplicacion.Text = "Manuales aplicación"
        '
        'uxMenuAcercaDe
        '
        Me.uxMenuAcercaDe.Name = "uxMenuAcercaDe"
        Me.uxMenuAcercaDe.Size = New System.Drawing.Size(171, 22)
        Me.uxMenuAcercaDe.Tag = "Informacion16"
        Me.uxMenuAcercaDe.Text = "Acerca de"
        '
        'uxMenuGalvara
        '
        Me.uxMenuGalvara.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxMenuEditorSeguridad})
        Me.uxMenuGalvara.Name = "uxMenuGalvara"
        Me.uxMenuGalvara.Size = New System.Drawing.Size(50, 17)
        Me.uxMenuGalvara.Text = "Galvara"
        Me.uxMenuGalvara.Visible = False
        '
        'uxMenuEditorSeguridad
        '
        Me.uxMenuEditorSeguridad.Name = "uxMenuEditorSeguridad"
        Me.uxMenuEditorSeguridad.Size = New System.Drawing.Size(167, 22)
        Me.uxMenuEditorSeguridad.Tag = "Contrasena16"
        Me.uxMenuEditorSeguridad.Text = "Editor de seguridad"
        '
        'uxStatusStrip
        '
        Me.uxStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxStatusLabelServidor, Me.uxStatusLabelUsuario, Me.uxStatusLabelAvisos})
        Me.uxStatusStrip.Location = New System.Drawing.Point(0, 712)
        Me.uxStatusStrip.Name = "uxStatusStrip"
        Me.uxStatusStrip.Size = New System.Drawing.Size(1016, 22)
        Me.uxStatusStrip.TabIndex = 1
        Me.uxStatusStrip.Text = "StatusStripPrincipal"
        '
        'uxStatusLabelServidor
        '
        Me.uxStatusLabelServidor.AutoSize = False
        Me.uxStatusLabelServidor.AutoToolTip = True
        Me.uxStatusLabelServidor.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.uxStatusLabelServidor.DoubleClickEnabled = True
        Me.uxStatusLabelServidor.Name = "uxStatusLabelServidor"
        Me.uxStatusLabelServidor.Size = New System.Drawing.Size(250, 17)
        Me.uxStatusLabelServidor.Text = "Conectado a:"
        Me.uxStatusLabelServidor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'uxStatusLabelUsuario
        '
        Me.uxStatusLabelUsuario.AutoSize = False
        Me.uxStatusLabelUsuario.AutoToolTip = True
        Me.uxStatusLabelUsuario.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.uxStatusLabelUsuario.Name = "uxStatusLabelUsuario"
        Me.uxStatusLabelUsuario.Size = New System.Drawing.Size(250, 17)
        Me.uxStatusLabelUsuario.Text = "Conectado como:"
        Me.uxStatusLabelUsuario.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'uxStatusLabelAvisos
        '
        Me.uxStatusLabelAvisos.AutoToolTip = True
        Me.uxStatusLabelAvisos.Name = "uxStatusLabelAvisos"
        Me.uxStatusLabelAvisos.Size = New System.Drawing.Size(501, 17)
        Me.uxStatusLabelAvisos.Spring = True
        Me.uxStatusLabelAvisos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'uxBarraVentanasAbiertas
        '
        Me.uxBarraVentanasAbiertas.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxBarraVentanasAbiertas.Location = New System.Drawing.Point(0, 23)
        Me.uxBarraVentanasAbiertas.Name = "uxBarraVentanasAbiertas"
        Me.uxBarraVentanasAbiertas.Size = New System.Drawing.Size(1016, 25)
        Me.uxBarraVentanasAbiertas.TabIndex = 3
        Me.uxBarraVentanasAbiertas.Text = "BarraVentanasAbiertas1"
        '
        'PrincipalForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.uxBarraVentanasAbiertas)
        Me.Controls.Add(Me.uxStatusStrip)
        Me.Controls.Add(Me.uxMenuStrip)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.uxMenuStrip
        MenuAcercaDe = Me.uxMenuAcercaDe
        MenuActualizarPrograma = Me.uxMenuActualizarPrograma
        MenuAyudaPrograma = Me.uxMenuAyuda1
        MenuCambiarContrasena = Me.uxMenuCambiarContrasena
        MenuCambiarFondo = Me.uxMenuCambiarFondo
        MenuCascada = Me.uxMenuCascada
        MenuConfigurarConexion = Me.uxMenuConfigurarConexion
        MenuGalvara = Me.uxMenuGalvara
        MenuMosaicoHorizontal = Me.uxMenuMosaicoHorizontal
        MenuMosaicoVertical = Me.uxMenuMosaicoVertical
        MenuOrdenar = Me.uxMenuOrdenar
        MenuSalir = Me.uxMenuSalir
        MenuStrip = Me.uxMenuStrip
        Me.Name = "PrincipalForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        StatusLabelAvisos = Me.uxStatusLabelAvisos
        StatusLabelServidor = Me.uxStatusLabelServidor
        StatusLabelUsuario = Me.uxStatusLabelUsuario
        StatusStrip = Me.uxStatusStrip
        Me.Text = "Galvara Formación"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.uxMenuStrip.ResumeLayout(False)
        Me.uxMenuStrip.PerformLayout()
        Me.uxStatusStrip.ResumeLayout(False)
        Me.uxStatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents archi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuComercialesAcademias1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuAcademias As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnugesplan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuPlanesFormativos1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuVentana As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuCascada As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuMosaicoHorizontal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuMosaicoVertical As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuAyuda As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuConfigurarConexion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuActualizarPrograma As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuAcercaDe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents uxMenuAyuda1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxStatusLabelServidor As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents uxStatusLabelUsuario As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents uxMenuOrdenar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuSalir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents uxStatusLabelAvisos As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents uxMenuCambiarFondo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuGalvara As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuEditorSeguridad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxBarraVentanasAbiertas As Recursos.BarraVentanasAbiertas
    Friend WithEvents uxMenuControlErrores As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuAccionesFormativas1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuManualesAplicacion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuPlanesFormativos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuAccionesFormativas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuCambiarContrasena As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents uxMenuConsultaCursosAccion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuLugaresImparticion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuAlumnosElearning As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuConsultaDocumentacion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuConsultaDocumentacionCursos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuTareas1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuTareas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuProyectos1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuProyectos As System.Windows.Forms.ToolStripMenuItem
End Class
