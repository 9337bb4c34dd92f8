<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentosGestionForm
	Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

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
		Dim CustomTableRow1 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
		Dim CustomTableRow2 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentosGestionForm))
		Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer()
		Me.uxStatusStrip = New System.Windows.Forms.StatusStrip()
		Me.uxToolStripStatusLabelFiltro = New System.Windows.Forms.ToolStripStatusLabel()
		Me.uxToolStripStatusLabelRegistros = New System.Windows.Forms.ToolStripStatusLabel()
		Me.uxToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar()
		Me.uxgrdDocumentos = New System.Windows.Forms.DataGridView()
		Me.uxColumnIdDocumentoGestion = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.uxColumnNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.uxColumnTipoDocumento = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.uxColumnTipoPlan = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.uxColumnAmbito = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.uxColumnPresencial = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.uxColumnDistancia = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.uxColumnmixtaDistancia = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.uxColumnMixtaTeleformacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.uxColumnTeleformacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.uxColumnSinModalidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.uxColumnDocumentacionAsignada = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.uxColumnNombreExtension = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
		Me.uxgbxFiltros = New System.Windows.Forms.GroupBox()
		Me.uxTabControl = New System.Windows.Forms.TabControl()
		Me.uxTabPageGeneral = New System.Windows.Forms.TabPage()
		Me.uxlstModalidad = New System.Windows.Forms.ListBox()
		Me.uxcmbDocumentacionAsignada = New Recursos.ComboBoxI()
		Me.uxchkModalidad = New System.Windows.Forms.CheckBox()
		Me.uxchkNombre = New System.Windows.Forms.CheckBox()
		Me.uxlstTipoPlan = New System.Windows.Forms.ListBox()
		Me.uxchkDocumentacionAsignada = New System.Windows.Forms.CheckBox()
		Me.uxchkTipoPlan = New System.Windows.Forms.CheckBox()
		Me.uxtxtNombre = New System.Windows.Forms.TextBox()
		Me.uxcmbAmbito = New System.Windows.Forms.ComboBox()
		Me.uxchkDocumentoTipo = New System.Windows.Forms.CheckBox()
		Me.uxchkAmbito = New System.Windows.Forms.CheckBox()
		Me.uxcmbDocumentoTipo = New System.Windows.Forms.ComboBox()
		Me.uxTabPagePlanesAcciones = New System.Windows.Forms.TabPage()
		Me.uxFiltroPlanesAcciones = New BrataFen.FiltroPlanesAcciones()
		Me.uxbtnBuscar = New System.Windows.Forms.Button()
		Me.uxToolStripOtros = New System.Windows.Forms.ToolStrip()
		Me.uxToolStripButtonVisualizar = New System.Windows.Forms.ToolStripButton()
		Me.uxToolStripButtonPlanesAccionesAsignadas = New System.Windows.Forms.ToolStripButton()
		Me.uxToolStripButtonConsultaDocumentos = New System.Windows.Forms.ToolStripButton()
		Me.uxToolStripButtonConfiguracionFtp = New System.Windows.Forms.ToolStripButton()
		Me.uxToolStripGeneral = New System.Windows.Forms.ToolStrip()
		Me.uxToolStripButtonNuevo = New System.Windows.Forms.ToolStripButton()
		Me.uxToolStripButtonVer = New System.Windows.Forms.ToolStripButton()
		Me.uxToolStripButtonModificar = New System.Windows.Forms.ToolStripButton()
		Me.uxToolStripButtonEliminar = New System.Windows.Forms.ToolStripButton()
		Me.uxToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
		Me.uxToolStripButtonSalir = New System.Windows.Forms.ToolStripButton()
		Me.uxToolStripDatos = New System.Windows.Forms.ToolStrip()
		Me.uxToolStripButtonFiltrar = New System.Windows.Forms.ToolStripButton()
		Me.uxToolStripButtonBuscar = New System.Windows.Forms.ToolStripButton()
		Me.uxToolStripContainer.BottomToolStripPanel.SuspendLayout()
		Me.uxToolStripContainer.ContentPanel.SuspendLayout()
		Me.uxToolStripContainer.TopToolStripPanel.SuspendLayout()
		Me.uxToolStripContainer.SuspendLayout()
		Me.uxStatusStrip.SuspendLayout()
		CType(Me.uxgrdDocumentos, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.uxgbxFiltros.SuspendLayout()
		Me.uxTabControl.SuspendLayout()
		Me.uxTabPageGeneral.SuspendLayout()
		Me.uxTabPagePlanesAcciones.SuspendLayout()
		Me.uxToolStripOtros.SuspendLayout()
		Me.uxToolStripGeneral.SuspendLayout()
		Me.uxToolStripDatos.SuspendLayout()
		Me.SuspendLayout()
		'
		'uxToolStripContainer
		'
		Me.uxToolStripContainer.AllowDrop = True
		'
		'uxToolStripContainer.BottomToolStripPanel
		'
		Me.uxToolStripContainer.BottomToolStripPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(216, Byte), Integer))
		Me.uxToolStripContainer.BottomToolStripPanel.Controls.Add(Me.uxStatusStrip)
		Me.uxToolStripContainer.BottomToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
		'
		'uxToolStripContainer.ContentPanel
		'
		Me.uxToolStripContainer.ContentPanel.AllowDrop = True
		Me.uxToolStripContainer.ContentPanel.BackColor = System.Drawing.SystemColors.Control
		Me.uxToolStripContainer.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxgrdDocumentos)
		Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxgbxFiltros)
		Me.uxToolStripContainer.ContentPanel.Size = New System.Drawing.Size(1016, 656)
		Me.uxToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
		'
		'uxToolStripContainer.LeftToolStripPanel
		'
		Me.uxToolStripContainer.LeftToolStripPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(216, Byte), Integer))
		Me.uxToolStripContainer.LeftToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
		Me.uxToolStripContainer.Location = New System.Drawing.Point(0, 0)
		Me.uxToolStripContainer.Name = "uxToolStripContainer"
		'
		'uxToolStripContainer.RightToolStripPanel
		'
		Me.uxToolStripContainer.RightToolStripPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(216, Byte), Integer))
		Me.uxToolStripContainer.RightToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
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
		'uxgrdDocumentos
		'
		Me.uxgrdDocumentos.AllowUserToAddRows = False
		Me.uxgrdDocumentos.AllowUserToDeleteRows = False
		Me.uxgrdDocumentos.AllowUserToResizeRows = False
		Me.uxgrdDocumentos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.uxgrdDocumentos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
		Me.uxgrdDocumentos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
		Me.uxgrdDocumentos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.uxgrdDocumentos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdDocumentoGestion, Me.uxColumnNombre, Me.uxColumnTipoDocumento, Me.uxColumnTipoPlan, Me.uxColumnAmbito, Me.uxColumnPresencial, Me.uxColumnDistancia, Me.uxColumnmixtaDistancia, Me.uxColumnMixtaTeleformacion, Me.uxColumnTeleformacion, Me.uxColumnSinModalidad, Me.uxColumnDocumentacionAsignada, Me.uxColumnNombreExtension})
		Me.uxgrdDocumentos.ContextMenuStrip = Me.uxMenuGrid
		Me.uxgrdDocumentos.GridColor = System.Drawing.Color.LightSkyBlue
		Me.uxgrdDocumentos.Location = New System.Drawing.Point(1, 201)
		Me.uxgrdDocumentos.Name = "uxgrdDocumentos"
		Me.uxgrdDocumentos.ReadOnly = True
		Me.uxgrdDocumentos.Size = New System.Drawing.Size(1006, 448)
		Me.uxgrdDocumentos.TabIndex = 1
		'
		'uxColumnIdDocumentoGestion
		'
		Me.uxColumnIdDocumentoGestion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.uxColumnIdDocumentoGestion.DataPropertyName = "iddocumentogestion"
		Me.uxColumnIdDocumentoGestion.HeaderText = "IdDocumentoGestion"
		Me.uxColumnIdDocumentoGestion.Name = "uxColumnIdDocumentoGestion"
		Me.uxColumnIdDocumentoGestion.ReadOnly = True
		Me.uxColumnIdDocumentoGestion.Visible = False
		'
		'uxColumnNombre
		'
		Me.uxColumnNombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.uxColumnNombre.DataPropertyName = "nombredocumento"
		Me.uxColumnNombre.FillWeight = 300.0!
		Me.uxColumnNombre.HeaderText = "Nombre documento"
		Me.uxColumnNombre.MinimumWidth = 250
		Me.uxColumnNombre.Name = "uxColumnNombre"
		Me.uxColumnNombre.ReadOnly = True
		Me.uxColumnNombre.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.uxColumnNombre.Width = 250
		'
		'uxColumnTipoDocumento
		'
		Me.uxColumnTipoDocumento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.uxColumnTipoDocumento.DataPropertyName = "nombretipodocumento"
		Me.uxColumnTipoDocumento.HeaderText = "Tipo documento"
		Me.uxColumnTipoDocumento.Name = "uxColumnTipoDocumento"
		Me.uxColumnTipoDocumento.ReadOnly = True
		Me.uxColumnTipoDocumento.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		'
		'uxColumnTipoPlan
		'
		Me.uxColumnTipoPlan.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.uxColumnTipoPlan.DataPropertyName = "tiposplanes"
		Me.uxColumnTipoPlan.FillWeight = 300.0!
		Me.uxColumnTipoPlan.HeaderText = "Tipos de plan"
		Me.uxColumnTipoPlan.Name = "uxColumnTipoPlan"
		Me.uxColumnTipoPlan.ReadOnly = True
		Me.uxColumnTipoPlan.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.uxColumnTipoPlan.Width = 150
		'
		'uxColumnAmbito
		'
		Me.uxColumnAmbito.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.uxColumnAmbito.DataPropertyName = "nombreambito"
		Me.uxColumnAmbito.HeaderText = "Ámbito"
		Me.uxColumnAmbito.Name = "uxColumnAmbito"
		Me.uxColumnAmbito.ReadOnly = True
		'
		'uxColumnPresencial
		'
		Me.uxColumnPresencial.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.uxColumnPresencial.DataPropertyName = "presencial"
		Me.uxColumnPresencial.HeaderText = "Presencial"
		Me.uxColumnPresencial.Name = "uxColumnPresencial"
		Me.uxColumnPresencial.ReadOnly = True
		Me.uxColumnPresencial.Width = 60
		'
		'uxColumnDistancia
		'
		Me.uxColumnDistancia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.uxColumnDistancia.DataPropertyName = "distancia"
		Me.uxColumnDistancia.HeaderText = "Distancia"
		Me.uxColumnDistancia.Name = "uxColumnDistancia"
		Me.uxColumnDistancia.ReadOnly = True
		Me.uxColumnDistancia.Width = 57
		'
		'uxColumnmixtaDistancia
		'
		Me.uxColumnmixtaDistancia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.uxColumnmixtaDistancia.DataPropertyName = "mixtadistancia"
		Me.uxColumnmixtaDistancia.HeaderText = "Mixta dist."
		Me.uxColumnmixtaDistancia.Name = "uxColumnmixtaDistancia"
		Me.uxColumnmixtaDistancia.ReadOnly = True
		Me.uxColumnmixtaDistancia.Width = 58
		'
		'uxColumnMixtaTeleformacion
		'
		Me.uxColumnMixtaTeleformacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.uxColumnMixtaTeleformacion.DataPropertyName = "mixtateleformacion"
		Me.uxColumnMixtaTeleformacion.HeaderText = "Mixta telef."
		Me.uxColumnMixtaTeleformacion.Name = "uxColumnMixtaTeleformacion"
		Me.uxColumnMixtaTeleformacion.ReadOnly = True
		Me.uxColumnMixtaTeleformacion.Width = 57
		'
		'uxColumnTeleformacion
		'
		Me.uxColumnTeleformacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.uxColumnTeleformacion.DataPropertyName = "teleformacion"
		Me.uxColumnTeleformacion.HeaderText = "Telef."
		Me.uxColumnTeleformacion.Name = "uxColumnTeleformacion"
		Me.uxColumnTeleformacion.ReadOnly = True
		Me.uxColumnTeleformacion.Width = 58
		'
		'uxColumnSinModalidad
		'
		Me.uxColumnSinModalidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.uxColumnSinModalidad.DataPropertyName = "sinmodalidad"
		Me.uxColumnSinModalidad.HeaderText = "Sin mod."
		Me.uxColumnSinModalidad.Name = "uxColumnSinModalidad"
		Me.uxColumnSinModalidad.ReadOnly = True
		Me.uxColumnSinModalidad.Width = 58
		'
		'uxColumnDocumentacionAsignada
		'
		Me.uxColumnDocumentacionAsignada.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.uxColumnDocumentacionAsignada.DataPropertyName = "DocumentacionAsignada"
		Me.uxColumnDocumentacionAsignada.HeaderText = "Documentación asignada"
		Me.uxColumnDocumentacionAsignada.Name = "uxColumnDocumentacionAsignada"
		Me.uxColumnDocumentacionAsignada.ReadOnly = True
		Me.uxColumnDocumentacionAsignada.Width = 80
		'
		'uxColumnNombreExtension
		'
		Me.uxColumnNombreExtension.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.uxColumnNombreExtension.DataPropertyName = "nombreextension"
		Me.uxColumnNombreExtension.HeaderText = "NombreExtension"
		Me.uxColumnNombreExtension.Name = "uxColumnNombreExtension"
		Me.uxColumnNombreExtension.ReadOnly = True
		Me.uxColumnNombreExtension.Visible = False
		'
		'uxMenuGrid
		'
		Me.uxMenuGrid.AllowMerge = False
		Me.uxMenuGrid.DataTableTodo = Nothing
		Me.uxMenuGrid.Grid = Me.uxgrdDocumentos
		Me.uxMenuGrid.IntegrarMenuAcciones = True
		Me.uxMenuGrid.Name = "uxMenuGrid"
		Me.uxMenuGrid.Size = New System.Drawing.Size(61, 4)
		'
		'uxgbxFiltros
		'
		Me.uxgbxFiltros.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.uxgbxFiltros.BackColor = System.Drawing.SystemColors.Control
		Me.uxgbxFiltros.Controls.Add(Me.uxTabControl)
		Me.uxgbxFiltros.Controls.Add(Me.uxbtnBuscar)
		Me.uxgbxFiltros.Location = New System.Drawing.Point(3, 3)
		Me.uxgbxFiltros.Name = "uxgbxFiltros"
		Me.uxgbxFiltros.Size = New System.Drawing.Size(1006, 192)
		Me.uxgbxFiltros.TabIndex = 0
		Me.uxgbxFiltros.TabStop = False
		'
		'uxTabControl
		'
		Me.uxTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.uxTabControl.Controls.Add(Me.uxTabPageGeneral)
		Me.uxTabControl.Controls.Add(Me.uxTabPagePlanesAcciones)
		Me.uxTabControl.Location = New System.Drawing.Point(5, 14)
		Me.uxTabControl.Name = "uxTabControl"
		Me.uxTabControl.SelectedIndex = 0
		Me.uxTabControl.Size = New System.Drawing.Size(932, 172)
		Me.uxTabControl.TabIndex = 2
		'
		'uxTabPageGeneral
		'
		Me.uxTabPageGeneral.Controls.Add(Me.uxlstModalidad)
		Me.uxTabPageGeneral.Controls.Add(Me.uxcmbDocumentacionAsignada)
		Me.uxTabPageGeneral.Controls.Add(Me.uxchkModalidad)
		Me.uxTabPageGeneral.Controls.Add(Me.uxchkNombre)
		Me.uxTabPageGeneral.Controls.Add(Me.uxlstTipoPlan)
		Me.uxTabPageGeneral.Controls.Add(Me.uxchkDocumentacionAsignada)
		Me.uxTabPageGeneral.Controls.Add(Me.uxchkTipoPlan)
		Me.uxTabPageGeneral.Controls.Add(Me.uxtxtNombre)
		Me.uxTabPageGeneral.Controls.Add(Me.uxcmbAmbito)
		Me.uxTabPageGeneral.Controls.Add(Me.uxchkDocumentoTipo)
		Me.uxTabPageGeneral.Controls.Add(Me.uxchkAmbito)
		Me.uxTabPageGeneral.Controls.Add(Me.uxcmbDocumentoTipo)
		Me.uxTabPageGeneral.Location = New System.Drawing.Point(4, 22)
		Me.uxTabPageGeneral.Name = "uxTabPageGeneral"
		Me.uxTabPageGeneral.Padding = New System.Windows.Forms.Padding(3)
		Me.uxTabPageGeneral.Size = New System.Drawing.Size(924, 146)
		Me.uxTabPageGeneral.TabIndex = 0
		Me.uxTabPageGeneral.Text = "General"
		Me.uxTabPageGeneral.UseVisualStyleBackColor = True
		'
		'uxlstModalidad
		'
		Me.uxlstModalidad.FormattingEnabled = True
		Me.uxlstModalidad.Items.AddRange(New Object() {"Sin Modalidad", "Presencial", "A Distancia", "Mixta con Distancia", "Mixta con Teleformación", "Teleformación"})
		Me.uxlstModalidad.Location = New System.Drawing.Point(773, 6)
		Me.uxlstModalidad.Name = "uxlstModalidad"
		Me.uxlstModalidad.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
		Me.uxlstModalidad.Size = New System.Drawing.Size(145, 82)
		Me.uxlstModalidad.TabIndex = 11
		Me.uxlstModalidad.Visible = False
		'
		'uxcmbDocumentacionAsignada
		'
		Me.uxcmbDocumentacionAsignada.ColorFoco = System.Drawing.Color.LightCyan
		CustomTableRow1.Nombre = "No"
		CustomTableRow1.Valor = 0
		CustomTableRow2.Nombre = "Sí"
		CustomTableRow2.Valor = 1
		Me.uxcmbDocumentacionAsignada.CustomTable.Add(CustomTableRow1)
		Me.uxcmbDocumentacionAsignada.CustomTable.Add(CustomTableRow2)
		Me.uxcmbDocumentacionAsignada.DisplayMember = "Nombre"
		Me.uxcmbDocumentacionAsignada.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.uxcmbDocumentacionAsignada.FormattingEnabled = True
		Me.uxcmbDocumentacionAsignada.Location = New System.Drawing.Point(149, 62)
		Me.uxcmbDocumentacionAsignada.MiembroMostrar = Nothing
		Me.uxcmbDocumentacionAsignada.MiembroValor = Nothing
		Me.uxcmbDocumentacionAsignada.Name = "uxcmbDocumentacionAsignada"
		Me.uxcmbDocumentacionAsignada.ProcSelect = Nothing
		Me.uxcmbDocumentacionAsignada.Size = New System.Drawing.Size(44, 21)
		Me.uxcmbDocumentacionAsignada.TabIndex = 7
		Me.uxcmbDocumentacionAsignada.UsarCustomTable = True
		Me.uxcmbDocumentacionAsignada.ValueMember = "Valor"
		Me.uxcmbDocumentacionAsignada.Visible = False
		'
		'uxchkModalidad
		'
		Me.uxchkModalidad.AutoSize = True
		Me.uxchkModalidad.Location = New System.Drawing.Point(693, 10)
		Me.uxchkModalidad.Name = "uxchkModalidad"
		Me.uxchkModalidad.Size = New System.Drawing.Size(74, 17)
		Me.uxchkModalidad.TabIndex = 10
		Me.uxchkModalidad.Text = "Modalidad"
		Me.uxchkModalidad.UseVisualStyleBackColor = True
		'
		'uxchkNombre
		'
		Me.uxchkNombre.AutoSize = True
		Me.uxchkNombre.Location = New System.Drawing.Point(6, 10)
		Me.uxchkNombre.Name = "uxchkNombre"
		Me.uxchkNombre.Size = New System.Drawing.Size(63, 17)
		Me.uxchkNombre.TabIndex = 0
		Me.uxchkNombre.Text = "Nombre"
		Me.uxchkNombre.UseVisualStyleBackColor = True
		'
		'uxlstTipoPlan
		'
		Me.uxlstTipoPlan.FormattingEnabled = True
		Me.uxlstTipoPlan.Location = New System.Drawing.Point(568, 6)
		Me.uxlstTipoPlan.Name = "uxlstTipoPlan"
		Me.uxlstTipoPlan.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
		Me.uxlstTipoPlan.Size = New System.Drawing.Size(119, 82)
		Me.uxlstTipoPlan.TabIndex = 9
		Me.uxlstTipoPlan.Visible = False
		'
		'uxchkDocumentacionAsignada
		'
		Me.uxchkDocumentacionAsignada.AutoSize = True
		Me.uxchkDocumentacionAsignada.Location = New System.Drawing.Point(5, 64)
		Me.uxchkDocumentacionAsignada.Name = "uxchkDocumentacionAsignada"
		Me.uxchkDocumentacionAsignada.Size = New System.Drawing.Size(145, 17)
		Me.uxchkDocumentacionAsignada.TabIndex = 6
		Me.uxchkDocumentacionAsignada.Text = "Documentación asignada"
		Me.uxchkDocumentacionAsignada.UseVisualStyleBackColor = True
		'
		'uxchkTipoPlan
		'
		Me.uxchkTipoPlan.AutoSize = True
		Me.uxchkTipoPlan.Location = New System.Drawing.Point(502, 10)
		Me.uxchkTipoPlan.Name = "uxchkTipoPlan"
		Me.uxchkTipoPlan.Size = New System.Drawing.Size(69, 17)
		Me.uxchkTipoPlan.TabIndex = 8
		Me.uxchkTipoPlan.Text = "Tipo Plan"
		Me.uxchkTipoPlan.UseVisualStyleBackColor = True
		'
		'uxtxtNombre
		'
		Me.uxtxtNombre.Location = New System.Drawing.Point(149, 8)
		Me.uxtxtNombre.MaxLength = 200
		Me.uxtxtNombre.Name = "uxtxtNombre"
		Me.uxtxtNombre.Size = New System.Drawing.Size(163, 21)
		Me.uxtxtNombre.TabIndex = 1
		Me.uxtxtNombre.Visible = False
		'
		'uxcmbAmbito
		'
		Me.uxcmbAmbito.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
		Me.uxcmbAmbito.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
		Me.uxcmbAmbito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.uxcmbAmbito.FormattingEnabled = True
		Me.uxcmbAmbito.Location = New System.Drawing.Point(383, 8)
		Me.uxcmbAmbito.Name = "uxcmbAmbito"
		Me.uxcmbAmbito.Size = New System.Drawing.Size(113, 21)
		Me.uxcmbAmbito.TabIndex = 3
		Me.uxcmbAmbito.Visible = False
		'
		'uxchkDocumentoTipo
		'
		Me.uxchkDocumentoTipo.AutoSize = True
		Me.uxchkDocumentoTipo.Location = New System.Drawing.Point(5, 37)
		Me.uxchkDocumentoTipo.Name = "uxchkDocumentoTipo"
		Me.uxchkDocumentoTipo.Size = New System.Drawing.Size(118, 17)
		Me.uxchkDocumentoTipo.TabIndex = 4
		Me.uxchkDocumentoTipo.Text = "Tipo de Documento"
		Me.uxchkDocumentoTipo.UseVisualStyleBackColor = True
		'
		'uxchkAmbito
		'
		Me.uxchkAmbito.AutoSize = True
		Me.uxchkAmbito.Location = New System.Drawing.Point(318, 10)
		Me.uxchkAmbito.Name = "uxchkAmbito"
		Me.uxchkAmbito.Size = New System.Drawing.Size(59, 17)
		Me.uxchkAmbito.TabIndex = 2
		Me.uxchkAmbito.Text = "Ámbito"
		Me.uxchkAmbito.UseVisualStyleBackColor = True
		'
		'uxcmbDocumentoTipo
		'
		Me.uxcmbDocumentoTipo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
		Me.uxcmbDocumentoTipo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
		Me.uxcmbDocumentoTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.uxcmbDocumentoTipo.DropDownWidth = 380
		Me.uxcmbDocumentoTipo.FormattingEnabled = True
		Me.uxcmbDocumentoTipo.Location = New System.Drawing.Point(149, 35)
		Me.uxcmbDocumentoTipo.Name = "uxcmbDocumentoTipo"
		Me.uxcmbDocumentoTipo.Size = New System.Drawing.Size(347, 21)
		Me.uxcmbDocumentoTipo.TabIndex = 5
		Me.uxcmbDocumentoTipo.Visible = False
		'
		'uxTabPagePlanesAcciones
		'
		Me.uxTabPagePlanesAcciones.Controls.Add(Me.uxFiltroPlanesAcciones)
		Me.uxTabPagePlanesAcciones.Location = New System.Drawing.Point(4, 22)
		Me.uxTabPagePlanesAcciones.Name = "uxTabPagePlanesAcciones"
		Me.uxTabPagePlanesAcciones.Padding = New System.Windows.Forms.Padding(3)
		Me.uxTabPagePlanesAcciones.Size = New System.Drawing.Size(924, 146)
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
		'uxbtnBuscar
		'
		Me.uxbtnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.uxbtnBuscar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.uxbtnBuscar.Location = New System.Drawing.Point(941, 131)
		Me.uxbtnBuscar.Name = "uxbtnBuscar"
		Me.uxbtnBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.uxbtnBuscar.Size = New System.Drawing.Size(60, 55)
		Me.uxbtnBuscar.TabIndex = 12
		Me.uxbtnBuscar.Tag = "Buscar"
		Me.uxbtnBuscar.Text = "Buscar"
		Me.uxbtnBuscar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.uxbtnBuscar.UseVisualStyleBackColor = True
		'
		'uxToolStripOtros
		'
		Me.uxToolStripOtros.BackgroundImage = CType(resources.GetObject("uxToolStripOtros.BackgroundImage"), System.Drawing.Image)
		Me.uxToolStripOtros.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.uxToolStripOtros.Dock = System.Windows.Forms.DockStyle.None
		Me.uxToolStripOtros.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.uxToolStripOtros.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonVisualizar, Me.uxToolStripButtonPlanesAccionesAsignadas, Me.uxToolStripButtonConsultaDocumentos, Me.uxToolStripButtonConfiguracionFtp})
		Me.uxToolStripOtros.Location = New System.Drawing.Point(54, 0)
		Me.uxToolStripOtros.Name = "uxToolStripOtros"
		Me.uxToolStripOtros.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
		Me.uxToolStripOtros.Size = New System.Drawing.Size(96, 27)
		Me.uxToolStripOtros.TabIndex = 2
		Me.uxToolStripOtros.Text = "Otros"
		'
		'uxToolStripButtonVisualizar
		'
		Me.uxToolStripButtonVisualizar.AutoSize = False
		Me.uxToolStripButtonVisualizar.AutoToolTip = False
		Me.uxToolStripButtonVisualizar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.uxToolStripButtonVisualizar.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.uxToolStripButtonVisualizar.Name = "uxToolStripButtonVisualizar"
		Me.uxToolStripButtonVisualizar.Size = New System.Drawing.Size(23, 24)
		Me.uxToolStripButtonVisualizar.Text = "CarpetaGris16"
		Me.uxToolStripButtonVisualizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.uxToolStripButtonVisualizar.ToolTipText = "Visualizar"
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
		'uxToolStripButtonConsultaDocumentos
		'
		Me.uxToolStripButtonConsultaDocumentos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.uxToolStripButtonConsultaDocumentos.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.uxToolStripButtonConsultaDocumentos.Name = "uxToolStripButtonConsultaDocumentos"
		Me.uxToolStripButtonConsultaDocumentos.Size = New System.Drawing.Size(23, 24)
		Me.uxToolStripButtonConsultaDocumentos.Text = "Excel16"
		Me.uxToolStripButtonConsultaDocumentos.ToolTipText = "Consulta de documentos"
		'
		'uxToolStripButtonConfiguracionFtp
		'
		Me.uxToolStripButtonConfiguracionFtp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.uxToolStripButtonConfiguracionFtp.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.uxToolStripButtonConfiguracionFtp.Name = "uxToolStripButtonConfiguracionFtp"
		Me.uxToolStripButtonConfiguracionFtp.Size = New System.Drawing.Size(23, 24)
		Me.uxToolStripButtonConfiguracionFtp.Text = "Configurar16"
		Me.uxToolStripButtonConfiguracionFtp.ToolTipText = "Configuración Ftp"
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
		Me.uxToolStripButtonVer.Tag = ""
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
		'DocumentosGestionForm
		'
		Me.AllowDrop = True
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(220, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(1016, 734)
		Me.Controls.Add(Me.uxToolStripContainer)
		Me.DoubleBuffered = True
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GridModoSeleccion = Me.uxgrdDocumentos
		Me.GroupBoxFiltros = Me.uxgbxFiltros
		Me.InformacionNotificaciones.CampoDescripcionRegistro = Nothing
		Me.InformacionNotificaciones.CampoIdIdentidad = Nothing
		Me.InformacionNotificaciones.CampoIdRegistro = Nothing
		Me.InformacionNotificaciones.CampoIdSociedad = Nothing
		Me.KeyPreview = True
		Me.MinimumSize = New System.Drawing.Size(1024, 300)
		Me.Name = "DocumentosGestionForm"
		Me.NombreId = "@iddocumentogestion"
		Me.NombreIdRegistro = "iddocumentogestion"
		Me.NombreMostrarModoSeleccion = "nombredocumento"
		Me.NombreValorModoSeleccion = "iddocumentogestion"
		Me.ProcDelete = "up_fx_DocumentosGestion_Delete"
		Me.ProcSelect = "[up_fx_DocumentosGestion_Select]"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Tag = "CarpetaAzul16"
		Me.Text = "Documentos de acciones formativas"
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
		CType(Me.uxgrdDocumentos, System.ComponentModel.ISupportInitialize).EndInit()
		Me.uxgbxFiltros.ResumeLayout(False)
		Me.uxTabControl.ResumeLayout(False)
		Me.uxTabPageGeneral.ResumeLayout(False)
		Me.uxTabPageGeneral.PerformLayout()
		Me.uxTabPagePlanesAcciones.ResumeLayout(False)
		Me.uxToolStripOtros.ResumeLayout(False)
		Me.uxToolStripOtros.PerformLayout()
		Me.uxToolStripGeneral.ResumeLayout(False)
		Me.uxToolStripGeneral.PerformLayout()
		Me.uxToolStripDatos.ResumeLayout(False)
		Me.uxToolStripDatos.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents uxToolStripContainer As System.Windows.Forms.ToolStripContainer
	Friend WithEvents uxgrdDocumentos As System.Windows.Forms.DataGridView
	Friend WithEvents uxgbxFiltros As System.Windows.Forms.GroupBox
	Friend WithEvents uxchkTipoPlan As System.Windows.Forms.CheckBox
	Friend WithEvents uxcmbDocumentoTipo As System.Windows.Forms.ComboBox
	Friend WithEvents uxchkDocumentoTipo As System.Windows.Forms.CheckBox
	Friend WithEvents uxtxtNombre As System.Windows.Forms.TextBox
	Friend WithEvents uxchkNombre As System.Windows.Forms.CheckBox
	Friend WithEvents uxbtnBuscar As System.Windows.Forms.Button
	Friend WithEvents uxToolStripGeneral As System.Windows.Forms.ToolStrip
	Friend WithEvents uxToolStripButtonNuevo As System.Windows.Forms.ToolStripButton
	Friend WithEvents uxToolStripButtonModificar As System.Windows.Forms.ToolStripButton
	Friend WithEvents uxToolStripButtonEliminar As System.Windows.Forms.ToolStripButton
	Friend WithEvents uxToolStripButtonSalir As System.Windows.Forms.ToolStripButton
	Friend WithEvents uxToolStripSeparator As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents uxToolStripDatos As System.Windows.Forms.ToolStrip
	Friend WithEvents uxToolStripButtonFiltrar As System.Windows.Forms.ToolStripButton
	Friend WithEvents uxToolStripButtonBuscar As System.Windows.Forms.ToolStripButton
	Friend WithEvents uxStatusStrip As System.Windows.Forms.StatusStrip
	Friend WithEvents uxToolStripStatusLabelFiltro As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents uxToolStripProgressBar As System.Windows.Forms.ToolStripProgressBar
	Friend WithEvents uxToolStripStatusLabelRegistros As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents uxlstTipoPlan As System.Windows.Forms.ListBox
	Friend WithEvents uxchkModalidad As System.Windows.Forms.CheckBox
	Friend WithEvents uxlstModalidad As System.Windows.Forms.ListBox
	Friend WithEvents uxToolStripButtonVer As System.Windows.Forms.ToolStripButton
	Friend WithEvents uxcmbAmbito As System.Windows.Forms.ComboBox
	Friend WithEvents uxchkAmbito As System.Windows.Forms.CheckBox
	Friend WithEvents uxMenuGrid As Recursos.MenuGrid
	Friend WithEvents uxchkDocumentacionAsignada As System.Windows.Forms.CheckBox
	Friend WithEvents uxcmbDocumentacionAsignada As Recursos.ComboBoxI
	Friend WithEvents uxColumnIdDocumentoGestion As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents uxColumnNombre As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents uxColumnTipoDocumento As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents uxColumnTipoPlan As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents uxColumnAmbito As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents uxColumnPresencial As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents uxColumnDistancia As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents uxColumnmixtaDistancia As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents uxColumnMixtaTeleformacion As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents uxColumnTeleformacion As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents uxColumnSinModalidad As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents uxColumnDocumentacionAsignada As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents uxColumnNombreExtension As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents uxToolStripOtros As System.Windows.Forms.ToolStrip
	Friend WithEvents uxToolStripButtonPlanesAccionesAsignadas As System.Windows.Forms.ToolStripButton
	Friend WithEvents uxTabControl As System.Windows.Forms.TabControl
	Friend WithEvents uxTabPageGeneral As System.Windows.Forms.TabPage
	Friend WithEvents uxTabPagePlanesAcciones As System.Windows.Forms.TabPage
	Friend WithEvents uxFiltroPlanesAcciones As BrataFen.FiltroPlanesAcciones
	Friend WithEvents uxToolStripButtonVisualizar As System.Windows.Forms.ToolStripButton
	Friend WithEvents uxToolStripButtonConsultaDocumentos As System.Windows.Forms.ToolStripButton
	Friend WithEvents uxToolStripButtonConfiguracionFtp As System.Windows.Forms.ToolStripButton

End Class
