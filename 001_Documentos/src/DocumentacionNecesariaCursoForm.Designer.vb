<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentacionNecesariaCursoForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim CustomTableRow1 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow2 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentacionNecesariaCursoForm))
        Dim CustomTableRow3 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow4 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer
        Me.uxStatusStrip = New System.Windows.Forms.StatusStrip
        Me.uxToolStripStatusLabelFiltro = New System.Windows.Forms.ToolStripStatusLabel
        Me.uxToolStripStatusLabelRegistros = New System.Windows.Forms.ToolStripStatusLabel
        Me.uxToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar
        Me.uxgrdDocumentacion = New System.Windows.Forms.DataGridView
        Me.uxColumnIdDesarrollo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxcolumnNombreTipo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxcolumnTiposPlanes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxcolumnSolicitudVarios = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxcolumnPresencial = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxcolumnDistancia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxcolumnMixtaDistancia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxcolumnMixtaTeleformacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxcolumnTeleformacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxcolumnSinModalidad = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnSolicitarEnProcesoInscripcion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDocumentacionPnl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnAsignadaADocumento = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnAsignadaAPlanOAccion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxGroupBoxFiltros = New System.Windows.Forms.GroupBox
        Me.uxTabControl = New System.Windows.Forms.TabControl
        Me.uxTabPageGeneral = New System.Windows.Forms.TabPage
        Me.uxchkNombre = New System.Windows.Forms.CheckBox
        Me.uxcmbAsignadaADocumento = New Recursos.ComboBoxI
        Me.uxtxtNombre = New System.Windows.Forms.TextBox
        Me.uxchkAsignadaADocumento = New System.Windows.Forms.CheckBox
        Me.uxchkTipo = New System.Windows.Forms.CheckBox
        Me.uxcmbSolicitadVarios = New Recursos.ComboBoxI
        Me.uxcmbTipo = New System.Windows.Forms.ComboBox
        Me.uxchkSolicitudVarios = New System.Windows.Forms.CheckBox
        Me.uxchkTipoPlan = New System.Windows.Forms.CheckBox
        Me.uxlstModalidad = New System.Windows.Forms.ListBox
        Me.uxlstTipoPlan = New System.Windows.Forms.ListBox
        Me.uxchkModalidad = New System.Windows.Forms.CheckBox
        Me.uxTabPagePlanesAcciones = New System.Windows.Forms.TabPage
        Me.uxFiltroPlanesAcciones = New BrataFen.FiltroPlanesAcciones
        Me.uxBtnBuscar = New System.Windows.Forms.Button
        Me.uxToolStripGeneral = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonNuevo = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonVer = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonModificar = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEliminar = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.uxToolStripButtonSalir = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripDatos = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonFiltrar = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonBuscar = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripOtros = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonPlanesAccionesAsignadas = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonConsultaDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionMarcacionAutomatica = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripContainer.BottomToolStripPanel.SuspendLayout()
        Me.uxToolStripContainer.ContentPanel.SuspendLayout()
        Me.uxToolStripContainer.TopToolStripPanel.SuspendLayout()
        Me.uxToolStripContainer.SuspendLayout()
        Me.uxStatusStrip.SuspendLayout()
        CType(Me.uxgrdDocumentacion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxGroupBoxFiltros.SuspendLayout()
        Me.uxTabControl.SuspendLayout()
        Me.uxTabPageGeneral.SuspendLayout()
        Me.uxTabPagePlanesAcciones.SuspendLayout()
        Me.uxToolStripGeneral.SuspendLayout()
        Me.uxToolStripDatos.SuspendLayout()
        Me.uxToolStripOtros.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxToolStripContainer
        '
        Me.uxToolStripContainer.BottomToolStripPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.uxToolStripContainer.BottomToolStripPanel.Controls.Add(Me.uxStatusStrip)
        Me.uxToolStripContainer.BottomToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'uxToolStripContainer.ContentPanel
        '
        Me.uxToolStripContainer.ContentPanel.BackColor = System.Drawing.SystemColors.Control
        Me.uxToolStripContainer.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxgrdDocumentacion)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxGroupBoxFiltros)
        Me.uxToolStripContainer.ContentPanel.Size = New System.Drawing.Size(1016, 656)
        Me.uxToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxToolStripContainer.LeftToolStripPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.uxToolStripContainer.LeftToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripContainer.LeftToolStripPanelVisible = False
        Me.uxToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.uxToolStripContainer.Name = "uxToolStripContainer"
        Me.uxToolStripContainer.RightToolStripPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.uxToolStripContainer.RightToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripContainer.RightToolStripPanelVisible = False
        Me.uxToolStripContainer.Size = New System.Drawing.Size(1016, 734)
        Me.uxToolStripContainer.TabIndex = 0
        Me.uxToolStripContainer.Text = "ToolStripContainer1"
        '
        'uxToolStripContainer.TopToolStripPanel
        '
        Me.uxToolStripContainer.TopToolStripPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.uxToolStripContainer.TopToolStripPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripOtros)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripGeneral)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripDatos)
        Me.uxToolStripContainer.TopToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'uxStatusStrip
        '
        Me.uxStatusStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.uxStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripStatusLabelFiltro, Me.uxToolStripStatusLabelRegistros, Me.uxToolStripProgressBar})
        Me.uxStatusStrip.Location = New System.Drawing.Point(0, 0)
        Me.uxStatusStrip.Name = "uxStatusStrip"
        Me.uxStatusStrip.ShowItemToolTips = True
        Me.uxStatusStrip.Size = New System.Drawing.Size(1016, 24)
        Me.uxStatusStrip.TabIndex = 0
        '
        'uxToolStripStatusLabelFiltro
        '
        Me.uxToolStripStatusLabelFiltro.AutoToolTip = True
        Me.uxToolStripStatusLabelFiltro.BackColor = System.Drawing.SystemColors.Control
        Me.uxToolStripStatusLabelFiltro.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.uxToolStripStatusLabelFiltro.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.uxToolStripStatusLabelFiltro.Name = "uxToolStripStatusLabelFiltro"
        Me.uxToolStripStatusLabelFiltro.Size = New System.Drawing.Size(719, 19)
        Me.uxToolStripStatusLabelFiltro.Spring = True
        Me.uxToolStripStatusLabelFiltro.Text = "Sin filtro"
        Me.uxToolStripStatusLabelFiltro.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'uxToolStripStatusLabelRegistros
        '
        Me.uxToolStripStatusLabelRegistros.AutoSize = False
        Me.uxToolStripStatusLabelRegistros.BackColor = System.Drawing.SystemColors.Control
        Me.uxToolStripStatusLabelRegistros.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.uxToolStripStatusLabelRegistros.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.uxToolStripStatusLabelRegistros.Name = "uxToolStripStatusLabelRegistros"
        Me.uxToolStripStatusLabelRegistros.Size = New System.Drawing.Size(180, 19)
        Me.uxToolStripStatusLabelRegistros.Text = "Mostrando 0 registro(s)"
        Me.uxToolStripStatusLabelRegistros.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'uxToolStripProgressBar
        '
        Me.uxToolStripProgressBar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.uxToolStripProgressBar.AutoSize = False
        Me.uxToolStripProgressBar.Name = "uxToolStripProgressBar"
        Me.uxToolStripProgressBar.Size = New System.Drawing.Size(100, 18)
        '
        'uxgrdDocumentacion
        '
        Me.uxgrdDocumentacion.AllowUserToAddRows = False
        Me.uxgrdDocumentacion.AllowUserToDeleteRows = False
        Me.uxgrdDocumentacion.AllowUserToResizeRows = False
        Me.uxgrdDocumentacion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdDocumentacion.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uxgrdDocumentacion.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.uxgrdDocumentacion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrdDocumentacion.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdDesarrollo, Me.uxColumnNombre, Me.uxcolumnNombreTipo, Me.uxcolumnTiposPlanes, Me.uxcolumnSolicitudVarios, Me.uxcolumnPresencial, Me.uxcolumnDistancia, Me.uxcolumnMixtaDistancia, Me.uxcolumnMixtaTeleformacion, Me.uxcolumnTeleformacion, Me.uxcolumnSinModalidad, Me.uxColumnSolicitarEnProcesoInscripcion, Me.uxColumnDocumentacionPnl, Me.uxColumnAsignadaADocumento, Me.uxColumnAsignadaAPlanOAccion})
        Me.uxgrdDocumentacion.ContextMenuStrip = Me.uxMenuGrid
        Me.uxgrdDocumentacion.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdDocumentacion.Location = New System.Drawing.Point(3, 197)
        Me.uxgrdDocumentacion.Name = "uxgrdDocumentacion"
        Me.uxgrdDocumentacion.ReadOnly = True
        Me.uxgrdDocumentacion.Size = New System.Drawing.Size(1006, 454)
        Me.uxgrdDocumentacion.TabIndex = 1
        '
        'uxColumnIdDesarrollo
        '
        Me.uxColumnIdDesarrollo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdDesarrollo.DataPropertyName = "iddocumentacionnecesariacurso"
        Me.uxColumnIdDesarrollo.HeaderText = "iddocumentacionnecesariacurso"
        Me.uxColumnIdDesarrollo.Name = "uxColumnIdDesarrollo"
        Me.uxColumnIdDesarrollo.ReadOnly = True
        Me.uxColumnIdDesarrollo.Visible = False
        '
        'uxColumnNombre
        '
        Me.uxColumnNombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombre.DataPropertyName = "nombre"
        Me.uxColumnNombre.FillWeight = 50.0!
        Me.uxColumnNombre.HeaderText = "Nombre documentación"
        Me.uxColumnNombre.Name = "uxColumnNombre"
        Me.uxColumnNombre.ReadOnly = True
        Me.uxColumnNombre.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnNombre.Width = 150
        '
        'uxcolumnNombreTipo
        '
        Me.uxcolumnNombreTipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxcolumnNombreTipo.DataPropertyName = "nombretipo"
        Me.uxcolumnNombreTipo.FillWeight = 50.0!
        Me.uxcolumnNombreTipo.HeaderText = "Tipo Doc."
        Me.uxcolumnNombreTipo.Name = "uxcolumnNombreTipo"
        Me.uxcolumnNombreTipo.ReadOnly = True
        Me.uxcolumnNombreTipo.Width = 80
        '
        'uxcolumnTiposPlanes
        '
        Me.uxcolumnTiposPlanes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxcolumnTiposPlanes.DataPropertyName = "tiposplanes"
        Me.uxcolumnTiposPlanes.HeaderText = "Tipos planes"
        Me.uxcolumnTiposPlanes.Name = "uxcolumnTiposPlanes"
        Me.uxcolumnTiposPlanes.ReadOnly = True
        Me.uxcolumnTiposPlanes.Width = 150
        '
        'uxcolumnSolicitudVarios
        '
        Me.uxcolumnSolicitudVarios.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxcolumnSolicitudVarios.DataPropertyName = "solicitudvarios"
        Me.uxcolumnSolicitudVarios.HeaderText = "Varios"
        Me.uxcolumnSolicitudVarios.Name = "uxcolumnSolicitudVarios"
        Me.uxcolumnSolicitudVarios.ReadOnly = True
        Me.uxcolumnSolicitudVarios.Visible = False
        Me.uxcolumnSolicitudVarios.Width = 60
        '
        'uxcolumnPresencial
        '
        Me.uxcolumnPresencial.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxcolumnPresencial.DataPropertyName = "presencial"
        Me.uxcolumnPresencial.HeaderText = "Presencial"
        Me.uxcolumnPresencial.Name = "uxcolumnPresencial"
        Me.uxcolumnPresencial.ReadOnly = True
        Me.uxcolumnPresencial.Width = 70
        '
        'uxcolumnDistancia
        '
        Me.uxcolumnDistancia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxcolumnDistancia.DataPropertyName = "distancia"
        Me.uxcolumnDistancia.HeaderText = "Distancia"
        Me.uxcolumnDistancia.Name = "uxcolumnDistancia"
        Me.uxcolumnDistancia.ReadOnly = True
        Me.uxcolumnDistancia.Width = 70
        '
        'uxcolumnMixtaDistancia
        '
        Me.uxcolumnMixtaDistancia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxcolumnMixtaDistancia.DataPropertyName = "mixtadistancia"
        Me.uxcolumnMixtaDistancia.HeaderText = "Mixta Dis."
        Me.uxcolumnMixtaDistancia.Name = "uxcolumnMixtaDistancia"
        Me.uxcolumnMixtaDistancia.ReadOnly = True
        Me.uxcolumnMixtaDistancia.Width = 80
        '
        'uxcolumnMixtaTeleformacion
        '
        Me.uxcolumnMixtaTeleformacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxcolumnMixtaTeleformacion.DataPropertyName = "mixtateleformacion"
        Me.uxcolumnMixtaTeleformacion.HeaderText = "Mixta Tel."
        Me.uxcolumnMixtaTeleformacion.Name = "uxcolumnMixtaTeleformacion"
        Me.uxcolumnMixtaTeleformacion.ReadOnly = True
        Me.uxcolumnMixtaTeleformacion.Width = 80
        '
        'uxcolumnTeleformacion
        '
        Me.uxcolumnTeleformacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxcolumnTeleformacion.DataPropertyName = "teleformacion"
        Me.uxcolumnTeleformacion.HeaderText = "Teleformación"
        Me.uxcolumnTeleformacion.Name = "uxcolumnTeleformacion"
        Me.uxcolumnTeleformacion.ReadOnly = True
        Me.uxcolumnTeleformacion.Width = 80
        '
        'uxcolumnSinModalidad
        '
        Me.uxcolumnSinModalidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxcolumnSinModalidad.DataPropertyName = "sinmodalidad"
        Me.uxcolumnSinModalidad.HeaderText = "Sin Modalidad"
        Me.uxcolumnSinModalidad.Name = "uxcolumnSinModalidad"
        Me.uxcolumnSinModalidad.ReadOnly = True
        '
        'uxColumnSolicitarEnProcesoInscripcion
        '
        Me.uxColumnSolicitarEnProcesoInscripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnSolicitarEnProcesoInscripcion.DataPropertyName = "SolicitarEnProcesoPreinscripcionTexto"
        Me.uxColumnSolicitarEnProcesoInscripcion.HeaderText = "Sol. en preinsc."
        Me.uxColumnSolicitarEnProcesoInscripcion.Name = "uxColumnSolicitarEnProcesoInscripcion"
        Me.uxColumnSolicitarEnProcesoInscripcion.ReadOnly = True
        Me.uxColumnSolicitarEnProcesoInscripcion.Width = 75
        '
        'uxColumnDocumentacionPnl
        '
        Me.uxColumnDocumentacionPnl.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDocumentacionPnl.DataPropertyName = "DocumentacionPnlTexto"
        Me.uxColumnDocumentacionPnl.HeaderText = "Doc. pnl"
        Me.uxColumnDocumentacionPnl.Name = "uxColumnDocumentacionPnl"
        Me.uxColumnDocumentacionPnl.ReadOnly = True
        Me.uxColumnDocumentacionPnl.Width = 75
        '
        'uxColumnAsignadaADocumento
        '
        Me.uxColumnAsignadaADocumento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnAsignadaADocumento.DataPropertyName = "AsignadaADocumento"
        Me.uxColumnAsignadaADocumento.HeaderText = "Asignada a documento"
        Me.uxColumnAsignadaADocumento.Name = "uxColumnAsignadaADocumento"
        Me.uxColumnAsignadaADocumento.ReadOnly = True
        Me.uxColumnAsignadaADocumento.Width = 150
        '
        'uxColumnAsignadaAPlanOAccion
        '
        Me.uxColumnAsignadaAPlanOAccion.DataPropertyName = "AsignadaAPlanOAccion"
        Me.uxColumnAsignadaAPlanOAccion.HeaderText = "AsignadaAPlanOAccion"
        Me.uxColumnAsignadaAPlanOAccion.Name = "uxColumnAsignadaAPlanOAccion"
        Me.uxColumnAsignadaAPlanOAccion.ReadOnly = True
        Me.uxColumnAsignadaAPlanOAccion.Visible = False
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.AllowMerge = False
        Me.uxMenuGrid.DataTableTodo = Nothing
        Me.uxMenuGrid.Grid = Me.uxgrdDocumentacion
        Me.uxMenuGrid.IntegrarMenuAcciones = True
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(61, 4)
        '
        'uxGroupBoxFiltros
        '
        Me.uxGroupBoxFiltros.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxGroupBoxFiltros.BackColor = System.Drawing.SystemColors.Control
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxTabControl)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxBtnBuscar)
        Me.uxGroupBoxFiltros.Location = New System.Drawing.Point(3, 3)
        Me.uxGroupBoxFiltros.Name = "uxGroupBoxFiltros"
        Me.uxGroupBoxFiltros.Size = New System.Drawing.Size(1006, 192)
        Me.uxGroupBoxFiltros.TabIndex = 0
        Me.uxGroupBoxFiltros.TabStop = False
        '
        'uxTabControl
        '
        Me.uxTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxTabControl.Controls.Add(Me.uxTabPageGeneral)
        Me.uxTabControl.Controls.Add(Me.uxTabPagePlanesAcciones)
        Me.uxTabControl.Location = New System.Drawing.Point(6, 13)
        Me.uxTabControl.Name = "uxTabControl"
        Me.uxTabControl.SelectedIndex = 0
        Me.uxTabControl.Size = New System.Drawing.Size(932, 174)
        Me.uxTabControl.TabIndex = 3
        '
        'uxTabPageGeneral
        '
        Me.uxTabPageGeneral.Controls.Add(Me.uxchkNombre)
        Me.uxTabPageGeneral.Controls.Add(Me.uxcmbAsignadaADocumento)
        Me.uxTabPageGeneral.Controls.Add(Me.uxtxtNombre)
        Me.uxTabPageGeneral.Controls.Add(Me.uxchkAsignadaADocumento)
        Me.uxTabPageGeneral.Controls.Add(Me.uxchkTipo)
        Me.uxTabPageGeneral.Controls.Add(Me.uxcmbSolicitadVarios)
        Me.uxTabPageGeneral.Controls.Add(Me.uxcmbTipo)
        Me.uxTabPageGeneral.Controls.Add(Me.uxchkSolicitudVarios)
        Me.uxTabPageGeneral.Controls.Add(Me.uxchkTipoPlan)
        Me.uxTabPageGeneral.Controls.Add(Me.uxlstModalidad)
        Me.uxTabPageGeneral.Controls.Add(Me.uxlstTipoPlan)
        Me.uxTabPageGeneral.Controls.Add(Me.uxchkModalidad)
        Me.uxTabPageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.uxTabPageGeneral.Name = "uxTabPageGeneral"
        Me.uxTabPageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.uxTabPageGeneral.Size = New System.Drawing.Size(924, 148)
        Me.uxTabPageGeneral.TabIndex = 0
        Me.uxTabPageGeneral.Text = "General"
        Me.uxTabPageGeneral.UseVisualStyleBackColor = True
        '
        'uxchkNombre
        '
        Me.uxchkNombre.AutoSize = True
        Me.uxchkNombre.Location = New System.Drawing.Point(6, 9)
        Me.uxchkNombre.Name = "uxchkNombre"
        Me.uxchkNombre.Size = New System.Drawing.Size(138, 17)
        Me.uxchkNombre.TabIndex = 0
        Me.uxchkNombre.Text = "Nombre documentación"
        Me.uxchkNombre.UseVisualStyleBackColor = True
        '
        'uxcmbAsignadaADocumento
        '
        Me.uxcmbAsignadaADocumento.ColorFoco = System.Drawing.Color.LightCyan
        CustomTableRow1.Nombre = "No"
        CustomTableRow1.Valor = 0
        CustomTableRow2.Nombre = "Sí"
        CustomTableRow2.Valor = 1
        Me.uxcmbAsignadaADocumento.CustomTable.Add(CustomTableRow1)
        Me.uxcmbAsignadaADocumento.CustomTable.Add(CustomTableRow2)
        Me.uxcmbAsignadaADocumento.DisplayMember = "Nombre"
        Me.uxcmbAsignadaADocumento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbAsignadaADocumento.FormattingEnabled = True
        Me.uxcmbAsignadaADocumento.Location = New System.Drawing.Point(383, 61)
        Me.uxcmbAsignadaADocumento.MiembroMostrar = Nothing
        Me.uxcmbAsignadaADocumento.MiembroValor = Nothing
        Me.uxcmbAsignadaADocumento.Name = "uxcmbAsignadaADocumento"
        Me.uxcmbAsignadaADocumento.ProcSelect = Nothing
        Me.uxcmbAsignadaADocumento.Size = New System.Drawing.Size(44, 21)
        Me.uxcmbAsignadaADocumento.TabIndex = 7
        Me.uxcmbAsignadaADocumento.UsarCustomTable = True
        Me.uxcmbAsignadaADocumento.ValueMember = "Valor"
        Me.uxcmbAsignadaADocumento.Visible = False
        '
        'uxtxtNombre
        '
        Me.uxtxtNombre.Location = New System.Drawing.Point(150, 7)
        Me.uxtxtNombre.MaxLength = 200
        Me.uxtxtNombre.Name = "uxtxtNombre"
        Me.uxtxtNombre.Size = New System.Drawing.Size(277, 21)
        Me.uxtxtNombre.TabIndex = 1
        Me.uxtxtNombre.Visible = False
        '
        'uxchkAsignadaADocumento
        '
        Me.uxchkAsignadaADocumento.AutoSize = True
        Me.uxchkAsignadaADocumento.Location = New System.Drawing.Point(242, 63)
        Me.uxchkAsignadaADocumento.Name = "uxchkAsignadaADocumento"
        Me.uxchkAsignadaADocumento.Size = New System.Drawing.Size(135, 17)
        Me.uxchkAsignadaADocumento.TabIndex = 6
        Me.uxchkAsignadaADocumento.Text = "Asignada a documento"
        Me.uxchkAsignadaADocumento.UseVisualStyleBackColor = True
        '
        'uxchkTipo
        '
        Me.uxchkTipo.AutoSize = True
        Me.uxchkTipo.Location = New System.Drawing.Point(6, 36)
        Me.uxchkTipo.Name = "uxchkTipo"
        Me.uxchkTipo.Size = New System.Drawing.Size(121, 17)
        Me.uxchkTipo.TabIndex = 2
        Me.uxchkTipo.Text = "Tipo documentación"
        Me.uxchkTipo.UseVisualStyleBackColor = True
        '
        'uxcmbSolicitadVarios
        '
        Me.uxcmbSolicitadVarios.ColorFoco = System.Drawing.Color.LightCyan
        CustomTableRow3.Nombre = "No"
        CustomTableRow3.Valor = 0
        CustomTableRow4.Nombre = "Sí"
        CustomTableRow4.Valor = 1
        Me.uxcmbSolicitadVarios.CustomTable.Add(CustomTableRow3)
        Me.uxcmbSolicitadVarios.CustomTable.Add(CustomTableRow4)
        Me.uxcmbSolicitadVarios.DisplayMember = "Nombre"
        Me.uxcmbSolicitadVarios.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbSolicitadVarios.FormattingEnabled = True
        Me.uxcmbSolicitadVarios.Location = New System.Drawing.Point(150, 61)
        Me.uxcmbSolicitadVarios.MiembroMostrar = Nothing
        Me.uxcmbSolicitadVarios.MiembroValor = Nothing
        Me.uxcmbSolicitadVarios.Name = "uxcmbSolicitadVarios"
        Me.uxcmbSolicitadVarios.ProcSelect = Nothing
        Me.uxcmbSolicitadVarios.Size = New System.Drawing.Size(39, 21)
        Me.uxcmbSolicitadVarios.TabIndex = 5
        Me.uxcmbSolicitadVarios.UsarCustomTable = True
        Me.uxcmbSolicitadVarios.ValueMember = "Valor"
        Me.uxcmbSolicitadVarios.Visible = False
        '
        'uxcmbTipo
        '
        Me.uxcmbTipo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.uxcmbTipo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.uxcmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbTipo.FormattingEnabled = True
        Me.uxcmbTipo.Location = New System.Drawing.Point(150, 34)
        Me.uxcmbTipo.Name = "uxcmbTipo"
        Me.uxcmbTipo.Size = New System.Drawing.Size(277, 21)
        Me.uxcmbTipo.TabIndex = 3
        Me.uxcmbTipo.Visible = False
        '
        'uxchkSolicitudVarios
        '
        Me.uxchkSolicitudVarios.AutoSize = True
        Me.uxchkSolicitudVarios.Location = New System.Drawing.Point(6, 63)
        Me.uxchkSolicitudVarios.Name = "uxchkSolicitudVarios"
        Me.uxchkSolicitudVarios.Size = New System.Drawing.Size(97, 17)
        Me.uxchkSolicitudVarios.TabIndex = 4
        Me.uxchkSolicitudVarios.Text = "Solicitud varios"
        Me.uxchkSolicitudVarios.UseVisualStyleBackColor = True
        '
        'uxchkTipoPlan
        '
        Me.uxchkTipoPlan.AutoSize = True
        Me.uxchkTipoPlan.Location = New System.Drawing.Point(457, 11)
        Me.uxchkTipoPlan.Name = "uxchkTipoPlan"
        Me.uxchkTipoPlan.Size = New System.Drawing.Size(69, 17)
        Me.uxchkTipoPlan.TabIndex = 8
        Me.uxchkTipoPlan.Text = "Tipo plan"
        Me.uxchkTipoPlan.UseVisualStyleBackColor = True
        '
        'uxlstModalidad
        '
        Me.uxlstModalidad.FormattingEnabled = True
        Me.uxlstModalidad.Items.AddRange(New Object() {"Sin modalidad", "Presencial", "A distancia", "Mixta con distancia", "Mixta con teleformación", "Teleformación"})
        Me.uxlstModalidad.Location = New System.Drawing.Point(773, 7)
        Me.uxlstModalidad.Name = "uxlstModalidad"
        Me.uxlstModalidad.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstModalidad.Size = New System.Drawing.Size(145, 82)
        Me.uxlstModalidad.TabIndex = 11
        Me.uxlstModalidad.Visible = False
        '
        'uxlstTipoPlan
        '
        Me.uxlstTipoPlan.FormattingEnabled = True
        Me.uxlstTipoPlan.Location = New System.Drawing.Point(532, 7)
        Me.uxlstTipoPlan.Name = "uxlstTipoPlan"
        Me.uxlstTipoPlan.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstTipoPlan.Size = New System.Drawing.Size(133, 82)
        Me.uxlstTipoPlan.TabIndex = 9
        Me.uxlstTipoPlan.Visible = False
        '
        'uxchkModalidad
        '
        Me.uxchkModalidad.AutoSize = True
        Me.uxchkModalidad.Location = New System.Drawing.Point(693, 11)
        Me.uxchkModalidad.Name = "uxchkModalidad"
        Me.uxchkModalidad.Size = New System.Drawing.Size(74, 17)
        Me.uxchkModalidad.TabIndex = 10
        Me.uxchkModalidad.Text = "Modalidad"
        Me.uxchkModalidad.UseVisualStyleBackColor = True
        '
        'uxTabPagePlanesAcciones
        '
        Me.uxTabPagePlanesAcciones.Controls.Add(Me.uxFiltroPlanesAcciones)
        Me.uxTabPagePlanesAcciones.Location = New System.Drawing.Point(4, 22)
        Me.uxTabPagePlanesAcciones.Name = "uxTabPagePlanesAcciones"
        Me.uxTabPagePlanesAcciones.Padding = New System.Windows.Forms.Padding(3)
        Me.uxTabPagePlanesAcciones.Size = New System.Drawing.Size(924, 148)
        Me.uxTabPagePlanesAcciones.TabIndex = 1
        Me.uxTabPagePlanesAcciones.Text = "Planes / acciones"
        Me.uxTabPagePlanesAcciones.UseVisualStyleBackColor = True
        '
        'uxFiltroPlanesAcciones
        '
        Me.uxFiltroPlanesAcciones.BackColor = System.Drawing.Color.Transparent
        Me.uxFiltroPlanesAcciones.DelimitadorCadenasIds = Global.Microsoft.VisualBasic.ChrW(44)
        Me.uxFiltroPlanesAcciones.Location = New System.Drawing.Point(6, 6)
        Me.uxFiltroPlanesAcciones.MarcarAñosPorDefecto = False
        Me.uxFiltroPlanesAcciones.MarcarTiposPlanesPorDefecto = False
        Me.uxFiltroPlanesAcciones.Name = "uxFiltroPlanesAcciones"
        Me.uxFiltroPlanesAcciones.ProcedimientoAcciones = "up_fx_AccionesFormativas_Select"
        Me.uxFiltroPlanesAcciones.ProcedimientoAnos = "up_fx_Anos_Select"
        Me.uxFiltroPlanesAcciones.ProcedimientoModalidades = "up_fx_Modalidades_Select"
        Me.uxFiltroPlanesAcciones.ProcedimientoPlanes = "up_fx_PlanesFormativos_Select"
        Me.uxFiltroPlanesAcciones.ProcedimientoTiposPlan = "up_fx_TiposPlanes_Select"
        Me.uxFiltroPlanesAcciones.QuitarDelimitadorFinalCadenasIds = True
        Me.uxFiltroPlanesAcciones.Size = New System.Drawing.Size(912, 141)
        Me.uxFiltroPlanesAcciones.TabIndex = 0
        '
        'uxBtnBuscar
        '
        Me.uxBtnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxBtnBuscar.Location = New System.Drawing.Point(940, 132)
        Me.uxBtnBuscar.Name = "uxBtnBuscar"
        Me.uxBtnBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.uxBtnBuscar.Size = New System.Drawing.Size(60, 55)
        Me.uxBtnBuscar.TabIndex = 12
        Me.uxBtnBuscar.Tag = "Buscar"
        Me.uxBtnBuscar.Text = "Buscar"
        Me.uxBtnBuscar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxBtnBuscar.UseVisualStyleBackColor = True
        '
        'uxToolStripGeneral
        '
        Me.uxToolStripGeneral.BackgroundImage = CType(resources.GetObject("uxToolStripGeneral.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripGeneral.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripGeneral.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripGeneral.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonNuevo, Me.uxToolStripButtonVer, Me.uxToolStripButtonModificar, Me.uxToolStripButtonEliminar, Me.uxToolStripSeparator, Me.uxToolStripButtonSalir})
        Me.uxToolStripGeneral.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripGeneral.Location = New System.Drawing.Point(3, 27)
        Me.uxToolStripGeneral.Name = "uxToolStripGeneral"
        Me.uxToolStripGeneral.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripGeneral.Size = New System.Drawing.Size(128, 27)
        Me.uxToolStripGeneral.TabIndex = 0
        Me.uxToolStripGeneral.Text = "General"
        '
        'uxToolStripButtonNuevo
        '
        Me.uxToolStripButtonNuevo.AutoSize = False
        Me.uxToolStripButtonNuevo.AutoToolTip = False
        Me.uxToolStripButtonNuevo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonNuevo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonNuevo.Name = "uxToolStripButtonNuevo"
        Me.uxToolStripButtonNuevo.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonNuevo.Text = "Nuevo16"
        Me.uxToolStripButtonNuevo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonNuevo.ToolTipText = "Nuevo"
        '
        'uxToolStripButtonVer
        '
        Me.uxToolStripButtonVer.AutoSize = False
        Me.uxToolStripButtonVer.AutoToolTip = False
        Me.uxToolStripButtonVer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonVer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxToolStripButtonVer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonVer.Name = "uxToolStripButtonVer"
        Me.uxToolStripButtonVer.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonVer.Text = "Ver16"
        Me.uxToolStripButtonVer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonVer.ToolTipText = "Ver"
        '
        'uxToolStripButtonModificar
        '
        Me.uxToolStripButtonModificar.AutoSize = False
        Me.uxToolStripButtonModificar.AutoToolTip = False
        Me.uxToolStripButtonModificar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonModificar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonModificar.Name = "uxToolStripButtonModificar"
        Me.uxToolStripButtonModificar.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonModificar.Text = "Modificar16"
        Me.uxToolStripButtonModificar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonModificar.ToolTipText = "Modificar"
        '
        'uxToolStripButtonEliminar
        '
        Me.uxToolStripButtonEliminar.AutoSize = False
        Me.uxToolStripButtonEliminar.AutoToolTip = False
        Me.uxToolStripButtonEliminar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEliminar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEliminar.Name = "uxToolStripButtonEliminar"
        Me.uxToolStripButtonEliminar.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEliminar.Text = "CheckNo16"
        Me.uxToolStripButtonEliminar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonEliminar.ToolTipText = "Eliminar"
        '
        'uxToolStripSeparator
        '
        Me.uxToolStripSeparator.AutoSize = False
        Me.uxToolStripSeparator.Name = "uxToolStripSeparator"
        Me.uxToolStripSeparator.Size = New System.Drawing.Size(6, 24)
        '
        'uxToolStripButtonSalir
        '
        Me.uxToolStripButtonSalir.AutoSize = False
        Me.uxToolStripButtonSalir.AutoToolTip = False
        Me.uxToolStripButtonSalir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonSalir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonSalir.Name = "uxToolStripButtonSalir"
        Me.uxToolStripButtonSalir.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonSalir.Text = "Salir16"
        Me.uxToolStripButtonSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonSalir.ToolTipText = "Salir"
        '
        'uxToolStripDatos
        '
        Me.uxToolStripDatos.BackgroundImage = CType(resources.GetObject("uxToolStripDatos.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripDatos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripDatos.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripDatos.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripDatos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonFiltrar, Me.uxToolStripButtonBuscar})
        Me.uxToolStripDatos.Location = New System.Drawing.Point(131, 27)
        Me.uxToolStripDatos.Name = "uxToolStripDatos"
        Me.uxToolStripDatos.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripDatos.Size = New System.Drawing.Size(51, 27)
        Me.uxToolStripDatos.TabIndex = 1
        Me.uxToolStripDatos.Text = "Datos"
        '
        'uxToolStripButtonFiltrar
        '
        Me.uxToolStripButtonFiltrar.AutoSize = False
        Me.uxToolStripButtonFiltrar.AutoToolTip = False
        Me.uxToolStripButtonFiltrar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonFiltrar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonFiltrar.Name = "uxToolStripButtonFiltrar"
        Me.uxToolStripButtonFiltrar.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonFiltrar.Text = "CheckSi16"
        Me.uxToolStripButtonFiltrar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonFiltrar.ToolTipText = "Mostrar/Ocultar Filtros"
        '
        'uxToolStripButtonBuscar
        '
        Me.uxToolStripButtonBuscar.AutoSize = False
        Me.uxToolStripButtonBuscar.AutoToolTip = False
        Me.uxToolStripButtonBuscar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonBuscar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonBuscar.Name = "uxToolStripButtonBuscar"
        Me.uxToolStripButtonBuscar.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonBuscar.Text = "Buscar16"
        Me.uxToolStripButtonBuscar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonBuscar.ToolTipText = "Buscar"
        '
        'uxToolStripOtros
        '
        Me.uxToolStripOtros.BackgroundImage = CType(resources.GetObject("uxToolStripOtros.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripOtros.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripOtros.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripOtros.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripOtros.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonPlanesAccionesAsignadas, Me.uxToolStripButtonConsultaDocumentacion, Me.uxToolStripButtonDocumentacionMarcacionAutomatica})
        Me.uxToolStripOtros.Location = New System.Drawing.Point(77, 0)
        Me.uxToolStripOtros.Name = "uxToolStripOtros"
        Me.uxToolStripOtros.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripOtros.Size = New System.Drawing.Size(73, 27)
        Me.uxToolStripOtros.TabIndex = 3
        Me.uxToolStripOtros.Text = "Otros"
        '
        'uxToolStripButtonPlanesAccionesAsignadas
        '
        Me.uxToolStripButtonPlanesAccionesAsignadas.AutoSize = False
        Me.uxToolStripButtonPlanesAccionesAsignadas.AutoToolTip = False
        Me.uxToolStripButtonPlanesAccionesAsignadas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonPlanesAccionesAsignadas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonPlanesAccionesAsignadas.Name = "uxToolStripButtonPlanesAccionesAsignadas"
        Me.uxToolStripButtonPlanesAccionesAsignadas.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonPlanesAccionesAsignadas.Text = "Proyecto16"
        Me.uxToolStripButtonPlanesAccionesAsignadas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonPlanesAccionesAsignadas.ToolTipText = "Planes / acciones asignadas"
        '
        'uxToolStripButtonConsultaDocumentacion
        '
        Me.uxToolStripButtonConsultaDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonConsultaDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonConsultaDocumentacion.Name = "uxToolStripButtonConsultaDocumentacion"
        Me.uxToolStripButtonConsultaDocumentacion.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonConsultaDocumentacion.Text = "Excel16"
        Me.uxToolStripButtonConsultaDocumentacion.ToolTipText = "Consulta de documentación"
        '
        'uxToolStripButtonDocumentacionMarcacionAutomatica
        '
        Me.uxToolStripButtonDocumentacionMarcacionAutomatica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDocumentacionMarcacionAutomatica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDocumentacionMarcacionAutomatica.Name = "uxToolStripButtonDocumentacionMarcacionAutomatica"
        Me.uxToolStripButtonDocumentacionMarcacionAutomatica.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonDocumentacionMarcacionAutomatica.Text = "CheckBoxesAzul16"
        Me.uxToolStripButtonDocumentacionMarcacionAutomatica.ToolTipText = "Marcación automática de documentación"
        '
        'DocumentacionNecesariaCursoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.uxToolStripContainer)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridModoSeleccion = Me.uxgrdDocumentacion
        Me.GroupBoxFiltros = Me.uxGroupBoxFiltros
        Me.InformacionNotificaciones.CampoDescripcionRegistro = Nothing
        Me.InformacionNotificaciones.CampoIdIdentidad = Nothing
        Me.InformacionNotificaciones.CampoIdRegistro = Nothing
        Me.InformacionNotificaciones.CampoIdSociedad = Nothing
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(1024, 300)
        Me.Name = "DocumentacionNecesariaCursoForm"
        Me.NombreId = "@iddocumentacionnecesariacurso"
        Me.NombreIdRegistro = "iddocumentacionnecesariacurso"
        Me.NombreMostrarModoSeleccion = "nombre"
        Me.NombreValorModoSeleccion = "iddocumentacionnecesariacurso"
        Me.ProcDelete = "up_fx_DocumentacionNecesariaCurso_Delete"
        Me.ProcInsert = "up_fx_DocumentacionNecesariaCurso_Insert"
        Me.ProcSelect = "up_fx_DocumentacionNecesariaCurso_Select"
        Me.ProcUpdate = "up_fx_DocumentacionNecesariaCurso_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "CarpetaAzul16"
        Me.Text = "Documentación de acciones formativas"
        Me.ToolStripContainer = Me.uxToolStripContainer
        Me.uxToolStripContainer.BottomToolStripPanel.ResumeLayout(False)
        Me.uxToolStripContainer.BottomToolStripPanel.PerformLayout()
        Me.uxToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.uxToolStripContainer.TopToolStripPanel.ResumeLayout(False)
        Me.uxToolStripContainer.TopToolStripPanel.PerformLayout()
        Me.uxToolStripContainer.ResumeLayout(False)
        Me.uxToolStripContainer.PerformLayout()
        Me.uxStatusStrip.ResumeLayout(False)
        Me.uxStatusStrip.PerformLayout()
        CType(Me.uxgrdDocumentacion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxGroupBoxFiltros.ResumeLayout(False)
        Me.uxTabControl.ResumeLayout(False)
        Me.uxTabPageGeneral.ResumeLayout(False)
        Me.uxTabPageGeneral.PerformLayout()
        Me.uxTabPagePlanesAcciones.ResumeLayout(False)
        Me.uxToolStripGeneral.ResumeLayout(False)
        Me.uxToolStripGeneral.PerformLayout()
        Me.uxToolStripDatos.ResumeLayout(False)
        Me.uxToolStripDatos.PerformLayout()
        Me.uxToolStripOtros.ResumeLayout(False)
        Me.uxToolStripOtros.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents uxStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents uxToolStripStatusLabelFiltro As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents uxToolStripStatusLabelRegistros As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents uxToolStripProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents uxgrdDocumentacion As System.Windows.Forms.DataGridView
    Friend WithEvents uxGroupBoxFiltros As System.Windows.Forms.GroupBox
    Friend WithEvents uxcmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents uxchkTipo As System.Windows.Forms.CheckBox
    Friend WithEvents uxtxtNombre As System.Windows.Forms.TextBox
    Friend WithEvents uxchkNombre As System.Windows.Forms.CheckBox
    Friend WithEvents uxToolStripGeneral As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonNuevo As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonModificar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonEliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents uxToolStripButtonSalir As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripDatos As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonFiltrar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonBuscar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonVer As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxBtnBuscar As System.Windows.Forms.Button
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxlstModalidad As System.Windows.Forms.ListBox
    Friend WithEvents uxchkModalidad As System.Windows.Forms.CheckBox
    Friend WithEvents uxlstTipoPlan As System.Windows.Forms.ListBox
    Friend WithEvents uxchkTipoPlan As System.Windows.Forms.CheckBox
    Friend WithEvents uxcmbSolicitadVarios As Recursos.ComboBoxI
    Friend WithEvents uxchkSolicitudVarios As System.Windows.Forms.CheckBox
    Friend WithEvents uxcmbAsignadaADocumento As Recursos.ComboBoxI
    Friend WithEvents uxchkAsignadaADocumento As System.Windows.Forms.CheckBox
    Friend WithEvents uxToolStripOtros As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonPlanesAccionesAsignadas As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxTabControl As System.Windows.Forms.TabControl
    Friend WithEvents uxTabPageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents uxTabPagePlanesAcciones As System.Windows.Forms.TabPage
    Friend WithEvents uxFiltroPlanesAcciones As BrataFen.FiltroPlanesAcciones
    Friend WithEvents uxToolStripButtonConsultaDocumentacion As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonDocumentacionMarcacionAutomatica As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxColumnIdDesarrollo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxcolumnNombreTipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxcolumnTiposPlanes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxcolumnSolicitudVarios As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxcolumnPresencial As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxcolumnDistancia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxcolumnMixtaDistancia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxcolumnMixtaTeleformacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxcolumnTeleformacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxcolumnSinModalidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnSolicitarEnProcesoInscripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDocumentacionPnl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnAsignadaADocumento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnAsignadaAPlanOAccion As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
