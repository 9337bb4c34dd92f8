<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentosDocumentacionAsignacionForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda20

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentosDocumentacionAsignacionForm))
        Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer()
        Me.uxStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.uxToolStripStatusLabelFiltro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.uxToolStripStatusLabelRegistros = New System.Windows.Forms.ToolStripStatusLabel()
        Me.uxToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.uxgrd = New System.Windows.Forms.DataGridView()
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxgbxFiltros = New System.Windows.Forms.GroupBox()
        Me.uxfltDocumentoDocumentacion = New Recursos.FiltroBuscar()
        Me.uxbtnBuscar = New System.Windows.Forms.Button()
        Me.uxToolStripGeneral = New System.Windows.Forms.ToolStrip()
        Me.uxToolStripButtonSalir = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripDatos = New System.Windows.Forms.ToolStrip()
        Me.uxToolStripButtonFiltrar = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonBuscar = New System.Windows.Forms.ToolStripButton()
        Me.uxColumnNombreAño = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnTipoPlanFormativo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnCodigoPlanFormativo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnNombrePlanFormativo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnCodigoAccionFormativa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnAccionFormativa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnModalidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnHoras = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdPlanFormativo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdAccionFormativa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnAsignadoA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxToolStripContainer.BottomToolStripPanel.SuspendLayout()
        Me.uxToolStripContainer.ContentPanel.SuspendLayout()
        Me.uxToolStripContainer.TopToolStripPanel.SuspendLayout()
        Me.uxToolStripContainer.SuspendLayout()
        Me.uxStatusStrip.SuspendLayout()
        CType(Me.uxgrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbxFiltros.SuspendLayout()
        Me.uxToolStripGeneral.SuspendLayout()
        Me.uxToolStripDatos.SuspendLayout()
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
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxgrd)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxgbxFiltros)
        Me.uxToolStripContainer.ContentPanel.Size = New System.Drawing.Size(1016, 685)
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
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripGeneral)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripDatos)
        Me.uxToolStripContainer.TopToolStripPanel.MaximumSize = New System.Drawing.Size(0, 55)
        Me.uxToolStripContainer.TopToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'uxStatusStrip
        '
        Me.uxStatusStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.uxStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripStatusLabelFiltro, Me.uxToolStripStatusLabelRegistros, Me.uxToolStripProgressBar})
        Me.uxStatusStrip.Location = New System.Drawing.Point(0, 0)
        Me.uxStatusStrip.Name = "uxStatusStrip"
        Me.uxStatusStrip.ShowItemToolTips = True
        Me.uxStatusStrip.Size = New System.Drawing.Size(1016, 22)
        Me.uxStatusStrip.TabIndex = 0
        '
        'uxToolStripStatusLabelFiltro
        '
        Me.uxToolStripStatusLabelFiltro.AutoToolTip = True
        Me.uxToolStripStatusLabelFiltro.BackColor = System.Drawing.SystemColors.Control
        Me.uxToolStripStatusLabelFiltro.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.uxToolStripStatusLabelFiltro.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.uxToolStripStatusLabelFiltro.Name = "uxToolStripStatusLabelFiltro"
        Me.uxToolStripStatusLabelFiltro.Size = New System.Drawing.Size(719, 17)
        Me.uxToolStripStatusLabelFiltro.Spring = True
        Me.uxToolStripStatusLabelFiltro.Text = "Sin filtro"
        Me.uxToolStripStatusLabelFiltro.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'uxToolStripStatusLabelRegistros
        '
        Me.uxToolStripStatusLabelRegistros.AutoSize = False
        Me.uxToolStripStatusLabelRegistros.BackColor = System.Drawing.SystemColors.Control
        Me.uxToolStripStatusLabelRegistros.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.uxToolStripStatusLabelRegistros.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.uxToolStripStatusLabelRegistros.Name = "uxToolStripStatusLabelRegistros"
        Me.uxToolStripStatusLabelRegistros.Size = New System.Drawing.Size(180, 17)
        Me.uxToolStripStatusLabelRegistros.Text = "Mostrando 0 registro(s)"
        Me.uxToolStripStatusLabelRegistros.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'uxToolStripProgressBar
        '
        Me.uxToolStripProgressBar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.uxToolStripProgressBar.AutoSize = False
        Me.uxToolStripProgressBar.Name = "uxToolStripProgressBar"
        Me.uxToolStripProgressBar.Size = New System.Drawing.Size(100, 16)
        '
        'uxgrd
        '
        Me.uxgrd.AllowUserToAddRows = False
        Me.uxgrd.AllowUserToDeleteRows = False
        Me.uxgrd.AllowUserToResizeRows = False
        Me.uxgrd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uxgrd.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.uxgrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnNombreAño, Me.uxColumnTipoPlanFormativo, Me.uxColumnCodigoPlanFormativo, Me.uxColumnNombrePlanFormativo, Me.uxColumnCodigoAccionFormativa, Me.uxColumnAccionFormativa, Me.uxColumnModalidad, Me.uxColumnHoras, Me.uxColumnIdPlanFormativo, Me.uxColumnIdAccionFormativa, Me.uxColumnAsignadoA})
        Me.uxgrd.ContextMenuStrip = Me.uxMenuGrid
        Me.uxgrd.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrd.Location = New System.Drawing.Point(3, 156)
        Me.uxgrd.Name = "uxgrd"
        Me.uxgrd.ReadOnly = True
        Me.uxgrd.Size = New System.Drawing.Size(1006, 522)
        Me.uxgrd.TabIndex = 1
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.AllowMerge = False
        Me.uxMenuGrid.Grid = Me.uxgrd
        Me.uxMenuGrid.IntegrarMenuAcciones = True
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(199, 242)
        '
        'uxgbxFiltros
        '
        Me.uxgbxFiltros.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxFiltros.BackColor = System.Drawing.SystemColors.Control
        Me.uxgbxFiltros.Controls.Add(Me.uxfltDocumentoDocumentacion)
        Me.uxgbxFiltros.Controls.Add(Me.uxbtnBuscar)
        Me.uxgbxFiltros.Location = New System.Drawing.Point(3, 3)
        Me.uxgbxFiltros.Name = "uxgbxFiltros"
        Me.uxgbxFiltros.Size = New System.Drawing.Size(1006, 147)
        Me.uxgbxFiltros.TabIndex = 0
        Me.uxgbxFiltros.TabStop = False
        '
        'uxfltDocumentoDocumentacion
        '
        Me.uxfltDocumentoDocumentacion.AutoCargarDatos = True
        Me.uxfltDocumentoDocumentacion.BackColor = System.Drawing.Color.Transparent
        Me.uxfltDocumentoDocumentacion.CargadoDatos = Recursos.FiltroBuscar.TipoCargadoDatos.TodoUnaVez
        Me.uxfltDocumentoDocumentacion.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfltDocumentoDocumentacion.CheckBox.AutoSize = True
        Me.uxfltDocumentoDocumentacion.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltDocumentoDocumentacion.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltDocumentoDocumentacion.CheckBox.Name = "uxchkFiltro"
        Me.uxfltDocumentoDocumentacion.CheckBox.Size = New System.Drawing.Size(80, 17)
        Me.uxfltDocumentoDocumentacion.CheckBox.TabIndex = 0
        Me.uxfltDocumentoDocumentacion.CheckBox.Text = "Documento"
        Me.uxfltDocumentoDocumentacion.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltDocumentoDocumentacion.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltDocumentoDocumentacion.ControlEnlazado = Nothing
        Me.uxfltDocumentoDocumentacion.DataTable = Nothing
        Me.uxfltDocumentoDocumentacion.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltDocumentoDocumentacion.Location = New System.Drawing.Point(12, 17)
        Me.uxfltDocumentoDocumentacion.MargenPanelControles = 0
        Me.uxfltDocumentoDocumentacion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltDocumentoDocumentacion.MiembroMostrar = "nombredocumento"
        Me.uxfltDocumentoDocumentacion.MiembroValor = "iddocumentogestion"
        Me.uxfltDocumentoDocumentacion.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltDocumentoDocumentacion.Name = "uxfltDocumentoDocumentacion"
        Me.uxfltDocumentoDocumentacion.NombreParametro = "@IdDocumentoGestion"
        Me.uxfltDocumentoDocumentacion.NombreParametroFiltrado = "nombredocumento"
        Me.uxfltDocumentoDocumentacion.ProcSelect = "up_DocumentosGestion_Select"
        Me.uxfltDocumentoDocumentacion.Size = New System.Drawing.Size(512, 24)
        Me.uxfltDocumentoDocumentacion.TabIndex = 4
        Me.uxfltDocumentoDocumentacion.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfltDocumentoDocumentacion.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxbtnBuscar
        '
        Me.uxbtnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnBuscar.Location = New System.Drawing.Point(939, 86)
        Me.uxbtnBuscar.Name = "uxbtnBuscar"
        Me.uxbtnBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.uxbtnBuscar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnBuscar.TabIndex = 3
        Me.uxbtnBuscar.Tag = "Buscar"
        Me.uxbtnBuscar.Text = "Buscar"
        Me.uxbtnBuscar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxbtnBuscar.UseVisualStyleBackColor = True
        '
        'uxToolStripGeneral
        '
        Me.uxToolStripGeneral.BackgroundImage = CType(resources.GetObject("uxToolStripGeneral.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripGeneral.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripGeneral.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripGeneral.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonSalir})
        Me.uxToolStripGeneral.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripGeneral.Location = New System.Drawing.Point(3, 0)
        Me.uxToolStripGeneral.Name = "uxToolStripGeneral"
        Me.uxToolStripGeneral.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripGeneral.Size = New System.Drawing.Size(27, 27)
        Me.uxToolStripGeneral.TabIndex = 0
        Me.uxToolStripGeneral.Text = "General"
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
        Me.uxToolStripDatos.Location = New System.Drawing.Point(61, 0)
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
        'uxColumnNombreAño
        '
        Me.uxColumnNombreAño.DataPropertyName = "NombreAño"
        Me.uxColumnNombreAño.HeaderText = "Año"
        Me.uxColumnNombreAño.Name = "uxColumnNombreAño"
        Me.uxColumnNombreAño.ReadOnly = True
        '
        'uxColumnTipoPlanFormativo
        '
        Me.uxColumnTipoPlanFormativo.DataPropertyName = "TipoPlanFormativo"
        Me.uxColumnTipoPlanFormativo.HeaderText = "Tipo plan"
        Me.uxColumnTipoPlanFormativo.Name = "uxColumnTipoPlanFormativo"
        Me.uxColumnTipoPlanFormativo.ReadOnly = True
        '
        'uxColumnCodigoPlanFormativo
        '
        Me.uxColumnCodigoPlanFormativo.DataPropertyName = "CodigoPlanFormativo"
        Me.uxColumnCodigoPlanFormativo.HeaderText = "Código plan"
        Me.uxColumnCodigoPlanFormativo.Name = "uxColumnCodigoPlanFormativo"
        Me.uxColumnCodigoPlanFormativo.ReadOnly = True
        '
        'uxColumnNombrePlanFormativo
        '
        Me.uxColumnNombrePlanFormativo.DataPropertyName = "NombrePlanFormativo"
        Me.uxColumnNombrePlanFormativo.HeaderText = "Nombre plan"
        Me.uxColumnNombrePlanFormativo.Name = "uxColumnNombrePlanFormativo"
        Me.uxColumnNombrePlanFormativo.ReadOnly = True
        '
        'uxColumnCodigoAccionFormativa
        '
        Me.uxColumnCodigoAccionFormativa.DataPropertyName = "CodigoAccionFormativa"
        Me.uxColumnCodigoAccionFormativa.HeaderText = "Código acción"
        Me.uxColumnCodigoAccionFormativa.Name = "uxColumnCodigoAccionFormativa"
        Me.uxColumnCodigoAccionFormativa.ReadOnly = True
        '
        'uxColumnAccionFormativa
        '
        Me.uxColumnAccionFormativa.DataPropertyName = "AccionFormativa"
        Me.uxColumnAccionFormativa.HeaderText = "Denominación acción"
        Me.uxColumnAccionFormativa.Name = "uxColumnAccionFormativa"
        Me.uxColumnAccionFormativa.ReadOnly = True
        '
        'uxColumnModalidad
        '
        Me.uxColumnModalidad.DataPropertyName = "Modalidad"
        Me.uxColumnModalidad.HeaderText = "Modalidad"
        Me.uxColumnModalidad.Name = "uxColumnModalidad"
        Me.uxColumnModalidad.ReadOnly = True
        '
        'uxColumnHoras
        '
        Me.uxColumnHoras.DataPropertyName = "Horas"
        Me.uxColumnHoras.HeaderText = "Horas"
        Me.uxColumnHoras.Name = "uxColumnHoras"
        Me.uxColumnHoras.ReadOnly = True
        '
        'uxColumnIdPlanFormativo
        '
        Me.uxColumnIdPlanFormativo.DataPropertyName = "IdPlanFormativo"
        Me.uxColumnIdPlanFormativo.HeaderText = "IdPlanFormativo"
        Me.uxColumnIdPlanFormativo.Name = "uxColumnIdPlanFormativo"
        Me.uxColumnIdPlanFormativo.ReadOnly = True
        Me.uxColumnIdPlanFormativo.Visible = False
        '
        'uxColumnIdAccionFormativa
        '
        Me.uxColumnIdAccionFormativa.DataPropertyName = "IdAccionFormativa"
        Me.uxColumnIdAccionFormativa.HeaderText = "IdAccionFormativa"
        Me.uxColumnIdAccionFormativa.Name = "uxColumnIdAccionFormativa"
        Me.uxColumnIdAccionFormativa.ReadOnly = True
        Me.uxColumnIdAccionFormativa.Visible = False
        '
        'uxColumnAsignadoA
        '
        Me.uxColumnAsignadoA.DataPropertyName = "AsignadoA"
        Me.uxColumnAsignadoA.HeaderText = "Asignado a"
        Me.uxColumnAsignadoA.Name = "uxColumnAsignadoA"
        Me.uxColumnAsignadoA.ReadOnly = True
        '
        'DocumentosDocumentacionAsignacionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonBuscar = Me.uxbtnBuscar
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.uxToolStripContainer)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridPrincipal = Me.uxgrd
        Me.GroupBoxFiltros = Me.uxgbxFiltros
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(480, 320)
        Me.Name = "DocumentosDocumentacionAsignacionForm"
        Me.NombreId = "@IdDocumentoGestion"
        Me.NombreIdRegistro = "IdDocumentoGestion"
        Me.ProcDelete = ""
        Me.ProcInsert = ""
        Me.ProcSelect = "up_fx_DocumentosGestion_Select_PlanesAcciones"
        Me.ProcUpdate = ""
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Proyecto16"
        Me.Text = "Documentos de planes / acciones formativas"
        Me.ToolStripContainer = Me.uxToolStripContainer
        Me.ToolStripProgressBar = Me.uxToolStripProgressBar
        Me.ToolStripStatusLabelFiltro = Me.uxToolStripStatusLabelFiltro
        Me.ToolStripStatusLabelRegistros = Me.uxToolStripStatusLabelRegistros
        Me.uxToolStripContainer.BottomToolStripPanel.ResumeLayout(False)
        Me.uxToolStripContainer.BottomToolStripPanel.PerformLayout()
        Me.uxToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.uxToolStripContainer.TopToolStripPanel.ResumeLayout(False)
        Me.uxToolStripContainer.TopToolStripPanel.PerformLayout()
        Me.uxToolStripContainer.ResumeLayout(False)
        Me.uxToolStripContainer.PerformLayout()
        Me.uxStatusStrip.ResumeLayout(False)
        Me.uxStatusStrip.PerformLayout()
        CType(Me.uxgrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbxFiltros.ResumeLayout(False)
        Me.uxToolStripGeneral.ResumeLayout(False)
        Me.uxToolStripGeneral.PerformLayout()
        Me.uxToolStripDatos.ResumeLayout(False)
        Me.uxToolStripDatos.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents uxToolStripStatusLabelFiltro As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents uxToolStripStatusLabelRegistros As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents uxToolStripProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents uxgbxFiltros As System.Windows.Forms.GroupBox
    Friend WithEvents uxToolStripGeneral As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonSalir As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripDatos As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonFiltrar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonBuscar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxbtnBuscar As System.Windows.Forms.Button
    Friend WithEvents uxToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents uxgrd As System.Windows.Forms.DataGridView
    Friend WithEvents uxfltDocumentoDocumentacion As Recursos.FiltroBuscar
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxColumnNombreAño As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnTipoPlanFormativo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCodigoPlanFormativo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombrePlanFormativo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCodigoAccionFormativa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnAccionFormativa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnModalidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnHoras As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdPlanFormativo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdAccionFormativa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnAsignadoA As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
