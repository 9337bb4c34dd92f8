<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class HistoricoCambiosDocumentacionForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda20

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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HistoricoCambiosDocumentacionForm))
        Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer()
        Me.uxStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.uxToolStripStatusLabelFiltro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.uxToolStripStatusLabelRegistros = New System.Windows.Forms.ToolStripStatusLabel()
        Me.uxToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.uxgrd = New System.Windows.Forms.DataGridView()
        Me.uxColumnIdDocumentacionRegistroHistorico = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdDocumentacionRegistro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnRecibido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdIdentidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnNombreDocumentacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnTipoDocumentacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnEstadoDocumentacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnFechaModificacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnTipoUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnCurso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnDocente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnObservaciones = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxgbxFiltros = New System.Windows.Forms.GroupBox()
        Me.uxfltDocumentoIdentificacionEmpresa = New Recursos.FiltroText()
        Me.uxfltDocumentoIdentificacionAlumno = New Recursos.FiltroText()
        Me.uxfltCursos = New BrataFen.FiltroCursos()
        Me.uxfltPlanesAcciones = New BrataFen.FiltroPlanesAcciones()
        Me.uxfltNombreDocumentacion = New Recursos.FiltroText()
        Me.uxfltNombreEmpresa = New Recursos.FiltroText()
        Me.uxfltNombreDocente = New Recursos.FiltroText()
        Me.uxfltNombreAlumno = New Recursos.FiltroText()
        Me.uxfltNombreUsuario = New Recursos.FiltroText()
        Me.uxfltFechaModificacion = New Recursos.FiltroDateDesdeHasta()
        Me.uxbtnBuscar = New System.Windows.Forms.Button()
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
        CType(Me.uxgrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbxFiltros.SuspendLayout()
        Me.uxToolStripGeneral.SuspendLayout()
        Me.uxToolStripDatos.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxToolStripContainer
        '
        '
        'uxToolStripContainer.BottomToolStripPanel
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
        Me.uxToolStripContainer.ContentPanel.Size = New System.Drawing.Size(1144, 779)
        Me.uxToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'uxToolStripContainer.LeftToolStripPanel
        '
        Me.uxToolStripContainer.LeftToolStripPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.uxToolStripContainer.LeftToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripContainer.LeftToolStripPanelVisible = False
        Me.uxToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.uxToolStripContainer.Name = "uxToolStripContainer"
        '
        'uxToolStripContainer.RightToolStripPanel
        '
        Me.uxToolStripContainer.RightToolStripPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.uxToolStripContainer.RightToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripContainer.RightToolStripPanelVisible = False
        Me.uxToolStripContainer.Size = New System.Drawing.Size(1144, 830)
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
        Me.uxStatusStrip.Size = New System.Drawing.Size(1144, 24)
        Me.uxStatusStrip.TabIndex = 0
        '
        'uxToolStripStatusLabelFiltro
        '
        Me.uxToolStripStatusLabelFiltro.AutoToolTip = True
        Me.uxToolStripStatusLabelFiltro.BackColor = System.Drawing.SystemColors.Control
        Me.uxToolStripStatusLabelFiltro.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.uxToolStripStatusLabelFiltro.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.uxToolStripStatusLabelFiltro.Name = "uxToolStripStatusLabelFiltro"
        Me.uxToolStripStatusLabelFiltro.Size = New System.Drawing.Size(847, 19)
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
        Me.uxgrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.uxgrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdDocumentacionRegistroHistorico, Me.uxColumnIdDocumentacionRegistro, Me.uxColumnRecibido, Me.uxColumnIdIdentidad, Me.uxColumnNombreDocumentacion, Me.uxColumnTipoDocumentacion, Me.uxColumnEstadoDocumentacion, Me.uxColumnFechaModificacion, Me.uxColumnUsuario, Me.uxColumnTipoUsuario, Me.uxColumnCurso, Me.uxColumnAlumno, Me.uxColumnDocente, Me.uxColumnEmpresa, Me.uxColumnObservaciones})
        Me.uxgrd.ContextMenuStrip = Me.uxMenuGrid
        Me.uxgrd.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrd.Location = New System.Drawing.Point(3, 258)
        Me.uxgrd.Name = "uxgrd"
        Me.uxgrd.ReadOnly = True
        Me.uxgrd.Size = New System.Drawing.Size(1134, 514)
        Me.uxgrd.TabIndex = 1
        '
        'uxColumnIdDocumentacionRegistroHistorico
        '
        Me.uxColumnIdDocumentacionRegistroHistorico.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdDocumentacionRegistroHistorico.DataPropertyName = "IdDocumentacionRegistroHistorico"
        Me.uxColumnIdDocumentacionRegistroHistorico.HeaderText = "IdDocumentacionRegistroHistorico"
        Me.uxColumnIdDocumentacionRegistroHistorico.Name = "uxColumnIdDocumentacionRegistroHistorico"
        Me.uxColumnIdDocumentacionRegistroHistorico.ReadOnly = True
        Me.uxColumnIdDocumentacionRegistroHistorico.Visible = False
        '
        'uxColumnIdDocumentacionRegistro
        '
        Me.uxColumnIdDocumentacionRegistro.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdDocumentacionRegistro.DataPropertyName = "IdDocumentacionRegistro"
        Me.uxColumnIdDocumentacionRegistro.HeaderText = "IdDocumentacionRegistro"
        Me.uxColumnIdDocumentacionRegistro.Name = "uxColumnIdDocumentacionRegistro"
        Me.uxColumnIdDocumentacionRegistro.ReadOnly = True
        Me.uxColumnIdDocumentacionRegistro.Visible = False
        '
        'uxColumnRecibido
        '
        Me.uxColumnRecibido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnRecibido.DataPropertyName = "Recibido"
        Me.uxColumnRecibido.HeaderText = "Recibido"
        Me.uxColumnRecibido.Name = "uxColumnRecibido"
        Me.uxColumnRecibido.ReadOnly = True
        Me.uxColumnRecibido.Visible = False
        '
        'uxColumnIdIdentidad
        '
        Me.uxColumnIdIdentidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdIdentidad.DataPropertyName = "IdIdentidad"
        Me.uxColumnIdIdentidad.HeaderText = "IdIdentidad"
        Me.uxColumnIdIdentidad.Name = "uxColumnIdIdentidad"
        Me.uxColumnIdIdentidad.ReadOnly = True
        Me.uxColumnIdIdentidad.Visible = False
        '
        'uxColumnNombreDocumentacion
        '
        Me.uxColumnNombreDocumentacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombreDocumentacion.DataPropertyName = "NombreDocumentacion"
        Me.uxColumnNombreDocumentacion.HeaderText = "Documentación"
        Me.uxColumnNombreDocumentacion.Name = "uxColumnNombreDocumentacion"
        Me.uxColumnNombreDocumentacion.ReadOnly = True
        Me.uxColumnNombreDocumentacion.Width = 230
        '
        'uxColumnTipoDocumentacion
        '
        Me.uxColumnTipoDocumentacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnTipoDocumentacion.DataPropertyName = "TipoDocumentacion"
        Me.uxColumnTipoDocumentacion.HeaderText = "Tipo de doc."
        Me.uxColumnTipoDocumentacion.Name = "uxColumnTipoDocumentacion"
        Me.uxColumnTipoDocumentacion.ReadOnly = True
        '
        'uxColumnEstadoDocumentacion
        '
        Me.uxColumnEstadoDocumentacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEstadoDocumentacion.DataPropertyName = "EstadoDocumentacion"
        Me.uxColumnEstadoDocumentacion.HeaderText = "Estado"
        Me.uxColumnEstadoDocumentacion.Name = "uxColumnEstadoDocumentacion"
        Me.uxColumnEstadoDocumentacion.ReadOnly = True
        Me.uxColumnEstadoDocumentacion.Width = 130
        '
        'uxColumnFechaModificacion
        '
        Me.uxColumnFechaModificacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaModificacion.DataPropertyName = "FechaModificacion"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "G"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.uxColumnFechaModificacion.DefaultCellStyle = DataGridViewCellStyle1
        Me.uxColumnFechaModificacion.HeaderText = "Fecha / hora"
        Me.uxColumnFechaModificacion.Name = "uxColumnFechaModificacion"
        Me.uxColumnFechaModificacion.ReadOnly = True
        '
        'uxColumnUsuario
        '
        Me.uxColumnUsuario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnUsuario.DataPropertyName = "Usuario"
        Me.uxColumnUsuario.HeaderText = "Usuario"
        Me.uxColumnUsuario.Name = "uxColumnUsuario"
        Me.uxColumnUsuario.ReadOnly = True
        '
        'uxColumnTipoUsuario
        '
        Me.uxColumnTipoUsuario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnTipoUsuario.DataPropertyName = "TipoUsuario"
        Me.uxColumnTipoUsuario.HeaderText = "Tipo de usuario"
        Me.uxColumnTipoUsuario.Name = "uxColumnTipoUsuario"
        Me.uxColumnTipoUsuario.ReadOnly = True
        Me.uxColumnTipoUsuario.Width = 110
        '
        'uxColumnCurso
        '
        Me.uxColumnCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCurso.DataPropertyName = "Curso"
        Me.uxColumnCurso.HeaderText = "Curso"
        Me.uxColumnCurso.Name = "uxColumnCurso"
        Me.uxColumnCurso.ReadOnly = True
        Me.uxColumnCurso.Width = 250
        '
        'uxColumnAlumno
        '
        Me.uxColumnAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnAlumno.DataPropertyName = "Alumno"
        Me.uxColumnAlumno.HeaderText = "Alumno"
        Me.uxColumnAlumno.Name = "uxColumnAlumno"
        Me.uxColumnAlumno.ReadOnly = True
        Me.uxColumnAlumno.Width = 150
        '
        'uxColumnDocente
        '
        Me.uxColumnDocente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDocente.DataPropertyName = "Docente"
        Me.uxColumnDocente.HeaderText = "Docente"
        Me.uxColumnDocente.Name = "uxColumnDocente"
        Me.uxColumnDocente.ReadOnly = True
        Me.uxColumnDocente.Width = 150
        '
        'uxColumnEmpresa
        '
        Me.uxColumnEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEmpresa.DataPropertyName = "Empresa"
        Me.uxColumnEmpresa.HeaderText = "Empresa"
        Me.uxColumnEmpresa.Name = "uxColumnEmpresa"
        Me.uxColumnEmpresa.ReadOnly = True
        Me.uxColumnEmpresa.Width = 150
        '
        'uxColumnObservaciones
        '
        Me.uxColumnObservaciones.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnObservaciones.DataPropertyName = "Observaciones"
        Me.uxColumnObservaciones.HeaderText = "Observaciones"
        Me.uxColumnObservaciones.Name = "uxColumnObservaciones"
        Me.uxColumnObservaciones.ReadOnly = True
        Me.uxColumnObservaciones.Visible = False
        Me.uxColumnObservaciones.Width = 150
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.AllowMerge = False
        Me.uxMenuGrid.Grid = Me.uxgrd
        Me.uxMenuGrid.IntegrarMenuAcciones = True
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(61, 4)
        '
        'uxgbxFiltros
        '
        Me.uxgbxFiltros.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxFiltros.BackColor = System.Drawing.SystemColors.Control
        Me.uxgbxFiltros.Controls.Add(Me.uxfltDocumentoIdentificacionEmpresa)
        Me.uxgbxFiltros.Controls.Add(Me.uxfltDocumentoIdentificacionAlumno)
        Me.uxgbxFiltros.Controls.Add(Me.uxfltCursos)
        Me.uxgbxFiltros.Controls.Add(Me.uxfltPlanesAcciones)
        Me.uxgbxFiltros.Controls.Add(Me.uxfltNombreDocumentacion)
        Me.uxgbxFiltros.Controls.Add(Me.uxfltNombreEmpresa)
        Me.uxgbxFiltros.Controls.Add(Me.uxfltNombreDocente)
        Me.uxgbxFiltros.Controls.Add(Me.uxfltNombreAlumno)
        Me.uxgbxFiltros.Controls.Add(Me.uxfltNombreUsuario)
        Me.uxgbxFiltros.Controls.Add(Me.uxfltFechaModificacion)
        Me.uxgbxFiltros.Controls.Add(Me.uxbtnBuscar)
        Me.uxgbxFiltros.Location = New System.Drawing.Point(3, 3)
        Me.uxgbxFiltros.Name = "uxgbxFiltros"
        Me.uxgbxFiltros.Size = New System.Drawing.Size(1134, 252)
        Me.uxgbxFiltros.TabIndex = 0
        Me.uxgbxFiltros.TabStop = False
        '
        'uxfltDocumentoIdentificacionEmpresa
        '
        Me.uxfltDocumentoIdentificacionEmpresa.BackColor = System.Drawing.Color.Transparent
        Me.uxfltDocumentoIdentificacionEmpresa.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfltDocumentoIdentificacionEmpresa.CheckBox.AutoSize = True
        Me.uxfltDocumentoIdentificacionEmpresa.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltDocumentoIdentificacionEmpresa.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltDocumentoIdentificacionEmpresa.CheckBox.Name = "uxchkFiltro"
        Me.uxfltDocumentoIdentificacionEmpresa.CheckBox.Size = New System.Drawing.Size(139, 17)
        Me.uxfltDocumentoIdentificacionEmpresa.CheckBox.TabIndex = 0
        Me.uxfltDocumentoIdentificacionEmpresa.CheckBox.Text = "Doc. identidad empresa"
        Me.uxfltDocumentoIdentificacionEmpresa.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltDocumentoIdentificacionEmpresa.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltDocumentoIdentificacionEmpresa.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltDocumentoIdentificacionEmpresa.Location = New System.Drawing.Point(480, 213)
        Me.uxfltDocumentoIdentificacionEmpresa.MargenPanelControles = 25
        Me.uxfltDocumentoIdentificacionEmpresa.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltDocumentoIdentificacionEmpresa.MaxLength = 100
        Me.uxfltDocumentoIdentificacionEmpresa.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltDocumentoIdentificacionEmpresa.Name = "uxfltDocumentoIdentificacionEmpresa"
        Me.uxfltDocumentoIdentificacionEmpresa.NombreParametro = "@DocumentoIdentificacionEmpresa"
        Me.uxfltDocumentoIdentificacionEmpresa.Size = New System.Drawing.Size(353, 24)
        Me.uxfltDocumentoIdentificacionEmpresa.TabIndex = 11
        Me.uxfltDocumentoIdentificacionEmpresa.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfltDocumentoIdentificacionEmpresa.TipoComparacion = Recursos.Comun.ControlUX.CadenaArgs.Empieza
        Me.uxfltDocumentoIdentificacionEmpresa.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxfltDocumentoIdentificacionAlumno
        '
        Me.uxfltDocumentoIdentificacionAlumno.BackColor = System.Drawing.Color.Transparent
        Me.uxfltDocumentoIdentificacionAlumno.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfltDocumentoIdentificacionAlumno.CheckBox.AutoSize = True
        Me.uxfltDocumentoIdentificacionAlumno.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltDocumentoIdentificacionAlumno.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltDocumentoIdentificacionAlumno.CheckBox.Name = "uxchkFiltro"
        Me.uxfltDocumentoIdentificacionAlumno.CheckBox.Size = New System.Drawing.Size(132, 17)
        Me.uxfltDocumentoIdentificacionAlumno.CheckBox.TabIndex = 0
        Me.uxfltDocumentoIdentificacionAlumno.CheckBox.Text = "Doc. identidad alumno"
        Me.uxfltDocumentoIdentificacionAlumno.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltDocumentoIdentificacionAlumno.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltDocumentoIdentificacionAlumno.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltDocumentoIdentificacionAlumno.Location = New System.Drawing.Point(480, 189)
        Me.uxfltDocumentoIdentificacionAlumno.MargenPanelControles = 25
        Me.uxfltDocumentoIdentificacionAlumno.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltDocumentoIdentificacionAlumno.MaxLength = 100
        Me.uxfltDocumentoIdentificacionAlumno.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltDocumentoIdentificacionAlumno.Name = "uxfltDocumentoIdentificacionAlumno"
        Me.uxfltDocumentoIdentificacionAlumno.NombreParametro = "@DocumentoIdentificacionAlumno"
        Me.uxfltDocumentoIdentificacionAlumno.Size = New System.Drawing.Size(353, 24)
        Me.uxfltDocumentoIdentificacionAlumno.TabIndex = 10
        Me.uxfltDocumentoIdentificacionAlumno.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfltDocumentoIdentificacionAlumno.TipoComparacion = Recursos.Comun.ControlUX.CadenaArgs.Empieza
        Me.uxfltDocumentoIdentificacionAlumno.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxfltCursos
        '
        Me.uxfltCursos.BackColor = System.Drawing.Color.Transparent
        Me.uxfltCursos.DelimitadorCadenasIds = Global.Microsoft.VisualBasic.ChrW(44)
        Me.uxfltCursos.Location = New System.Drawing.Point(1, 110)
        Me.uxfltCursos.MinimumSize = New System.Drawing.Size(465, 130)
        Me.uxfltCursos.Name = "uxfltCursos"
        Me.uxfltCursos.ProcedimientoCentros = "up_fx_Academias_Select_Corto"
        Me.uxfltCursos.ProcedimientoEstados = "up_fx_EstadosCursos_Select"
        Me.uxfltCursos.ProcedimientoLugares = "up_fx_Lugares_Select_Corto"
        Me.uxfltCursos.QuitarDelimitadorFinalCadenasIds = True
        Me.uxfltCursos.Size = New System.Drawing.Size(465, 135)
        Me.uxfltCursos.TabIndex = 9
        '
        'uxfltPlanesAcciones
        '
        Me.uxfltPlanesAcciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxfltPlanesAcciones.BackColor = System.Drawing.Color.Transparent
        Me.uxfltPlanesAcciones.DelimitadorCadenasIds = Global.Microsoft.VisualBasic.ChrW(44)
        Me.uxfltPlanesAcciones.Location = New System.Drawing.Point(1, 8)
        Me.uxfltPlanesAcciones.MostrarFiltrosAvanzados = True
        Me.uxfltPlanesAcciones.Name = "uxfltPlanesAcciones"
        Me.uxfltPlanesAcciones.ProcedimientoAcciones = "up_fx_AccionesFormativas_Select"
        Me.uxfltPlanesAcciones.ProcedimientoAnos = "up_fx_Anos_Select"
        Me.uxfltPlanesAcciones.ProcedimientoModalidades = "up_fx_Modalidades_Select"
        Me.uxfltPlanesAcciones.ProcedimientoPlanes = "up_fx_PlanesFormativos_Select"
        Me.uxfltPlanesAcciones.ProcedimientoTiposPlan = "up_fx_TiposPlanes_Select"
        Me.uxfltPlanesAcciones.QuitarDelimitadorFinalCadenasIds = True
        Me.uxfltPlanesAcciones.Size = New System.Drawing.Size(1129, 102)
        Me.uxfltPlanesAcciones.TabIndex = 8
        '
        'uxfltNombreDocumentacion
        '
        Me.uxfltNombreDocumentacion.BackColor = System.Drawing.Color.Transparent
        Me.uxfltNombreDocumentacion.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfltNombreDocumentacion.CheckBox.AutoSize = True
        Me.uxfltNombreDocumentacion.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltNombreDocumentacion.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltNombreDocumentacion.CheckBox.Name = "uxchkFiltro"
        Me.uxfltNombreDocumentacion.CheckBox.Size = New System.Drawing.Size(138, 17)
        Me.uxfltNombreDocumentacion.CheckBox.TabIndex = 0
        Me.uxfltNombreDocumentacion.CheckBox.Text = "Nombre documentación"
        Me.uxfltNombreDocumentacion.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltNombreDocumentacion.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltNombreDocumentacion.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltNombreDocumentacion.Location = New System.Drawing.Point(480, 165)
        Me.uxfltNombreDocumentacion.MargenPanelControles = 25
        Me.uxfltNombreDocumentacion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltNombreDocumentacion.MaxLength = 100
        Me.uxfltNombreDocumentacion.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltNombreDocumentacion.Name = "uxfltNombreDocumentacion"
        Me.uxfltNombreDocumentacion.NombreParametro = "@NombreDocumentacion"
        Me.uxfltNombreDocumentacion.Size = New System.Drawing.Size(353, 24)
        Me.uxfltNombreDocumentacion.TabIndex = 6
        Me.uxfltNombreDocumentacion.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfltNombreDocumentacion.TipoComparacion = Recursos.Comun.ControlUX.CadenaArgs.Empieza
        Me.uxfltNombreDocumentacion.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxfltNombreEmpresa
        '
        Me.uxfltNombreEmpresa.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxfltNombreEmpresa.BackColor = System.Drawing.Color.Transparent
        Me.uxfltNombreEmpresa.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfltNombreEmpresa.CheckBox.AutoSize = True
        Me.uxfltNombreEmpresa.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltNombreEmpresa.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltNombreEmpresa.CheckBox.Name = "uxchkFiltro"
        Me.uxfltNombreEmpresa.CheckBox.Size = New System.Drawing.Size(133, 17)
        Me.uxfltNombreEmpresa.CheckBox.TabIndex = 0
        Me.uxfltNombreEmpresa.CheckBox.Text = "Nombre de la empresa"
        Me.uxfltNombreEmpresa.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltNombreEmpresa.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltNombreEmpresa.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltNombreEmpresa.Location = New System.Drawing.Point(848, 140)
        Me.uxfltNombreEmpresa.MargenPanelControles = 25
        Me.uxfltNombreEmpresa.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltNombreEmpresa.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltNombreEmpresa.Name = "uxfltNombreEmpresa"
        Me.uxfltNombreEmpresa.NombreParametro = "@NombreEmpresa"
        Me.uxfltNombreEmpresa.Size = New System.Drawing.Size(279, 24)
        Me.uxfltNombreEmpresa.TabIndex = 5
        Me.uxfltNombreEmpresa.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfltNombreEmpresa.TipoComparacion = Recursos.Comun.ControlUX.CadenaArgs.Empieza
        Me.uxfltNombreEmpresa.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxfltNombreDocente
        '
        Me.uxfltNombreDocente.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxfltNombreDocente.BackColor = System.Drawing.Color.Transparent
        Me.uxfltNombreDocente.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfltNombreDocente.CheckBox.AutoSize = True
        Me.uxfltNombreDocente.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltNombreDocente.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltNombreDocente.CheckBox.Name = "uxchkFiltro"
        Me.uxfltNombreDocente.CheckBox.Size = New System.Drawing.Size(122, 17)
        Me.uxfltNombreDocente.CheckBox.TabIndex = 0
        Me.uxfltNombreDocente.CheckBox.Text = "Nombre del docente"
        Me.uxfltNombreDocente.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltNombreDocente.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltNombreDocente.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltNombreDocente.Location = New System.Drawing.Point(848, 164)
        Me.uxfltNombreDocente.MargenPanelControles = 25
        Me.uxfltNombreDocente.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltNombreDocente.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltNombreDocente.Name = "uxfltNombreDocente"
        Me.uxfltNombreDocente.NombreParametro = "@NombreDocente"
        Me.uxfltNombreDocente.Size = New System.Drawing.Size(279, 24)
        Me.uxfltNombreDocente.TabIndex = 4
        Me.uxfltNombreDocente.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfltNombreDocente.TipoComparacion = Recursos.Comun.ControlUX.CadenaArgs.Empieza
        Me.uxfltNombreDocente.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxfltNombreAlumno
        '
        Me.uxfltNombreAlumno.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxfltNombreAlumno.BackColor = System.Drawing.Color.Transparent
        Me.uxfltNombreAlumno.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfltNombreAlumno.CheckBox.AutoSize = True
        Me.uxfltNombreAlumno.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltNombreAlumno.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltNombreAlumno.CheckBox.Name = "uxchkFiltro"
        Me.uxfltNombreAlumno.CheckBox.Size = New System.Drawing.Size(117, 17)
        Me.uxfltNombreAlumno.CheckBox.TabIndex = 0
        Me.uxfltNombreAlumno.CheckBox.Text = "Nombre del alumno"
        Me.uxfltNombreAlumno.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltNombreAlumno.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltNombreAlumno.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltNombreAlumno.Location = New System.Drawing.Point(848, 116)
        Me.uxfltNombreAlumno.MargenPanelControles = 25
        Me.uxfltNombreAlumno.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltNombreAlumno.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltNombreAlumno.Name = "uxfltNombreAlumno"
        Me.uxfltNombreAlumno.NombreParametro = "@NombreAlumno"
        Me.uxfltNombreAlumno.Size = New System.Drawing.Size(279, 24)
        Me.uxfltNombreAlumno.TabIndex = 3
        Me.uxfltNombreAlumno.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfltNombreAlumno.TipoComparacion = Recursos.Comun.ControlUX.CadenaArgs.Empieza
        Me.uxfltNombreAlumno.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxfltNombreUsuario
        '
        Me.uxfltNombreUsuario.BackColor = System.Drawing.Color.Transparent
        Me.uxfltNombreUsuario.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfltNombreUsuario.CheckBox.AutoSize = True
        Me.uxfltNombreUsuario.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltNombreUsuario.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltNombreUsuario.CheckBox.Name = "uxchkFiltro"
        Me.uxfltNombreUsuario.CheckBox.Size = New System.Drawing.Size(116, 17)
        Me.uxfltNombreUsuario.CheckBox.TabIndex = 0
        Me.uxfltNombreUsuario.CheckBox.Text = "Nombre de usuario"
        Me.uxfltNombreUsuario.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltNombreUsuario.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltNombreUsuario.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltNombreUsuario.Location = New System.Drawing.Point(480, 141)
        Me.uxfltNombreUsuario.MargenPanelControles = 25
        Me.uxfltNombreUsuario.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltNombreUsuario.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltNombreUsuario.Name = "uxfltNombreUsuario"
        Me.uxfltNombreUsuario.NombreParametro = "@NombreUsuario"
        Me.uxfltNombreUsuario.Size = New System.Drawing.Size(353, 24)
        Me.uxfltNombreUsuario.TabIndex = 1
        Me.uxfltNombreUsuario.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfltNombreUsuario.TipoComparacion = Recursos.Comun.ControlUX.CadenaArgs.Empieza
        Me.uxfltNombreUsuario.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxfltFechaModificacion
        '
        Me.uxfltFechaModificacion.BackColor = System.Drawing.Color.Transparent
        Me.uxfltFechaModificacion.CheckBox.AutoSize = True
        Me.uxfltFechaModificacion.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltFechaModificacion.CheckBox.Checked = True
        Me.uxfltFechaModificacion.CheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxfltFechaModificacion.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltFechaModificacion.CheckBox.Name = "uxchkFiltro"
        Me.uxfltFechaModificacion.CheckBox.Size = New System.Drawing.Size(106, 17)
        Me.uxfltFechaModificacion.CheckBox.TabIndex = 0
        Me.uxfltFechaModificacion.CheckBox.Text = "Fecha cambio de"
        Me.uxfltFechaModificacion.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltFechaModificacion.ColorFocoDesde = System.Drawing.Color.LightCyan
        Me.uxfltFechaModificacion.ColorFocoHasta = System.Drawing.Color.LightCyan
        Me.uxfltFechaModificacion.DiaInicialDesde = Recursos.DateTimePickerI.TipoDiaInicial.Ninguno
        Me.uxfltFechaModificacion.DiaInicialHasta = Recursos.DateTimePickerI.TipoDiaInicial.Ninguno
        Me.uxfltFechaModificacion.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltFechaModificacion.FormatDesde = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxfltFechaModificacion.FormatHasta = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxfltFechaModificacion.Location = New System.Drawing.Point(480, 117)
        Me.uxfltFechaModificacion.MargenPanelControles = 25
        Me.uxfltFechaModificacion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltFechaModificacion.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltFechaModificacion.Name = "uxfltFechaModificacion"
        Me.uxfltFechaModificacion.NombreParametroDesde = "@FechaModificacionDesde"
        Me.uxfltFechaModificacion.NombreParametroHasta = "@FechaModificacionHasta"
        Me.uxfltFechaModificacion.Size = New System.Drawing.Size(353, 24)
        Me.uxfltFechaModificacion.TabIndex = 0
        '
        'uxbtnBuscar
        '
        Me.uxbtnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnBuscar.Location = New System.Drawing.Point(1067, 191)
        Me.uxbtnBuscar.Name = "uxbtnBuscar"
        Me.uxbtnBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.uxbtnBuscar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnBuscar.TabIndex = 7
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
        Me.uxToolStripDatos.Location = New System.Drawing.Point(131, 0)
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
        'Alto
        '
        Me.Alto = 300
        '
        'Ancho
        '
        Me.Ancho = 300
        '
        'HistoricoCambiosDocumentacionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonBuscar = Me.uxbtnBuscar
        Me.ClientSize = New System.Drawing.Size(1144, 830)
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
        Me.MinimumSize = New System.Drawing.Size(1100, 300)
        Me.Name = "HistoricoCambiosDocumentacionForm"
        Me.NombreId = "@IdDocumentacionRegistroHistorico"
        Me.NombreIdRegistro = "IdDocumentacionRegistroHistorico"
        Me.Posicion = New System.Drawing.Point(15, 15)
        Me.ProcDelete = ""
        Me.ProcInsert = ""
        Me.ProcSelect = "up_fx_DocumentacionRegistroHistorico_Select"
        Me.ProcUpdate = ""
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "CheckBoxesAzul16"
        Me.Text = "Registro de cambios de la documentación"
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
    Friend WithEvents uxfltNombreUsuario As Recursos.FiltroText
    Friend WithEvents uxfltFechaModificacion As Recursos.FiltroDateDesdeHasta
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
    Friend WithEvents uxfltNombreEmpresa As Recursos.FiltroText
    Friend WithEvents uxfltNombreDocente As Recursos.FiltroText
    Friend WithEvents uxfltNombreAlumno As Recursos.FiltroText
    Friend WithEvents uxColumnIdDocumentacionRegistroHistorico As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdDocumentacionRegistro As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnRecibido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdIdentidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreDocumentacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnTipoDocumentacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoDocumentacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaModificacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnUsuario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnTipoUsuario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDocente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEmpresa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnObservaciones As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxfltNombreDocumentacion As Recursos.FiltroText
    Friend WithEvents uxfltPlanesAcciones As BrataFen.FiltroPlanesAcciones
    Friend WithEvents uxfltCursos As BrataFen.FiltroCursos
    Friend WithEvents uxfltDocumentoIdentificacionAlumno As Recursos.FiltroText
    Friend WithEvents uxfltDocumentoIdentificacionEmpresa As Recursos.FiltroText
End Class
