<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGrid
    Inherits Comun.ControlUX.GalvaraForm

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.uxGroupBoxFiltros = New System.Windows.Forms.GroupBox()
        Me.uxButtonBuscar = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.uxToolStripGestorAyuda = New System.Windows.Forms.ToolStrip()
        Me.uxToolStripButtonExportar = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonGestorAyuda = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonAyuda = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripGeneral = New System.Windows.Forms.ToolStrip()
        Me.uxToolStripButtonNuevo = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonVer = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonModificar = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonEliminar = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.uxToolStripButtonSalir = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonseleccionar = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripDatos = New System.Windows.Forms.ToolStrip()
        Me.uxToolStripButtonFiltrar = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonBuscar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ayuda = New System.Windows.Forms.ToolStripLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.uxStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.uxToolStripStatusLabelFiltro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.uxToolStripStatusLabelRegistros = New System.Windows.Forms.ToolStripStatusLabel()
        Me.uxToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.uxSaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.uxMenuGrid = New MenuGrid(Me.components)
        Me.uxToolStripButtonAgrupar = New System.Windows.Forms.ToolStripButton()
        Me.uxGroupBoxFiltros.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.uxToolStripGestorAyuda.SuspendLayout()
        Me.uxToolStripGeneral.SuspendLayout()
        Me.uxToolStripDatos.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.uxStatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'uxGroupBoxFiltros
        '
        Me.uxGroupBoxFiltros.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxGroupBoxFiltros.BackColor = System.Drawing.SystemColors.Control
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxButtonBuscar)
        Me.uxGroupBoxFiltros.Location = New System.Drawing.Point(0, 40)
        Me.uxGroupBoxFiltros.Name = "uxGroupBoxFiltros"
        Me.uxGroupBoxFiltros.Size = New System.Drawing.Size(973, 118)
        Me.uxGroupBoxFiltros.TabIndex = 10
        Me.uxGroupBoxFiltros.TabStop = False
        '
        'uxButtonBuscar
        '
        Me.uxButtonBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxButtonBuscar.Location = New System.Drawing.Point(907, 30)
        Me.uxButtonBuscar.Name = "uxButtonBuscar"
        Me.uxButtonBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.uxButtonBuscar.Size = New System.Drawing.Size(60, 55)
        Me.uxButtonBuscar.TabIndex = 8
        Me.uxButtonBuscar.Tag = "Buscar"
        Me.uxButtonBuscar.Text = "Buscar"
        Me.uxButtonBuscar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxButtonBuscar.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.uxToolStripGestorAyuda)
        Me.Panel1.Controls.Add(Me.uxToolStripGeneral)
        Me.Panel1.Controls.Add(Me.uxToolStripDatos)
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(972, 44)
        Me.Panel1.TabIndex = 13
        '
        'uxToolStripGestorAyuda
        '
        Me.uxToolStripGestorAyuda.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxToolStripGestorAyuda.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripGestorAyuda.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripGestorAyuda.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.uxToolStripGestorAyuda.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonExportar, Me.uxToolStripButtonGestorAyuda, Me.ToolStripButtonAyuda, Me.uxToolStripButtonAgrupar})
        Me.uxToolStripGestorAyuda.Location = New System.Drawing.Point(770, 1)
        Me.uxToolStripGestorAyuda.Name = "uxToolStripGestorAyuda"
        Me.uxToolStripGestorAyuda.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripGestorAyuda.Size = New System.Drawing.Size(203, 43)
        Me.uxToolStripGestorAyuda.TabIndex = 11
        Me.uxToolStripGestorAyuda.Text = "Datos"
        '
        'uxToolStripButtonExportar
        '
        Me.uxToolStripButtonExportar.AutoSize = False
        Me.uxToolStripButtonExportar.AutoToolTip = False
        Me.uxToolStripButtonExportar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonExportar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonExportar.Name = "uxToolStripButtonExportar"
        Me.uxToolStripButtonExportar.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonExportar.Text = "Excel"
        Me.uxToolStripButtonExportar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonExportar.ToolTipText = "Exportar a Excel"
        '
        'uxToolStripButtonGestorAyuda
        '
        Me.uxToolStripButtonGestorAyuda.AutoSize = False
        Me.uxToolStripButtonGestorAyuda.AutoToolTip = False
        Me.uxToolStripButtonGestorAyuda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonGestorAyuda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonGestorAyuda.Name = "uxToolStripButtonGestorAyuda"
        Me.uxToolStripButtonGestorAyuda.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonGestorAyuda.Text = "Letras"
        Me.uxToolStripButtonGestorAyuda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonGestorAyuda.ToolTipText = "Editor de Ayuda"
        '
        'ToolStripButtonAyuda
        '
        Me.ToolStripButtonAyuda.AutoSize = False
        Me.ToolStripButtonAyuda.AutoToolTip = False
        Me.ToolStripButtonAyuda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAyuda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAyuda.Name = "ToolStripButtonAyuda"
        Me.ToolStripButtonAyuda.Size = New System.Drawing.Size(40, 40)
        Me.ToolStripButtonAyuda.Text = "Ayuda"
        Me.ToolStripButtonAyuda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButtonAyuda.ToolTipText = "Ayuda en Linea"
        '
        'uxToolStripGeneral
        '
        Me.uxToolStripGeneral.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripGeneral.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripGeneral.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.uxToolStripGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonNuevo, Me.uxToolStripButtonVer, Me.uxToolStripButtonModificar, Me.uxToolStripButtonEliminar, Me.uxToolStripSeparator, Me.uxToolStripButtonSalir, Me.uxToolStripButtonseleccionar})
        Me.uxToolStripGeneral.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripGeneral.Location = New System.Drawing.Point(1, 1)
        Me.uxToolStripGeneral.Name = "uxToolStripGeneral"
        Me.uxToolStripGeneral.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripGeneral.Size = New System.Drawing.Size(218, 43)
        Me.uxToolStripGeneral.TabIndex = 8
        Me.uxToolStripGeneral.Text = "General"
        '
        'uxToolStripButtonNuevo
        '
        Me.uxToolStripButtonNuevo.AutoSize = False
        Me.uxToolStripButtonNuevo.AutoToolTip = False
        Me.uxToolStripButtonNuevo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonNuevo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonNuevo.Name = "uxToolStripButtonNuevo"
        Me.uxToolStripButtonNuevo.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonNuevo.Text = "Nuevo"
        Me.uxToolStripButtonNuevo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.uxToolStripButtonVer.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonVer.Text = "Ver"
        Me.uxToolStripButtonVer.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.uxToolStripButtonModificar.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonModificar.Text = "Modificar"
        Me.uxToolStripButtonModificar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.uxToolStripButtonEliminar.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonEliminar.Text = "CheckNo"
        Me.uxToolStripButtonEliminar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxToolStripButtonEliminar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonEliminar.ToolTipText = "Eliminar"
        '
        'uxToolStripSeparator
        '
        Me.uxToolStripSeparator.AutoSize = False
        Me.uxToolStripSeparator.Name = "uxToolStripSeparator"
        Me.uxToolStripSeparator.Size = New System.Drawing.Size(6, 40)
        '
        'uxToolStripButtonSalir
        '
        Me.uxToolStripButtonSalir.AutoSize = False
        Me.uxToolStripButtonSalir.AutoToolTip = False
        Me.uxToolStripButtonSalir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonSalir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonSalir.Name = "uxToolStripButtonSalir"
        Me.uxToolStripButtonSalir.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonSalir.Text = "Salir"
        Me.uxToolStripButtonSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonSalir.ToolTipText = "Salir"
        '
        'uxToolStripButtonseleccionar
        '
        Me.uxToolStripButtonseleccionar.AutoSize = False
        Me.uxToolStripButtonseleccionar.AutoToolTip = False
        Me.uxToolStripButtonseleccionar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonseleccionar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonseleccionar.Name = "uxToolStripButtonseleccionar"
        Me.uxToolStripButtonseleccionar.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonseleccionar.Text = "Anadir"
        Me.uxToolStripButtonseleccionar.ToolTipText = "Seleccionar"
        Me.uxToolStripButtonseleccionar.Visible = False
        '
        'uxToolStripDatos
        '
        Me.uxToolStripDatos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripDatos.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripDatos.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.uxToolStripDatos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonFiltrar, Me.uxToolStripButtonBuscar})
        Me.uxToolStripDatos.Location = New System.Drawing.Point(218, 1)
        Me.uxToolStripDatos.Name = "uxToolStripDatos"
        Me.uxToolStripDatos.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripDatos.Size = New System.Drawing.Size(92, 43)
        Me.uxToolStripDatos.TabIndex = 9
        Me.uxToolStripDatos.Text = "Datos"
        '
        'uxToolStripButtonFiltrar
        '
        Me.uxToolStripButtonFiltrar.AutoSize = False
        Me.uxToolStripButtonFiltrar.AutoToolTip = False
        Me.uxToolStripButtonFiltrar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonFiltrar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonFiltrar.Name = "uxToolStripButtonFiltrar"
        Me.uxToolStripButtonFiltrar.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonFiltrar.Text = "CheckSi"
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
        Me.uxToolStripButtonBuscar.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonBuscar.Text = "Buscar"
        Me.uxToolStripButtonBuscar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonBuscar.ToolTipText = "Buscar"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ayuda})
        Me.ToolStrip1.Location = New System.Drawing.Point(1, 1)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(2012, 43)
        Me.ToolStrip1.TabIndex = 12
        Me.ToolStrip1.Text = "Datos"
        '
        'ayuda
        '
        Me.ayuda.AutoSize = False
        Me.ayuda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ayuda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ayuda.Name = "ayuda"
        Me.ayuda.Size = New System.Drawing.Size(2000, 40)
        Me.ayuda.Text = "Ayudaasasasasas"
        Me.ayuda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.uxStatusStrip)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 572)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(972, 24)
        Me.Panel2.TabIndex = 14
        '
        'uxStatusStrip
        '
        Me.uxStatusStrip.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxStatusStrip.AutoSize = False
        Me.uxStatusStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.uxStatusStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.uxStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripStatusLabelFiltro, Me.uxToolStripStatusLabelRegistros, Me.uxToolStripProgressBar})
        Me.uxStatusStrip.Location = New System.Drawing.Point(1, 4)
        Me.uxStatusStrip.Name = "uxStatusStrip"
        Me.uxStatusStrip.ShowItemToolTips = True
        Me.uxStatusStrip.Size = New System.Drawing.Size(971, 22)
        Me.uxStatusStrip.TabIndex = 10
        '
        'uxToolStripStatusLabelFiltro
        '
        Me.uxToolStripStatusLabelFiltro.AutoSize = False
        Me.uxToolStripStatusLabelFiltro.AutoToolTip = True
        Me.uxToolStripStatusLabelFiltro.BackColor = System.Drawing.SystemColors.Control
        Me.uxToolStripStatusLabelFiltro.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.uxToolStripStatusLabelFiltro.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.uxToolStripStatusLabelFiltro.Name = "uxToolStripStatusLabelFiltro"
        Me.uxToolStripStatusLabelFiltro.Size = New System.Drawing.Size(664, 17)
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
        Me.uxToolStripStatusLabelRegistros.Size = New System.Drawing.Size(190, 17)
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
        'uxMenuGrid
        '
        Me.uxMenuGrid.AllowMerge = False
        Me.uxMenuGrid.Grid = Nothing
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(61, 4)
        '
        'uxToolStripButtonAgrupar
        '
        Me.uxToolStripButtonAgrupar.AutoSize = False
        Me.uxToolStripButtonAgrupar.AutoToolTip = False
        Me.uxToolStripButtonAgrupar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAgrupar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAgrupar.Name = "uxToolStripButtonAgrupar"
        Me.uxToolStripButtonAgrupar.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonAgrupar.Text = "Pedido"
        Me.uxToolStripButtonAgrupar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonAgrupar.ToolTipText = "Agrupar"
        '
        'FormGrid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(972, 596)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.uxGroupBoxFiltros)
        Me.MaximizeBox = False
        Me.Name = "FormGrid"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PlantillaFormGrid"
        Me.uxGroupBoxFiltros.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.uxToolStripGestorAyuda.ResumeLayout(False)
        Me.uxToolStripGestorAyuda.PerformLayout()
        Me.uxToolStripGeneral.ResumeLayout(False)
        Me.uxToolStripGeneral.PerformLayout()
        Me.uxToolStripDatos.ResumeLayout(False)
        Me.uxToolStripDatos.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.uxStatusStrip.ResumeLayout(False)
        Me.uxStatusStrip.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents uxGroupBoxFiltros As System.Windows.Forms.GroupBox
    Protected WithEvents uxButtonBuscar As System.Windows.Forms.Button
    Public WithEvents uxToolStripDatos As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonFiltrar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonBuscar As System.Windows.Forms.ToolStripButton
    Public WithEvents uxToolStripGeneral As System.Windows.Forms.ToolStrip
    Protected WithEvents uxToolStripButtonNuevo As System.Windows.Forms.ToolStripButton
    Protected WithEvents uxToolStripButtonVer As System.Windows.Forms.ToolStripButton
    Protected WithEvents uxToolStripButtonModificar As System.Windows.Forms.ToolStripButton
    Protected WithEvents uxToolStripButtonEliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents uxToolStripButtonSalir As System.Windows.Forms.ToolStripButton
    Protected WithEvents Panel2 As System.Windows.Forms.Panel
    Protected WithEvents uxToolStripStatusLabelFiltro As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents uxToolStripStatusLabelRegistros As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents uxToolStripProgressBar As System.Windows.Forms.ToolStripProgressBar
    Protected WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents uxToolStripButtonseleccionar As System.Windows.Forms.ToolStripButton
    Protected WithEvents uxMenuGrid As MenuGrid
    Protected WithEvents uxStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents uxToolStripButtonGestorAyuda As System.Windows.Forms.ToolStripButton
    Protected WithEvents uxToolStripGestorAyuda As System.Windows.Forms.ToolStrip
    Protected WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ayuda As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButtonAyuda As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxSaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents uxToolStripButtonExportar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonAgrupar As System.Windows.Forms.ToolStripButton
End Class
