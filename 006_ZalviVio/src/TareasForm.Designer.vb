<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TareasForm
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
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TareasForm))
        Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer()
        Me.uxStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.uxToolStripStatusLabelFiltro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.uxToolStripStatusLabelRegistros = New System.Windows.Forms.ToolStripStatusLabel()
        Me.uxToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.uxgrd = New System.Windows.Forms.DataGridView()
        Me.uxColumnIdTarea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnCreadaPor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnAsignadaA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnFIniciada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnFRealizada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnFComprobada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnHorasEstimadas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnHReales = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnTareaTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnProyecto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnFase = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnComentario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxgbxFiltros = New System.Windows.Forms.GroupBox()
        Me.uxfltAsignadaClientePersonal = New Recursos.FiltroCombo()
        Me.uxfltCreadaClientePersonal = New Recursos.FiltroCombo()
        Me.uxfltFechaCreacion = New Recursos.FiltroDateDesdeHasta()
        Me.uxbtnBuscar = New System.Windows.Forms.Button()
        Me.uxToolStripOtros = New System.Windows.Forms.ToolStrip()
        Me.uxToolStripButtonAsignarTiempos = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonVerTiempos = New System.Windows.Forms.ToolStripButton()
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
        Me.uxfltProyecto = New Recursos.FiltroCombo()
        Me.uxToolStripContainer.BottomToolStripPanel.SuspendLayout()
        Me.uxToolStripContainer.ContentPanel.SuspendLayout()
        Me.uxToolStripContainer.TopToolStripPanel.SuspendLayout()
        Me.uxToolStripContainer.SuspendLayout()
        Me.uxStatusStrip.SuspendLayout()
        CType(Me.uxgrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbxFiltros.SuspendLayout()
        Me.uxToolStripOtros.SuspendLayout()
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
        Me.uxToolStripContainer.ContentPanel.Size = New System.Drawing.Size(1016, 683)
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
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripOtros)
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
        Me.uxStatusStrip.Size = New System.Drawing.Size(1016, 24)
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
        Me.uxToolStripStatusLabelFiltro.Size = New System.Drawing.Size(719, 19)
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
        Me.uxgrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdTarea, Me.uxColumnFecha, Me.uxColumnCreadaPor, Me.ColumnAsignadaA, Me.uxColumnFIniciada, Me.uxColumnFRealizada, Me.uxColumnFComprobada, Me.uxColumnHorasEstimadas, Me.uxColumnHReales, Me.uxColumnTareaTipo, Me.uxColumnProyecto, Me.uxColumnFase, Me.uxColumnDescripcion, Me.uxColumnComentario})
        Me.uxgrd.ContextMenuStrip = Me.uxMenuGrid
        Me.uxgrd.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrd.Location = New System.Drawing.Point(3, 148)
        Me.uxgrd.Name = "uxgrd"
        Me.uxgrd.ReadOnly = True
        Me.uxgrd.Size = New System.Drawing.Size(1006, 528)
        Me.uxgrd.TabIndex = 1
        '
        'uxColumnIdTarea
        '
        Me.uxColumnIdTarea.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdTarea.DataPropertyName = "IdTarea"
        Me.uxColumnIdTarea.HeaderText = "NºTarea"
        Me.uxColumnIdTarea.Name = "uxColumnIdTarea"
        Me.uxColumnIdTarea.ReadOnly = True
        Me.uxColumnIdTarea.Width = 50
        '
        'uxColumnFecha
        '
        Me.uxColumnFecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFecha.DataPropertyName = "Fecha"
        DataGridViewCellStyle8.Format = "d"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.uxColumnFecha.DefaultCellStyle = DataGridViewCellStyle8
        Me.uxColumnFecha.HeaderText = "Fecha"
        Me.uxColumnFecha.Name = "uxColumnFecha"
        Me.uxColumnFecha.ReadOnly = True
        Me.uxColumnFecha.Width = 70
        '
        'uxColumnCreadaPor
        '
        Me.uxColumnCreadaPor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCreadaPor.DataPropertyName = "CreadaPor"
        Me.uxColumnCreadaPor.HeaderText = "Creada por"
        Me.uxColumnCreadaPor.Name = "uxColumnCreadaPor"
        Me.uxColumnCreadaPor.ReadOnly = True
        Me.uxColumnCreadaPor.Width = 120
        '
        'ColumnAsignadaA
        '
        Me.ColumnAsignadaA.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnAsignadaA.DataPropertyName = "AsignadaA"
        Me.ColumnAsignadaA.HeaderText = "Asignada a"
        Me.ColumnAsignadaA.Name = "ColumnAsignadaA"
        Me.ColumnAsignadaA.ReadOnly = True
        Me.ColumnAsignadaA.Width = 120
        '
        'uxColumnFIniciada
        '
        Me.uxColumnFIniciada.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFIniciada.DataPropertyName = "FIniciada"
        DataGridViewCellStyle11.Format = "d"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.uxColumnFIniciada.DefaultCellStyle = DataGridViewCellStyle11
        Me.uxColumnFIniciada.HeaderText = "Iniciada"
        Me.uxColumnFIniciada.Name = "uxColumnFIniciada"
        Me.uxColumnFIniciada.ReadOnly = True
        Me.uxColumnFIniciada.Width = 70
        '
        'uxColumnFRealizada
        '
        Me.uxColumnFRealizada.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFRealizada.DataPropertyName = "FRealizada"
        DataGridViewCellStyle9.Format = "d"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.uxColumnFRealizada.DefaultCellStyle = DataGridViewCellStyle9
        Me.uxColumnFRealizada.HeaderText = "Finalizada"
        Me.uxColumnFRealizada.Name = "uxColumnFRealizada"
        Me.uxColumnFRealizada.ReadOnly = True
        Me.uxColumnFRealizada.Width = 70
        '
        'uxColumnFComprobada
        '
        Me.uxColumnFComprobada.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFComprobada.DataPropertyName = "FComprobada"
        DataGridViewCellStyle6.Format = "d"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.uxColumnFComprobada.DefaultCellStyle = DataGridViewCellStyle6
        Me.uxColumnFComprobada.HeaderText = "Comprobada"
        Me.uxColumnFComprobada.Name = "uxColumnFComprobada"
        Me.uxColumnFComprobada.ReadOnly = True
        Me.uxColumnFComprobada.Width = 70
        '
        'uxColumnHorasEstimadas
        '
        Me.uxColumnHorasEstimadas.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnHorasEstimadas.DataPropertyName = "HorasEstimadas"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.uxColumnHorasEstimadas.DefaultCellStyle = DataGridViewCellStyle7
        Me.uxColumnHorasEstimadas.HeaderText = "H.Estimadas"
        Me.uxColumnHorasEstimadas.Name = "uxColumnHorasEstimadas"
        Me.uxColumnHorasEstimadas.ReadOnly = True
        Me.uxColumnHorasEstimadas.Width = 70
        '
        'uxColumnHReales
        '
        Me.uxColumnHReales.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnHReales.DataPropertyName = "HReales"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.uxColumnHReales.DefaultCellStyle = DataGridViewCellStyle4
        Me.uxColumnHReales.HeaderText = "H.Reales"
        Me.uxColumnHReales.Name = "uxColumnHReales"
        Me.uxColumnHReales.ReadOnly = True
        Me.uxColumnHReales.Width = 60
        '
        'uxColumnTareaTipo
        '
        Me.uxColumnTareaTipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnTareaTipo.DataPropertyName = "TareaTipo"
        Me.uxColumnTareaTipo.HeaderText = "Tipo de tarea"
        Me.uxColumnTareaTipo.Name = "uxColumnTareaTipo"
        Me.uxColumnTareaTipo.ReadOnly = True
        '
        'uxColumnProyecto
        '
        Me.uxColumnProyecto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnProyecto.DataPropertyName = "Proyecto"
        Me.uxColumnProyecto.HeaderText = "Proyecto"
        Me.uxColumnProyecto.Name = "uxColumnProyecto"
        Me.uxColumnProyecto.ReadOnly = True
        Me.uxColumnProyecto.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnProyecto.Width = 150
        '
        'uxColumnFase
        '
        Me.uxColumnFase.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFase.DataPropertyName = "Fase"
        Me.uxColumnFase.HeaderText = "Fase"
        Me.uxColumnFase.Name = "uxColumnFase"
        Me.uxColumnFase.ReadOnly = True
        Me.uxColumnFase.Width = 150
        '
        'uxColumnDescripcion
        '
        Me.uxColumnDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDescripcion.DataPropertyName = "Descripcion"
        Me.uxColumnDescripcion.HeaderText = "Descripción"
        Me.uxColumnDescripcion.Name = "uxColumnDescripcion"
        Me.uxColumnDescripcion.ReadOnly = True
        Me.uxColumnDescripcion.Width = 200
        '
        'uxColumnComentario
        '
        Me.uxColumnComentario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnComentario.DataPropertyName = "Comentario"
        Me.uxColumnComentario.HeaderText = "Comentario"
        Me.uxColumnComentario.Name = "uxColumnComentario"
        Me.uxColumnComentario.ReadOnly = True
        Me.uxColumnComentario.Width = 200
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.AllowMerge = False
        Me.uxMenuGrid.DataTableTodo = Nothing
        Me.uxMenuGrid.Grid = Me.uxgrd
        Me.uxMenuGrid.IntegrarMenuAcciones = True
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(186, 230)
        '
        'uxgbxFiltros
        '
        Me.uxgbxFiltros.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxFiltros.BackColor = System.Drawing.SystemColors.Control
        Me.uxgbxFiltros.Controls.Add(Me.uxfltProyecto)
        Me.uxgbxFiltros.Controls.Add(Me.uxfltAsignadaClientePersonal)
        Me.uxgbxFiltros.Controls.Add(Me.uxfltCreadaClientePersonal)
        Me.uxgbxFiltros.Controls.Add(Me.uxfltFechaCreacion)
        Me.uxgbxFiltros.Controls.Add(Me.uxbtnBuscar)
        Me.uxgbxFiltros.Location = New System.Drawing.Point(3, 3)
        Me.uxgbxFiltros.Name = "uxgbxFiltros"
        Me.uxgbxFiltros.Size = New System.Drawing.Size(1006, 139)
        Me.uxgbxFiltros.TabIndex = 0
        Me.uxgbxFiltros.TabStop = False
        '
        'uxfltAsignadaClientePersonal
        '
        Me.uxfltAsignadaClientePersonal.BackColor = System.Drawing.Color.Transparent
        Me.uxfltAsignadaClientePersonal.CheckBox.AutoSize = True
        Me.uxfltAsignadaClientePersonal.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltAsignadaClientePersonal.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltAsignadaClientePersonal.CheckBox.Name = "uxchkFiltro"
        Me.uxfltAsignadaClientePersonal.CheckBox.Size = New System.Drawing.Size(82, 17)
        Me.uxfltAsignadaClientePersonal.CheckBox.TabIndex = 0
        Me.uxfltAsignadaClientePersonal.CheckBox.Text = "Asignada a "
        Me.uxfltAsignadaClientePersonal.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltAsignadaClientePersonal.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltAsignadaClientePersonal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxfltAsignadaClientePersonal.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltAsignadaClientePersonal.Location = New System.Drawing.Point(4, 67)
        Me.uxfltAsignadaClientePersonal.MargenPanelControles = 0
        Me.uxfltAsignadaClientePersonal.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltAsignadaClientePersonal.MiembroMostrar = "NombreCompleto"
        Me.uxfltAsignadaClientePersonal.MiembroValor = "IdClientePersonal"
        Me.uxfltAsignadaClientePersonal.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltAsignadaClientePersonal.Name = "uxfltAsignadaClientePersonal"
        Me.uxfltAsignadaClientePersonal.NombreParametro = "@IdAsignadaClientePersonal"
        Me.uxfltAsignadaClientePersonal.ProcSelect = "up_fx_ClientesPersonal_Select"
        Me.uxfltAsignadaClientePersonal.Size = New System.Drawing.Size(414, 24)
        Me.uxfltAsignadaClientePersonal.TabIndex = 6
        '
        'uxfltCreadaClientePersonal
        '
        Me.uxfltCreadaClientePersonal.BackColor = System.Drawing.Color.Transparent
        Me.uxfltCreadaClientePersonal.CheckBox.AutoSize = True
        Me.uxfltCreadaClientePersonal.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltCreadaClientePersonal.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltCreadaClientePersonal.CheckBox.Name = "uxchkFiltro"
        Me.uxfltCreadaClientePersonal.CheckBox.Size = New System.Drawing.Size(80, 17)
        Me.uxfltCreadaClientePersonal.CheckBox.TabIndex = 0
        Me.uxfltCreadaClientePersonal.CheckBox.Text = "Creada por"
        Me.uxfltCreadaClientePersonal.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltCreadaClientePersonal.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltCreadaClientePersonal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxfltCreadaClientePersonal.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltCreadaClientePersonal.Location = New System.Drawing.Point(4, 42)
        Me.uxfltCreadaClientePersonal.MargenPanelControles = 0
        Me.uxfltCreadaClientePersonal.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltCreadaClientePersonal.MiembroMostrar = "NombreCompleto"
        Me.uxfltCreadaClientePersonal.MiembroValor = "IdClientePersonal"
        Me.uxfltCreadaClientePersonal.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltCreadaClientePersonal.Name = "uxfltCreadaClientePersonal"
        Me.uxfltCreadaClientePersonal.NombreParametro = "@IdCreadaClientePersonal"
        Me.uxfltCreadaClientePersonal.ProcSelect = "up_fx_ClientesPersonal_Select"
        Me.uxfltCreadaClientePersonal.Size = New System.Drawing.Size(414, 24)
        Me.uxfltCreadaClientePersonal.TabIndex = 5
        '
        'uxfltFechaCreacion
        '
        Me.uxfltFechaCreacion.BackColor = System.Drawing.Color.Transparent
        Me.uxfltFechaCreacion.CheckBox.AutoSize = True
        Me.uxfltFechaCreacion.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltFechaCreacion.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltFechaCreacion.CheckBox.Name = "uxchkFiltro"
        Me.uxfltFechaCreacion.CheckBox.Size = New System.Drawing.Size(113, 17)
        Me.uxfltFechaCreacion.CheckBox.TabIndex = 0
        Me.uxfltFechaCreacion.CheckBox.Text = "Fecha de creación"
        Me.uxfltFechaCreacion.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltFechaCreacion.ColorFocoDesde = System.Drawing.Color.LightCyan
        Me.uxfltFechaCreacion.ColorFocoHasta = System.Drawing.Color.LightCyan
        Me.uxfltFechaCreacion.DiaInicialDesde = Recursos.DateTimePickerI.TipoDiaInicial.Ninguno
        Me.uxfltFechaCreacion.DiaInicialHasta = Recursos.DateTimePickerI.TipoDiaInicial.Ninguno
        Me.uxfltFechaCreacion.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltFechaCreacion.FormatDesde = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxfltFechaCreacion.FormatHasta = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxfltFechaCreacion.Location = New System.Drawing.Point(4, 17)
        Me.uxfltFechaCreacion.MargenPanelControles = 0
        Me.uxfltFechaCreacion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltFechaCreacion.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltFechaCreacion.Name = "uxfltFechaCreacion"
        Me.uxfltFechaCreacion.NombreParametroDesde = "@FechaDesde"
        Me.uxfltFechaCreacion.NombreParametroHasta = "@FechaHasta"
        Me.uxfltFechaCreacion.Size = New System.Drawing.Size(414, 24)
        Me.uxfltFechaCreacion.TabIndex = 1
        '
        'uxbtnBuscar
        '
        Me.uxbtnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnBuscar.Location = New System.Drawing.Point(939, 78)
        Me.uxbtnBuscar.Name = "uxbtnBuscar"
        Me.uxbtnBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.uxbtnBuscar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnBuscar.TabIndex = 3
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
        Me.uxToolStripOtros.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonAsignarTiempos, Me.uxToolStripButtonVerTiempos})
        Me.uxToolStripOtros.Location = New System.Drawing.Point(495, 0)
        Me.uxToolStripOtros.Name = "uxToolStripOtros"
        Me.uxToolStripOtros.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripOtros.Size = New System.Drawing.Size(51, 27)
        Me.uxToolStripOtros.TabIndex = 3
        Me.uxToolStripOtros.Text = "Otros"
        '
        'uxToolStripButtonAsignarTiempos
        '
        Me.uxToolStripButtonAsignarTiempos.AutoSize = False
        Me.uxToolStripButtonAsignarTiempos.AutoToolTip = False
        Me.uxToolStripButtonAsignarTiempos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAsignarTiempos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAsignarTiempos.Name = "uxToolStripButtonAsignarTiempos"
        Me.uxToolStripButtonAsignarTiempos.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAsignarTiempos.Text = "HistorialVerde16"
        Me.uxToolStripButtonAsignarTiempos.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.uxToolStripButtonAsignarTiempos.ToolTipText = "Asignar tiempos"
        '
        'uxToolStripButtonVerTiempos
        '
        Me.uxToolStripButtonVerTiempos.AutoSize = False
        Me.uxToolStripButtonVerTiempos.AutoToolTip = False
        Me.uxToolStripButtonVerTiempos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonVerTiempos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonVerTiempos.Name = "uxToolStripButtonVerTiempos"
        Me.uxToolStripButtonVerTiempos.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonVerTiempos.Text = "HistorialVer16"
        Me.uxToolStripButtonVerTiempos.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.uxToolStripButtonVerTiempos.ToolTipText = "Ver tiempos"
        '
        'uxToolStripGeneral
        '
        Me.uxToolStripGeneral.BackgroundImage = CType(resources.GetObject("uxToolStripGeneral.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripGeneral.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripGeneral.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripGeneral.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonNuevo, Me.uxToolStripButtonVer, Me.uxToolStripButtonModificar, Me.uxToolStripButtonEliminar, Me.uxToolStripSeparator, Me.uxToolStripButtonSalir})
        Me.uxToolStripGeneral.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripGeneral.Location = New System.Drawing.Point(3, 0)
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
        Me.uxToolStripDatos.Location = New System.Drawing.Point(546, 0)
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
        'uxfltProyecto
        '
        Me.uxfltProyecto.BackColor = System.Drawing.Color.Transparent
        Me.uxfltProyecto.CheckBox.AutoSize = True
        Me.uxfltProyecto.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltProyecto.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltProyecto.CheckBox.Name = "uxchkFiltro"
        Me.uxfltProyecto.CheckBox.Size = New System.Drawing.Size(69, 17)
        Me.uxfltProyecto.CheckBox.TabIndex = 0
        Me.uxfltProyecto.CheckBox.Text = "Proyecto"
        Me.uxfltProyecto.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltProyecto.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltProyecto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxfltProyecto.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltProyecto.Location = New System.Drawing.Point(4, 92)
        Me.uxfltProyecto.MargenPanelControles = 0
        Me.uxfltProyecto.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltProyecto.MiembroMostrar = "CodigoYNombre"
        Me.uxfltProyecto.MiembroValor = "IdProyecto"
        Me.uxfltProyecto.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltProyecto.Name = "uxfltProyecto"
        Me.uxfltProyecto.NombreParametro = "@IdProyecto"
        Me.uxfltProyecto.ProcSelect = "up_fx_Proyectos_Select_Corto"
        Me.uxfltProyecto.Size = New System.Drawing.Size(414, 24)
        Me.uxfltProyecto.TabIndex = 7
        '
        'TareasForm
        '
        Me.Alto = 300
        Me.AltoGrid = 528
        Me.Ancho = 300
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonBuscar = Me.uxbtnBuscar
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.uxToolStripContainer)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridPrincipal = Me.uxgrd
        Me.GroupBoxFiltros = Me.uxgbxFiltros
        Me.InformacionNotificaciones.CampoDescripcionRegistro = Nothing
        Me.InformacionNotificaciones.CampoIdIdentidad = Nothing
        Me.InformacionNotificaciones.CampoIdRegistro = Nothing
        Me.InformacionNotificaciones.CampoIdSociedad = Nothing
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(480, 320)
        Me.Name = "TareasForm"
        Me.NombreId = "@IdTarea"
        Me.NombreIdRegistro = "IdTarea"
        Me.Posicion = New System.Drawing.Point(15, 15)
        Me.ProcDelete = "up_fx_Tareas_Delete"
        Me.ProcInsert = ""
        Me.ProcSelect = "up_fx_Tareas_Select"
        Me.ProcUpdate = ""
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "PortapapelesModificar16"
        Me.Text = "Tareas"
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
        Me.uxToolStripOtros.ResumeLayout(False)
        Me.uxToolStripOtros.PerformLayout()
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
    Friend WithEvents uxfltFechaCreacion As Recursos.FiltroDateDesdeHasta
    Friend WithEvents uxgbxFiltros As System.Windows.Forms.GroupBox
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
    Friend WithEvents uxbtnBuscar As System.Windows.Forms.Button
    Friend WithEvents uxToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxgrd As System.Windows.Forms.DataGridView
    Friend WithEvents uxColumnIdTarea As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCreadaPor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnAsignadaA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFIniciada As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFRealizada As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFComprobada As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnHorasEstimadas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnHReales As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnTareaTipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnProyecto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFase As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnComentario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxfltAsignadaClientePersonal As Recursos.FiltroCombo
    Friend WithEvents uxfltCreadaClientePersonal As Recursos.FiltroCombo
    Friend WithEvents uxToolStripOtros As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonAsignarTiempos As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonVerTiempos As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxfltProyecto As Recursos.FiltroCombo
End Class
