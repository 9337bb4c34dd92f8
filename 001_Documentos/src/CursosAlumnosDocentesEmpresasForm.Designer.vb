Partial Class CursosAlumnosDocentesEmpresasForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CursosAlumnosDocentesEmpresasForm))
        Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer
        Me.uxProgressBarGuardar = New System.Windows.Forms.ProgressBar
        Me.uxpckFechaPasoFacturasDocumentacion = New Recursos.LabelDate
        Me.uxgrdCurso = New System.Windows.Forms.DataGridView
        Me.uxColumnIdCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreAño = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCodigoPlan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCodigoAccion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDenominacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCentro = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaInicio = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaFin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstado = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoValor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnModalidad = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaSalidaS20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEnvioAnexo1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnnumregistros20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnTipoPlan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxMenuGridCurso = New Recursos.MenuGrid(Me.components)
        Me.uxgbxEstadoDocumentacionCurso = New System.Windows.Forms.GroupBox
        Me.uxlblEnviada = New System.Windows.Forms.Label
        Me.uxlblMedioEnviada = New System.Windows.Forms.Label
        Me.uxlblNoEnviada = New System.Windows.Forms.Label
        Me.uxgbxAlumno = New System.Windows.Forms.GroupBox
        Me.uxlblEntregaDiploma = New System.Windows.Forms.Label
        Me.uxlblAutonomo = New System.Windows.Forms.Label
        Me.uxgbxInspeccionInem = New System.Windows.Forms.GroupBox
        Me.uxlblInspeccionInem = New System.Windows.Forms.Label
        Me.uxgrdAlumnos = New System.Windows.Forms.DataGridView
        Me.uxColumnIdAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNumeroFila = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNifAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDireccionAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCpAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnPoblacionAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEmpresaAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnSBloqueadoAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnSBloqueadoAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoFinal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoMulticanal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnBloqueadoAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnBloqueadoAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnAutonomoAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEntregaDiploma = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaDescargaDiplomaAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaEnvioDiplomaAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxMenuGridAlumnos = New Recursos.MenuGrid(Me.components)
        Me.uxgrdEmpresas = New System.Windows.Forms.DataGridView
        Me.uxColumnIdEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDocIdentificacionEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDomicilioEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCpEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnPoblacionEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreProvinciaConvocatoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnTelefonoEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxMenuGridEmpresas = New Recursos.MenuGrid(Me.components)
        Me.uxgrdDocentes = New System.Windows.Forms.DataGridView
        Me.uxColumnIdDocenteCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNifDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDireccionDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCpDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnPoblacionDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnTelefonoDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreTipoDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxMenuGridDocentes = New Recursos.MenuGrid(Me.components)
        Me.uxtxtCodigoBarras = New Recursos.LabelText
        Me.uxToolStripCurso = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonEnviosDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonSalidaDocumentacionSolicitante = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonCursoTodoSi = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonCursoTodoNo = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonCursoTodoNR = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripAlumnos = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonAsignarAlumno = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonModificarAlumno = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonModificarAlumnoCurso = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEliminarAlumnoCurso = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEstadoFinalAlumno = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEstadoFinalTodosAlumnos = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonBloqueoTodosAlumnos = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonBloqueoAlumno = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonBloqueoAlumnoCurso = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonAlumnosTodoSi = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonAlumnosTodoNo = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonAlumnosTodoNR = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripEmpresas = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonEmpresasCurso = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEmpresasPlan = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEmpresasTodoSi = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEmpresasTodoNo = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEmpresasTodoNR = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripGeneral = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonDocumentacionAlumno = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionTodosAlumnos = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionDocente = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionCurso = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionElearning = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionEmpresa = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionTodasEmpresas = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonVisualizarDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEscanearDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonGuardar = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonSalir = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripInspecciones = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonInspeccionInem = New System.Windows.Forms.ToolStripButton
        Me.UXToolStripButtonInspeccionTelrivel = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripDocentes = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonAsignarDocente = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonModificarDocente = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocentesTodoSi = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocentesTodoNo = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocentesTodoNR = New System.Windows.Forms.ToolStripButton
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxToolStripContainer.ContentPanel.SuspendLayout()
        Me.uxToolStripContainer.TopToolStripPanel.SuspendLayout()
        Me.uxToolStripContainer.SuspendLayout()
        CType(Me.uxgrdCurso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbxEstadoDocumentacionCurso.SuspendLayout()
        Me.uxgbxAlumno.SuspendLayout()
        Me.uxgbxInspeccionInem.SuspendLayout()
        CType(Me.uxgrdAlumnos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxgrdEmpresas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxgrdDocentes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxToolStripCurso.SuspendLayout()
        Me.uxToolStripAlumnos.SuspendLayout()
        Me.uxToolStripEmpresas.SuspendLayout()
        Me.uxToolStripGeneral.SuspendLayout()
        Me.uxToolStripInspecciones.SuspendLayout()
        Me.uxToolStripDocentes.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxToolStripContainer
        '
        '
        'uxToolStripContainer.BottomToolStripPanel
        '
        Me.uxToolStripContainer.BottomToolStripPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.uxToolStripContainer.BottomToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'uxToolStripContainer.ContentPanel
        '
        Me.uxToolStripContainer.ContentPanel.BackColor = System.Drawing.SystemColors.Control
        Me.uxToolStripContainer.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxProgressBarGuardar)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxpckFechaPasoFacturasDocumentacion)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxgrdCurso)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxgbxEstadoDocumentacionCurso)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxgbxAlumno)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxgbxInspeccionInem)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxgrdAlumnos)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxgrdEmpresas)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxgrdDocentes)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxtxtCodigoBarras)
        Me.uxToolStripContainer.ContentPanel.Size = New System.Drawing.Size(1144, 803)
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
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripCurso)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripAlumnos)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripEmpresas)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripGeneral)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripInspecciones)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripDocentes)
        Me.uxToolStripContainer.TopToolStripPanel.MaximumSize = New System.Drawing.Size(0, 54)
        Me.uxToolStripContainer.TopToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'uxProgressBarGuardar
        '
        Me.uxProgressBarGuardar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxProgressBarGuardar.Location = New System.Drawing.Point(261, 55)
        Me.uxProgressBarGuardar.Name = "uxProgressBarGuardar"
        Me.uxProgressBarGuardar.Size = New System.Drawing.Size(619, 16)
        Me.uxProgressBarGuardar.Step = 1
        Me.uxProgressBarGuardar.TabIndex = 20
        Me.uxProgressBarGuardar.Visible = False
        '
        'uxpckFechaPasoFacturasDocumentacion
        '
        Me.uxpckFechaPasoFacturasDocumentacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaPasoFacturasDocumentacion.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaPasoFacturasDocumentacion.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxpckFechaPasoFacturasDocumentacion.DateChecked = False
        Me.uxpckFechaPasoFacturasDocumentacion.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.Lunes
        Me.uxpckFechaPasoFacturasDocumentacion.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxpckFechaPasoFacturasDocumentacion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaPasoFacturasDocumentacion.Label.AutoSize = True
        Me.uxpckFechaPasoFacturasDocumentacion.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaPasoFacturasDocumentacion.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxpckFechaPasoFacturasDocumentacion.Label.Name = "uxlblEtiqueta"
        Me.uxpckFechaPasoFacturasDocumentacion.Label.Size = New System.Drawing.Size(92, 13)
        Me.uxpckFechaPasoFacturasDocumentacion.Label.TabIndex = 0
        Me.uxpckFechaPasoFacturasDocumentacion.Label.Text = "Facturas pasadas"
        Me.uxpckFechaPasoFacturasDocumentacion.Location = New System.Drawing.Point(3, 759)
        Me.uxpckFechaPasoFacturasDocumentacion.MargenPanelControles = -15
        Me.uxpckFechaPasoFacturasDocumentacion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxpckFechaPasoFacturasDocumentacion.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxpckFechaPasoFacturasDocumentacion.Name = "uxpckFechaPasoFacturasDocumentacion"
        Me.uxpckFechaPasoFacturasDocumentacion.NombreCampo = Nothing
        Me.uxpckFechaPasoFacturasDocumentacion.NombreParametro = Nothing
        Me.uxpckFechaPasoFacturasDocumentacion.Size = New System.Drawing.Size(96, 42)
        Me.uxpckFechaPasoFacturasDocumentacion.TabIndex = 5
        '
        'uxgrdCurso
        '
        Me.uxgrdCurso.AllowUserToAddRows = False
        Me.uxgrdCurso.AllowUserToDeleteRows = False
        Me.uxgrdCurso.AllowUserToResizeRows = False
        Me.uxgrdCurso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdCurso.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uxgrdCurso.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.uxgrdCurso.ColumnHeadersHeight = 21
        Me.uxgrdCurso.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.uxgrdCurso.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdCurso, Me.uxColumnNombreAño, Me.uxColumnCodigoPlan, Me.uxColumnCodigoAccion, Me.uxColumnCurso, Me.uxColumnDenominacion, Me.uxColumnCentro, Me.uxColumnFechaInicio, Me.uxColumnFechaFin, Me.uxColumnEstado, Me.uxColumnEstadoValor, Me.uxColumnModalidad, Me.uxColumnFechaSalidaS20, Me.uxColumnEnvioAnexo1, Me.uxColumnnumregistros20, Me.uxColumnTipoPlan})
        Me.uxgrdCurso.ContextMenuStrip = Me.uxMenuGridCurso
        Me.uxgrdCurso.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdCurso.Location = New System.Drawing.Point(3, 4)
        Me.uxgrdCurso.Name = "uxgrdCurso"
        Me.uxgrdCurso.ReadOnly = True
        Me.uxgrdCurso.Size = New System.Drawing.Size(1134, 68)
        Me.uxgrdCurso.TabIndex = 1
        '
        'uxColumnIdCurso
        '
        Me.uxColumnIdCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdCurso.DataPropertyName = "idcurso"
        Me.uxColumnIdCurso.HeaderText = "IdCurso"
        Me.uxColumnIdCurso.Name = "uxColumnIdCurso"
        Me.uxColumnIdCurso.ReadOnly = True
        Me.uxColumnIdCurso.Visible = False
        '
        'uxColumnNombreAño
        '
        Me.uxColumnNombreAño.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombreAño.DataPropertyName = "nombreaño"
        Me.uxColumnNombreAño.FillWeight = 50.0!
        Me.uxColumnNombreAño.HeaderText = "Año"
        Me.uxColumnNombreAño.Name = "uxColumnNombreAño"
        Me.uxColumnNombreAño.ReadOnly = True
        Me.uxColumnNombreAño.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnNombreAño.Width = 40
        '
        'uxColumnCodigoPlan
        '
        Me.uxColumnCodigoPlan.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCodigoPlan.DataPropertyName = "codplan"
        Me.uxColumnCodigoPlan.FillWeight = 50.0!
        Me.uxColumnCodigoPlan.HeaderText = "Plan"
        Me.uxColumnCodigoPlan.Name = "uxColumnCodigoPlan"
        Me.uxColumnCodigoPlan.ReadOnly = True
        Me.uxColumnCodigoPlan.Width = 40
        '
        'uxColumnCodigoAccion
        '
        Me.uxColumnCodigoAccion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCodigoAccion.DataPropertyName = "codacc"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.uxColumnCodigoAccion.DefaultCellStyle = DataGridViewCellStyle11
        Me.uxColumnCodigoAccion.FillWeight = 70.0!
        Me.uxColumnCodigoAccion.HeaderText = "Acción"
        Me.uxColumnCodigoAccion.Name = "uxColumnCodigoAccion"
        Me.uxColumnCodigoAccion.ReadOnly = True
        Me.uxColumnCodigoAccion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.uxColumnCodigoAccion.Width = 40
        '
        'uxColumnCurso
        '
        Me.uxColumnCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCurso.DataPropertyName = "codcurso"
        Me.uxColumnCurso.HeaderText = "Curso"
        Me.uxColumnCurso.Name = "uxColumnCurso"
        Me.uxColumnCurso.ReadOnly = True
        Me.uxColumnCurso.Width = 40
        '
        'uxColumnDenominacion
        '
        Me.uxColumnDenominacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDenominacion.DataPropertyName = "nombrecurso"
        Me.uxColumnDenominacion.HeaderText = "Denominación"
        Me.uxColumnDenominacion.Name = "uxColumnDenominacion"
        Me.uxColumnDenominacion.ReadOnly = True
        Me.uxColumnDenominacion.Width = 325
        '
        'uxColumnCentro
        '
        Me.uxColumnCentro.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCentro.DataPropertyName = "NombreCom"
        Me.uxColumnCentro.HeaderText = "Centro"
        Me.uxColumnCentro.Name = "uxColumnCentro"
        Me.uxColumnCentro.ReadOnly = True
        Me.uxColumnCentro.Width = 200
        '
        'uxColumnFechaInicio
        '
        Me.uxColumnFechaInicio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaInicio.DataPropertyName = "fechainicio"
        DataGridViewCellStyle8.Format = "d"
        Me.uxColumnFechaInicio.DefaultCellStyle = DataGridViewCellStyle8
        Me.uxColumnFechaInicio.HeaderText = "F. inicio"
        Me.uxColumnFechaInicio.Name = "uxColumnFechaInicio"
        Me.uxColumnFechaInicio.ReadOnly = True
        Me.uxColumnFechaInicio.Width = 70
        '
        'uxColumnFechaFin
        '
        Me.uxColumnFechaFin.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaFin.DataPropertyName = "fechafin"
        DataGridViewCellStyle9.Format = "d"
        Me.uxColumnFechaFin.DefaultCellStyle = DataGridViewCellStyle9
        Me.uxColumnFechaFin.HeaderText = "F. fin"
        Me.uxColumnFechaFin.Name = "uxColumnFechaFin"
        Me.uxColumnFechaFin.ReadOnly = True
        Me.uxColumnFechaFin.Width = 70
        '
        'uxColumnEstado
        '
        Me.uxColumnEstado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEstado.DataPropertyName = "estado"
        Me.uxColumnEstado.HeaderText = "Estado"
        Me.uxColumnEstado.Name = "uxColumnEstado"
        Me.uxColumnEstado.ReadOnly = True
        '
        'uxColumnEstadoValor
        '
        Me.uxColumnEstadoValor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEstadoValor.DataPropertyName = "EstadoCur"
        Me.uxColumnEstadoValor.HeaderText = "EstadoCur"
        Me.uxColumnEstadoValor.Name = "uxColumnEstadoValor"
        Me.uxColumnEstadoValor.ReadOnly = True
        Me.uxColumnEstadoValor.Visible = False
        '
        'uxColumnModalidad
        '
        Me.uxColumnModalidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnModalidad.DataPropertyName = "Modalidad"
        Me.uxColumnModalidad.HeaderText = "Modalidad"
        Me.uxColumnModalidad.Name = "uxColumnModalidad"
        Me.uxColumnModalidad.ReadOnly = True
        Me.uxColumnModalidad.Visible = False
        '
        'uxColumnFechaSalidaS20
        '
        Me.uxColumnFechaSalidaS20.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaSalidaS20.DataPropertyName = "dtFechaSalidaS20"
        Me.uxColumnFechaSalidaS20.HeaderText = "dtFechaSalidaS20"
        Me.uxColumnFechaSalidaS20.Name = "uxColumnFechaSalidaS20"
        Me.uxColumnFechaSalidaS20.ReadOnly = True
        Me.uxColumnFechaSalidaS20.Visible = False
        '
        'uxColumnEnvioAnexo1
        '
        Me.uxColumnEnvioAnexo1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEnvioAnexo1.DataPropertyName = "envioanexo1"
        Me.uxColumnEnvioAnexo1.HeaderText = "envioanexo1"
        Me.uxColumnEnvioAnexo1.Name = "uxColumnEnvioAnexo1"
        Me.uxColumnEnvioAnexo1.ReadOnly = True
        Me.uxColumnEnvioAnexo1.Visible = False
        '
        'uxColumnnumregistros20
        '
        Me.uxColumnnumregistros20.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnnumregistros20.DataPropertyName = "numregistros20"
        Me.uxColumnnumregistros20.HeaderText = "numregistros20"
        Me.uxColumnnumregistros20.Name = "uxColumnnumregistros20"
        Me.uxColumnnumregistros20.ReadOnly = True
        Me.uxColumnnumregistros20.Visible = False
        '
        'uxColumnTipoPlan
        '
        Me.uxColumnTipoPlan.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnTipoPlan.DataPropertyName = "TipoPlan"
        Me.uxColumnTipoPlan.HeaderText = "tipoplan"
        Me.uxColumnTipoPlan.Name = "uxColumnTipoPlan"
        Me.uxColumnTipoPlan.ReadOnly = True
        Me.uxColumnTipoPlan.Visible = False
        '
        'uxMenuGridCurso
        '
        Me.uxMenuGridCurso.AllowMerge = False
        Me.uxMenuGridCurso.Grid = Me.uxgrdCurso
        Me.uxMenuGridCurso.Name = "MenuGrid1"
        Me.uxMenuGridCurso.Size = New System.Drawing.Size(61, 4)
        '
        'uxgbxEstadoDocumentacionCurso
        '
        Me.uxgbxEstadoDocumentacionCurso.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxgbxEstadoDocumentacionCurso.BackColor = System.Drawing.SystemColors.Control
        Me.uxgbxEstadoDocumentacionCurso.Controls.Add(Me.uxlblEnviada)
        Me.uxgbxEstadoDocumentacionCurso.Controls.Add(Me.uxlblMedioEnviada)
        Me.uxgbxEstadoDocumentacionCurso.Controls.Add(Me.uxlblNoEnviada)
        Me.uxgbxEstadoDocumentacionCurso.Location = New System.Drawing.Point(300, 764)
        Me.uxgbxEstadoDocumentacionCurso.Name = "uxgbxEstadoDocumentacionCurso"
        Me.uxgbxEstadoDocumentacionCurso.Padding = New System.Windows.Forms.Padding(0)
        Me.uxgbxEstadoDocumentacionCurso.Size = New System.Drawing.Size(209, 32)
        Me.uxgbxEstadoDocumentacionCurso.TabIndex = 13
        Me.uxgbxEstadoDocumentacionCurso.TabStop = False
        Me.uxgbxEstadoDocumentacionCurso.Text = "Curso (estado documentación)"
        '
        'uxlblEnviada
        '
        Me.uxlblEnviada.AutoSize = True
        Me.uxlblEnviada.BackColor = System.Drawing.Color.White
        Me.uxlblEnviada.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxlblEnviada.ForeColor = System.Drawing.Color.DarkGreen
        Me.uxlblEnviada.Location = New System.Drawing.Point(156, 13)
        Me.uxlblEnviada.Name = "uxlblEnviada"
        Me.uxlblEnviada.Size = New System.Drawing.Size(47, 15)
        Me.uxlblEnviada.TabIndex = 19
        Me.uxlblEnviada.Text = "Enviada"
        '
        'uxlblMedioEnviada
        '
        Me.uxlblMedioEnviada.AutoSize = True
        Me.uxlblMedioEnviada.BackColor = System.Drawing.Color.White
        Me.uxlblMedioEnviada.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxlblMedioEnviada.ForeColor = System.Drawing.Color.Tomato
        Me.uxlblMedioEnviada.Location = New System.Drawing.Point(72, 13)
        Me.uxlblMedioEnviada.Name = "uxlblMedioEnviada"
        Me.uxlblMedioEnviada.Size = New System.Drawing.Size(78, 15)
        Me.uxlblMedioEnviada.TabIndex = 18
        Me.uxlblMedioEnviada.Text = "Medio enviada"
        '
        'uxlblNoEnviada
        '
        Me.uxlblNoEnviada.AutoSize = True
        Me.uxlblNoEnviada.BackColor = System.Drawing.Color.White
        Me.uxlblNoEnviada.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxlblNoEnviada.ForeColor = System.Drawing.Color.Red
        Me.uxlblNoEnviada.Location = New System.Drawing.Point(3, 13)
        Me.uxlblNoEnviada.Name = "uxlblNoEnviada"
        Me.uxlblNoEnviada.Size = New System.Drawing.Size(63, 15)
        Me.uxlblNoEnviada.TabIndex = 17
        Me.uxlblNoEnviada.Text = "No enviada"
        '
        'uxgbxAlumno
        '
        Me.uxgbxAlumno.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxgbxAlumno.BackColor = System.Drawing.SystemColors.Control
        Me.uxgbxAlumno.Controls.Add(Me.uxlblEntregaDiploma)
        Me.uxgbxAlumno.Controls.Add(Me.uxlblAutonomo)
        Me.uxgbxAlumno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.uxgbxAlumno.Location = New System.Drawing.Point(515, 764)
        Me.uxgbxAlumno.Name = "uxgbxAlumno"
        Me.uxgbxAlumno.Size = New System.Drawing.Size(163, 32)
        Me.uxgbxAlumno.TabIndex = 15
        Me.uxgbxAlumno.TabStop = False
        Me.uxgbxAlumno.Text = "Alumno"
        '
        'uxlblEntregaDiploma
        '
        Me.uxlblEntregaDiploma.AutoSize = True
        Me.uxlblEntregaDiploma.BackColor = System.Drawing.Color.YellowGreen
        Me.uxlblEntregaDiploma.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxlblEntregaDiploma.Location = New System.Drawing.Point(70, 12)
        Me.uxlblEntregaDiploma.Name = "uxlblEntregaDiploma"
        Me.uxlblEntregaDiploma.Size = New System.Drawing.Size(86, 15)
        Me.uxlblEntregaDiploma.TabIndex = 18
        Me.uxlblEntregaDiploma.Text = "Entrega diploma"
        '
        'uxlblAutonomo
        '
        Me.uxlblAutonomo.AutoSize = True
        Me.uxlblAutonomo.BackColor = System.Drawing.Color.White
        Me.uxlblAutonomo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxlblAutonomo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxlblAutonomo.ForeColor = System.Drawing.Color.Blue
        Me.uxlblAutonomo.Location = New System.Drawing.Point(6, 12)
        Me.uxlblAutonomo.Name = "uxlblAutonomo"
        Me.uxlblAutonomo.Size = New System.Drawing.Size(58, 15)
        Me.uxlblAutonomo.TabIndex = 17
        Me.uxlblAutonomo.Text = "Autónomo"
        '
        'uxgbxInspeccionInem
        '
        Me.uxgbxInspeccionInem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxInspeccionInem.BackColor = System.Drawing.SystemColors.Control
        Me.uxgbxInspeccionInem.Controls.Add(Me.uxlblInspeccionInem)
        Me.uxgbxInspeccionInem.Location = New System.Drawing.Point(684, 764)
        Me.uxgbxInspeccionInem.Name = "uxgbxInspeccionInem"
        Me.uxgbxInspeccionInem.Size = New System.Drawing.Size(453, 32)
        Me.uxgbxInspeccionInem.TabIndex = 16
        Me.uxgbxInspeccionInem.TabStop = False
        '
        'uxlblInspeccionInem
        '
        Me.uxlblInspeccionInem.AutoSize = True
        Me.uxlblInspeccionInem.Location = New System.Drawing.Point(6, 8)
        Me.uxlblInspeccionInem.Name = "uxlblInspeccionInem"
        Me.uxlblInspeccionInem.Size = New System.Drawing.Size(31, 13)
        Me.uxlblInspeccionInem.TabIndex = 0
        Me.uxlblInspeccionInem.Text = "Inem"
        '
        'uxgrdAlumnos
        '
        Me.uxgrdAlumnos.AllowUserToAddRows = False
        Me.uxgrdAlumnos.AllowUserToDeleteRows = False
        Me.uxgrdAlumnos.AllowUserToResizeRows = False
        Me.uxgrdAlumnos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdAlumnos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uxgrdAlumnos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.uxgrdAlumnos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrdAlumnos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdAlumnoCurso, Me.uxColumnIdAlumno, Me.uxColumnNumeroFila, Me.uxColumnNombreAlumno, Me.uxColumnNifAlumno, Me.uxColumnDireccionAlumno, Me.uxColumnCpAlumno, Me.uxColumnPoblacionAlumno, Me.uxColumnEmpresaAlumno, Me.uxColumnSBloqueadoAlumnoCurso, Me.uxColumnSBloqueadoAlumno, Me.uxColumnEstadoFinal, Me.uxColumnEstadoMulticanal, Me.uxColumnBloqueadoAlumno, Me.uxColumnBloqueadoAlumnoCurso, Me.uxColumnAutonomoAlumno, Me.uxColumnEntregaDiploma, Me.uxColumnFechaDescargaDiplomaAlumnoCurso, Me.uxColumnFechaEnvioDiplomaAlumnoCurso})
        Me.uxgrdAlumnos.ContextMenuStrip = Me.uxMenuGridAlumnos
        Me.uxgrdAlumnos.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdAlumnos.Location = New System.Drawing.Point(3, 77)
        Me.uxgrdAlumnos.Name = "uxgrdAlumnos"
        Me.uxgrdAlumnos.ReadOnly = True
        Me.uxgrdAlumnos.Size = New System.Drawing.Size(1134, 399)
        Me.uxgrdAlumnos.TabIndex = 2
        '
        'uxColumnIdAlumnoCurso
        '
        Me.uxColumnIdAlumnoCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdAlumnoCurso.DataPropertyName = "idalumnocurso"
        Me.uxColumnIdAlumnoCurso.HeaderText = "IdAlumnoCurso"
        Me.uxColumnIdAlumnoCurso.Name = "uxColumnIdAlumnoCurso"
        Me.uxColumnIdAlumnoCurso.ReadOnly = True
        Me.uxColumnIdAlumnoCurso.Visible = False
        Me.uxColumnIdAlumnoCurso.Width = 50
        '
        'uxColumnIdAlumno
        '
        Me.uxColumnIdAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdAlumno.DataPropertyName = "IdAlumno"
        Me.uxColumnIdAlumno.HeaderText = "IdAlumno"
        Me.uxColumnIdAlumno.Name = "uxColumnIdAlumno"
        Me.uxColumnIdAlumno.ReadOnly = True
        Me.uxColumnIdAlumno.Visible = False
        '
        'uxColumnNumeroFila
        '
        Me.uxColumnNumeroFila.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNumeroFila.DataPropertyName = "NumeroFila"
        Me.uxColumnNumeroFila.HeaderText = "Nº"
        Me.uxColumnNumeroFila.Name = "uxColumnNumeroFila"
        Me.uxColumnNumeroFila.ReadOnly = True
        Me.uxColumnNumeroFila.Width = 40
        '
        'uxColumnNombreAlumno
        '
        Me.uxColumnNombreAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombreAlumno.DataPropertyName = "NombreCompletoAlumno"
        Me.uxColumnNombreAlumno.FillWeight = 50.0!
        Me.uxColumnNombreAlumno.HeaderText = "Nombre del alumno"
        Me.uxColumnNombreAlumno.Name = "uxColumnNombreAlumno"
        Me.uxColumnNombreAlumno.ReadOnly = True
        Me.uxColumnNombreAlumno.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnNombreAlumno.Width = 200
        '
        'uxColumnNifAlumno
        '
        Me.uxColumnNifAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNifAlumno.DataPropertyName = "NifAlumno"
        Me.uxColumnNifAlumno.FillWeight = 50.0!
        Me.uxColumnNifAlumno.HeaderText = "NIF"
        Me.uxColumnNifAlumno.Name = "uxColumnNifAlumno"
        Me.uxColumnNifAlumno.ReadOnly = True
        Me.uxColumnNifAlumno.Width = 65
        '
        'uxColumnDireccionAlumno
        '
        Me.uxColumnDireccionAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDireccionAlumno.DataPropertyName = "DireccionAlumnoCurso"
        DataGridViewCellStyle12.NullValue = Nothing
        Me.uxColumnDireccionAlumno.DefaultCellStyle = DataGridViewCellStyle12
        Me.uxColumnDireccionAlumno.FillWeight = 70.0!
        Me.uxColumnDireccionAlumno.HeaderText = "Dirección"
        Me.uxColumnDireccionAlumno.Name = "uxColumnDireccionAlumno"
        Me.uxColumnDireccionAlumno.ReadOnly = True
        Me.uxColumnDireccionAlumno.Width = 175
        '
        'uxColumnCpAlumno
        '
        Me.uxColumnCpAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCpAlumno.DataPropertyName = "CPAlumnoCurso"
        Me.uxColumnCpAlumno.HeaderText = "C.P."
        Me.uxColumnCpAlumno.Name = "uxColumnCpAlumno"
        Me.uxColumnCpAlumno.ReadOnly = True
        Me.uxColumnCpAlumno.Width = 50
        '
        'uxColumnPoblacionAlumno
        '
        Me.uxColumnPoblacionAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnPoblacionAlumno.DataPropertyName = "PoblacionAlumnoCurso"
        Me.uxColumnPoblacionAlumno.HeaderText = "Población"
        Me.uxColumnPoblacionAlumno.Name = "uxColumnPoblacionAlumno"
        Me.uxColumnPoblacionAlumno.ReadOnly = True
        '
        'uxColumnEmpresaAlumno
        '
        Me.uxColumnEmpresaAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEmpresaAlumno.DataPropertyName = "NombreEmpresa"
        Me.uxColumnEmpresaAlumno.HeaderText = "Empresa"
        Me.uxColumnEmpresaAlumno.Name = "uxColumnEmpresaAlumno"
        Me.uxColumnEmpresaAlumno.ReadOnly = True
        Me.uxColumnEmpresaAlumno.Width = 160
        '
        'uxColumnSBloqueadoAlumnoCurso
        '
        Me.uxColumnSBloqueadoAlumnoCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnSBloqueadoAlumnoCurso.DataPropertyName = "sBloqueadoAlumnoCurso"
        Me.uxColumnSBloqueadoAlumnoCurso.HeaderText = "Bloqueado alu. / cur."
        Me.uxColumnSBloqueadoAlumnoCurso.Name = "uxColumnSBloqueadoAlumnoCurso"
        Me.uxColumnSBloqueadoAlumnoCurso.ReadOnly = True
        Me.uxColumnSBloqueadoAlumnoCurso.Width = 75
        '
        'uxColumnSBloqueadoAlumno
        '
        Me.uxColumnSBloqueadoAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnSBloqueadoAlumno.DataPropertyName = "sBloqueadoAlumno"
        Me.uxColumnSBloqueadoAlumno.HeaderText = "Bloqueado alumno"
        Me.uxColumnSBloqueadoAlumno.Name = "uxColumnSBloqueadoAlumno"
        Me.uxColumnSBloqueadoAlumno.ReadOnly = True
        Me.uxColumnSBloqueadoAlumno.Width = 75
        '
        'uxColumnEstadoFinal
        '
        Me.uxColumnEstadoFinal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEstadoFinal.DataPropertyName = "EstadoFinal"
        Me.uxColumnEstadoFinal.HeaderText = "Est. final"
        Me.uxColumnEstadoFinal.Name = "uxColumnEstadoFinal"
        Me.uxColumnEstadoFinal.ReadOnly = True
        Me.uxColumnEstadoFinal.Width = 70
        '
        'uxColumnEstadoMulticanal
        '
        Me.uxColumnEstadoMulticanal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEstadoMulticanal.DataPropertyName = "EstadoMulticanal"
        Me.uxColumnEstadoMulticanal.HeaderText = "Est. multicanal"
        Me.uxColumnEstadoMulticanal.Name = "uxColumnEstadoMulticanal"
        Me.uxColumnEstadoMulticanal.ReadOnly = True
        Me.uxColumnEstadoMulticanal.Width = 70
        '
        'uxColumnBloqueadoAlumno
        '
        Me.uxColumnBloqueadoAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnBloqueadoAlumno.DataPropertyName = "BloqueadoAlumno"
        Me.uxColumnBloqueadoAlumno.HeaderText = "BloqueadoAlumno"
        Me.uxColumnBloqueadoAlumno.Name = "uxColumnBloqueadoAlumno"
        Me.uxColumnBloqueadoAlumno.ReadOnly = True
        Me.uxColumnBloqueadoAlumno.Visible = False
        '
        'uxColumnBloqueadoAlumnoCurso
        '
        Me.uxColumnBloqueadoAlumnoCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnBloqueadoAlumnoCurso.DataPropertyName = "BloqueadoAlumnoCurso"
        Me.uxColumnBloqueadoAlumnoCurso.HeaderText = "BloqueadoAlumnoCurso"
        Me.uxColumnBloqueadoAlumnoCurso.Name = "uxColumnBloqueadoAlumnoCurso"
        Me.uxColumnBloqueadoAlumnoCurso.ReadOnly = True
        Me.uxColumnBloqueadoAlumnoCurso.Visible = False
        '
        'uxColumnAutonomoAlumno
        '
        Me.uxColumnAutonomoAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnAutonomoAlumno.DataPropertyName = "AutonomoAlumnoCurso"
        Me.uxColumnAutonomoAlumno.HeaderText = "Autonomo"
        Me.uxColumnAutonomoAlumno.Name = "uxColumnAutonomoAlumno"
        Me.uxColumnAutonomoAlumno.ReadOnly = True
        Me.uxColumnAutonomoAlumno.Visible = False
        '
        'uxColumnEntregaDiploma
        '
        Me.uxColumnEntregaDiploma.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEntregaDiploma.DataPropertyName = "EntregaDiploma"
        Me.uxColumnEntregaDiploma.HeaderText = "EntregaDiploma"
        Me.uxColumnEntregaDiploma.Name = "uxColumnEntregaDiploma"
        Me.uxColumnEntregaDiploma.ReadOnly = True
        Me.uxColumnEntregaDiploma.Visible = False
        '
        'uxColumnFechaDescargaDiplomaAlumnoCurso
        '
        Me.uxColumnFechaDescargaDiplomaAlumnoCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaDescargaDiplomaAlumnoCurso.DataPropertyName = "FechaDescargaDiplomaAlumnoCurso"
        Me.uxColumnFechaDescargaDiplomaAlumnoCurso.HeaderText = "F. descarga diploma"
        Me.uxColumnFechaDescargaDiplomaAlumnoCurso.Name = "uxColumnFechaDescargaDiplomaAlumnoCurso"
        Me.uxColumnFechaDescargaDiplomaAlumnoCurso.ReadOnly = True
        Me.uxColumnFechaDescargaDiplomaAlumnoCurso.Width = 85
        '
        'uxColumnFechaEnvioDiplomaAlumnoCurso
        '
        Me.uxColumnFechaEnvioDiplomaAlumnoCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaEnvioDiplomaAlumnoCurso.DataPropertyName = "FechaEnvioDiplomaAlumnoCurso"
        Me.uxColumnFechaEnvioDiplomaAlumnoCurso.HeaderText = "F. envío diploma"
        Me.uxColumnFechaEnvioDiplomaAlumnoCurso.Name = "uxColumnFechaEnvioDiplomaAlumnoCurso"
        Me.uxColumnFechaEnvioDiplomaAlumnoCurso.ReadOnly = True
        Me.uxColumnFechaEnvioDiplomaAlumnoCurso.Width = 85
        '
        'uxMenuGridAlumnos
        '
        Me.uxMenuGridAlumnos.AllowMerge = False
        Me.uxMenuGridAlumnos.Grid = Me.uxgrdAlumnos
        Me.uxMenuGridAlumnos.IntegrarMenuAcciones = True
        Me.uxMenuGridAlumnos.Name = "uxMenuGrid"
        Me.uxMenuGridAlumnos.Size = New System.Drawing.Size(61, 4)
        '
        'uxgrdEmpresas
        '
        Me.uxgrdEmpresas.AllowUserToAddRows = False
        Me.uxgrdEmpresas.AllowUserToDeleteRows = False
        Me.uxgrdEmpresas.AllowUserToResizeRows = False
        Me.uxgrdEmpresas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdEmpresas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uxgrdEmpresas.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.uxgrdEmpresas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrdEmpresas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdEmpresa, Me.uxColumnNombreEmpresa, Me.uxColumnDocIdentificacionEmpresa, Me.uxColumnDomicilioEmpresa, Me.uxColumnCpEmpresa, Me.uxColumnPoblacionEmpresa, Me.uxColumnNombreProvinciaConvocatoria, Me.uxColumnTelefonoEmpresa})
        Me.uxgrdEmpresas.ContextMenuStrip = Me.uxMenuGridEmpresas
        Me.uxgrdEmpresas.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdEmpresas.Location = New System.Drawing.Point(3, 596)
        Me.uxgrdEmpresas.Name = "uxgrdEmpresas"
        Me.uxgrdEmpresas.ReadOnly = True
        Me.uxgrdEmpresas.Size = New System.Drawing.Size(1134, 160)
        Me.uxgrdEmpresas.TabIndex = 4
        '
        'uxColumnIdEmpresa
        '
        Me.uxColumnIdEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdEmpresa.DataPropertyName = "IdEmpresa"
        Me.uxColumnIdEmpresa.HeaderText = "IdEmpresa"
        Me.uxColumnIdEmpresa.Name = "uxColumnIdEmpresa"
        Me.uxColumnIdEmpresa.ReadOnly = True
        Me.uxColumnIdEmpresa.Visible = False
        Me.uxColumnIdEmpresa.Width = 50
        '
        'uxColumnNombreEmpresa
        '
        Me.uxColumnNombreEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombreEmpresa.DataPropertyName = "NombreEmpresa"
        Me.uxColumnNombreEmpresa.FillWeight = 50.0!
        Me.uxColumnNombreEmpresa.HeaderText = "Nombre de la empresa"
        Me.uxColumnNombreEmpresa.Name = "uxColumnNombreEmpresa"
        Me.uxColumnNombreEmpresa.ReadOnly = True
        Me.uxColumnNombreEmpresa.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnNombreEmpresa.Width = 200
        '
        'uxColumnDocIdentificacionEmpresa
        '
        Me.uxColumnDocIdentificacionEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDocIdentificacionEmpresa.DataPropertyName = "DocIdentificacionEmpresa"
        Me.uxColumnDocIdentificacionEmpresa.FillWeight = 50.0!
        Me.uxColumnDocIdentificacionEmpresa.HeaderText = "NIF"
        Me.uxColumnDocIdentificacionEmpresa.Name = "uxColumnDocIdentificacionEmpresa"
        Me.uxColumnDocIdentificacionEmpresa.ReadOnly = True
        Me.uxColumnDocIdentificacionEmpresa.Width = 80
        '
        'uxColumnDomicilioEmpresa
        '
        Me.uxColumnDomicilioEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDomicilioEmpresa.DataPropertyName = "DomicilioEmpresa"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.uxColumnDomicilioEmpresa.DefaultCellStyle = DataGridViewCellStyle16
        Me.uxColumnDomicilioEmpresa.FillWeight = 70.0!
        Me.uxColumnDomicilioEmpresa.HeaderText = "Dirección"
        Me.uxColumnDomicilioEmpresa.Name = "uxColumnDomicilioEmpresa"
        Me.uxColumnDomicilioEmpresa.ReadOnly = True
        Me.uxColumnDomicilioEmpresa.Width = 175
        '
        'uxColumnCpEmpresa
        '
        Me.uxColumnCpEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCpEmpresa.DataPropertyName = "CPEmpresa"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.uxColumnCpEmpresa.DefaultCellStyle = DataGridViewCellStyle17
        Me.uxColumnCpEmpresa.HeaderText = "C.P."
        Me.uxColumnCpEmpresa.Name = "uxColumnCpEmpresa"
        Me.uxColumnCpEmpresa.ReadOnly = True
        Me.uxColumnCpEmpresa.Width = 50
        '
        'uxColumnPoblacionEmpresa
        '
        Me.uxColumnPoblacionEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnPoblacionEmpresa.DataPropertyName = "PoblacionEmpresa"
        Me.uxColumnPoblacionEmpresa.HeaderText = "Población"
        Me.uxColumnPoblacionEmpresa.Name = "uxColumnPoblacionEmpresa"
        Me.uxColumnPoblacionEmpresa.ReadOnly = True
        '
        'uxColumnNombreProvinciaConvocatoria
        '
        Me.uxColumnNombreProvinciaConvocatoria.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombreProvinciaConvocatoria.DataPropertyName = "NombreProvinciaConvocatoria"
        Me.uxColumnNombreProvinciaConvocatoria.HeaderText = "Provincia"
        Me.uxColumnNombreProvinciaConvocatoria.Name = "uxColumnNombreProvinciaConvocatoria"
        Me.uxColumnNombreProvinciaConvocatoria.ReadOnly = True
        '
        'uxColumnTelefonoEmpresa
        '
        Me.uxColumnTelefonoEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnTelefonoEmpresa.DataPropertyName = "TelefonoEmpresa"
        Me.uxColumnTelefonoEmpresa.HeaderText = "Teléfono"
        Me.uxColumnTelefonoEmpresa.Name = "uxColumnTelefonoEmpresa"
        Me.uxColumnTelefonoEmpresa.ReadOnly = True
        Me.uxColumnTelefonoEmpresa.Width = 150
        '
        'uxMenuGridEmpresas
        '
        Me.uxMenuGridEmpresas.AllowMerge = False
        Me.uxMenuGridEmpresas.Grid = Me.uxgrdEmpresas
        Me.uxMenuGridEmpresas.Name = "MenuGrid3"
        Me.uxMenuGridEmpresas.Size = New System.Drawing.Size(61, 4)
        '
        'uxgrdDocentes
        '
        Me.uxgrdDocentes.AllowUserToAddRows = False
        Me.uxgrdDocentes.AllowUserToDeleteRows = False
        Me.uxgrdDocentes.AllowUserToResizeRows = False
        Me.uxgrdDocentes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdDocentes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uxgrdDocentes.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.uxgrdDocentes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrdDocentes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdDocenteCurso, Me.uxColumnNombreDocente, Me.uxColumnNifDocente, Me.uxColumnDireccionDocente, Me.uxColumnCpDocente, Me.uxColumnPoblacionDocente, Me.uxColumnTelefonoDocente, Me.uxColumnIdDocente, Me.uxColumnNombreTipoDocente})
        Me.uxgrdDocentes.ContextMenuStrip = Me.uxMenuGridDocentes
        Me.uxgrdDocentes.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdDocentes.Location = New System.Drawing.Point(3, 482)
        Me.uxgrdDocentes.Name = "uxgrdDocentes"
        Me.uxgrdDocentes.ReadOnly = True
        Me.uxgrdDocentes.Size = New System.Drawing.Size(1134, 108)
        Me.uxgrdDocentes.TabIndex = 3
        '
        'uxColumnIdDocenteCurso
        '
        Me.uxColumnIdDocenteCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdDocenteCurso.DataPropertyName = "IdDocenteCurso"
        Me.uxColumnIdDocenteCurso.HeaderText = "IdDocenteCurso"
        Me.uxColumnIdDocenteCurso.Name = "uxColumnIdDocenteCurso"
        Me.uxColumnIdDocenteCurso.ReadOnly = True
        Me.uxColumnIdDocenteCurso.Visible = False
        Me.uxColumnIdDocenteCurso.Width = 50
        '
        'uxColumnNombreDocente
        '
        Me.uxColumnNombreDocente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombreDocente.DataPropertyName = "NombreCompletoDocente"
        Me.uxColumnNombreDocente.FillWeight = 50.0!
        Me.uxColumnNombreDocente.HeaderText = "Nombre del docente"
        Me.uxColumnNombreDocente.Name = "uxColumnNombreDocente"
        Me.uxColumnNombreDocente.ReadOnly = True
        Me.uxColumnNombreDocente.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnNombreDocente.Width = 200
        '
        'uxColumnNifDocente
        '
        Me.uxColumnNifDocente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNifDocente.DataPropertyName = "CifNif"
        Me.uxColumnNifDocente.FillWeight = 50.0!
        Me.uxColumnNifDocente.HeaderText = "NIF"
        Me.uxColumnNifDocente.Name = "uxColumnNifDocente"
        Me.uxColumnNifDocente.ReadOnly = True
        Me.uxColumnNifDocente.Width = 80
        '
        'uxColumnDireccionDocente
        '
        Me.uxColumnDireccionDocente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDireccionDocente.DataPropertyName = "Direccion"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.uxColumnDireccionDocente.DefaultCellStyle = DataGridViewCellStyle13
        Me.uxColumnDireccionDocente.FillWeight = 70.0!
        Me.uxColumnDireccionDocente.HeaderText = "Dirección"
        Me.uxColumnDireccionDocente.Name = "uxColumnDireccionDocente"
        Me.uxColumnDireccionDocente.ReadOnly = True
        Me.uxColumnDireccionDocente.Width = 175
        '
        'uxColumnCpDocente
        '
        Me.uxColumnCpDocente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCpDocente.DataPropertyName = "CP"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.uxColumnCpDocente.DefaultCellStyle = DataGridViewCellStyle18
        Me.uxColumnCpDocente.HeaderText = "C.P."
        Me.uxColumnCpDocente.Name = "uxColumnCpDocente"
        Me.uxColumnCpDocente.ReadOnly = True
        Me.uxColumnCpDocente.Width = 50
        '
        'uxColumnPoblacionDocente
        '
        Me.uxColumnPoblacionDocente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnPoblacionDocente.DataPropertyName = "Poblacion"
        Me.uxColumnPoblacionDocente.HeaderText = "Población"
        Me.uxColumnPoblacionDocente.Name = "uxColumnPoblacionDocente"
        Me.uxColumnPoblacionDocente.ReadOnly = True
        '
        'uxColumnTelefonoDocente
        '
        Me.uxColumnTelefonoDocente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnTelefonoDocente.DataPropertyName = "Telefono"
        Me.uxColumnTelefonoDocente.HeaderText = "Teléfono"
        Me.uxColumnTelefonoDocente.Name = "uxColumnTelefonoDocente"
        Me.uxColumnTelefonoDocente.ReadOnly = True
        Me.uxColumnTelefonoDocente.Width = 150
        '
        'uxColumnIdDocente
        '
        Me.uxColumnIdDocente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdDocente.DataPropertyName = "IdDocente"
        Me.uxColumnIdDocente.HeaderText = "IdDocente"
        Me.uxColumnIdDocente.Name = "uxColumnIdDocente"
        Me.uxColumnIdDocente.ReadOnly = True
        Me.uxColumnIdDocente.Visible = False
        '
        'uxColumnNombreTipoDocente
        '
        Me.uxColumnNombreTipoDocente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombreTipoDocente.DataPropertyName = "NombreTipoDocente"
        Me.uxColumnNombreTipoDocente.HeaderText = "Tipo de docente"
        Me.uxColumnNombreTipoDocente.Name = "uxColumnNombreTipoDocente"
        Me.uxColumnNombreTipoDocente.ReadOnly = True
        Me.uxColumnNombreTipoDocente.Width = 120
        '
        'uxMenuGridDocentes
        '
        Me.uxMenuGridDocentes.AllowMerge = False
        Me.uxMenuGridDocentes.Grid = Me.uxgrdDocentes
        Me.uxMenuGridDocentes.Name = "MenuGrid2"
        Me.uxMenuGridDocentes.Size = New System.Drawing.Size(61, 4)
        '
        'uxtxtCodigoBarras
        '
        Me.uxtxtCodigoBarras.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxtxtCodigoBarras.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtCodigoBarras.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtCodigoBarras.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtCodigoBarras.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtCodigoBarras.Formato = Nothing
        Me.uxtxtCodigoBarras.Label.AutoSize = True
        Me.uxtxtCodigoBarras.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtCodigoBarras.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtCodigoBarras.Label.Name = "uxlblEtiqueta"
        Me.uxtxtCodigoBarras.Label.Size = New System.Drawing.Size(89, 13)
        Me.uxtxtCodigoBarras.Label.TabIndex = 0
        Me.uxtxtCodigoBarras.Label.Text = "Código de barras"
        Me.uxtxtCodigoBarras.Location = New System.Drawing.Point(104, 759)
        Me.uxtxtCodigoBarras.MargenPanelControles = 0
        Me.uxtxtCodigoBarras.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtCodigoBarras.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtCodigoBarras.Multiline = False
        Me.uxtxtCodigoBarras.Name = "uxtxtCodigoBarras"
        Me.uxtxtCodigoBarras.NombreCampo = Nothing
        Me.uxtxtCodigoBarras.NombreParametro = Nothing
        Me.uxtxtCodigoBarras.Size = New System.Drawing.Size(174, 40)
        Me.uxtxtCodigoBarras.TabIndex = 0
        Me.uxtxtCodigoBarras.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtCodigoBarras.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxToolStripCurso
        '
        Me.uxToolStripCurso.BackgroundImage = CType(resources.GetObject("uxToolStripCurso.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripCurso.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripCurso.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripCurso.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripCurso.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonEnviosDocumentacion, Me.uxToolStripButtonSalidaDocumentacionSolicitante, Me.uxToolStripButtonCursoTodoSi, Me.uxToolStripButtonCursoTodoNo, Me.uxToolStripButtonCursoTodoNR})
        Me.uxToolStripCurso.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripCurso.Location = New System.Drawing.Point(3, 0)
        Me.uxToolStripCurso.Name = "uxToolStripCurso"
        Me.uxToolStripCurso.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripCurso.Size = New System.Drawing.Size(123, 27)
        Me.uxToolStripCurso.TabIndex = 0
        Me.uxToolStripCurso.Text = "Curso"
        '
        'uxToolStripButtonEnviosDocumentacion
        '
        Me.uxToolStripButtonEnviosDocumentacion.AutoSize = False
        Me.uxToolStripButtonEnviosDocumentacion.AutoToolTip = False
        Me.uxToolStripButtonEnviosDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEnviosDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEnviosDocumentacion.Name = "uxToolStripButtonEnviosDocumentacion"
        Me.uxToolStripButtonEnviosDocumentacion.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEnviosDocumentacion.Text = "Correo16"
        Me.uxToolStripButtonEnviosDocumentacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonEnviosDocumentacion.ToolTipText = "Envíos de documentación"
        '
        'uxToolStripButtonSalidaDocumentacionSolicitante
        '
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.AutoSize = False
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.AutoToolTip = False
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.Name = "uxToolStripButtonSalidaDocumentacionSolicitante"
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.Text = "Calendario16"
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.ToolTipText = "Salida de documentación a solicitante"
        '
        'uxToolStripButtonCursoTodoSi
        '
        Me.uxToolStripButtonCursoTodoSi.AutoSize = False
        Me.uxToolStripButtonCursoTodoSi.AutoToolTip = False
        Me.uxToolStripButtonCursoTodoSi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonCursoTodoSi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonCursoTodoSi.Name = "uxToolStripButtonCursoTodoSi"
        Me.uxToolStripButtonCursoTodoSi.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonCursoTodoSi.Text = "CheckSi16"
        Me.uxToolStripButtonCursoTodoSi.ToolTipText = "Marcar toda la documentación como ""Sí"""
        '
        'uxToolStripButtonCursoTodoNo
        '
        Me.uxToolStripButtonCursoTodoNo.AutoSize = False
        Me.uxToolStripButtonCursoTodoNo.AutoToolTip = False
        Me.uxToolStripButtonCursoTodoNo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonCursoTodoNo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonCursoTodoNo.Name = "uxToolStripButtonCursoTodoNo"
        Me.uxToolStripButtonCursoTodoNo.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonCursoTodoNo.Text = "CheckSiRojo16"
        Me.uxToolStripButtonCursoTodoNo.ToolTipText = "Marcar toda la documentación como ""No"""
        '
        'uxToolStripButtonCursoTodoNR
        '
        Me.uxToolStripButtonCursoTodoNR.AutoSize = False
        Me.uxToolStripButtonCursoTodoNR.AutoToolTip = False
        Me.uxToolStripButtonCursoTodoNR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonCursoTodoNR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonCursoTodoNR.Name = "uxToolStripButtonCursoTodoNR"
        Me.uxToolStripButtonCursoTodoNR.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonCursoTodoNR.Text = "CheckSiAmarillo16"
        Me.uxToolStripButtonCursoTodoNR.ToolTipText = "Marcar toda la documentación como ""N.r."""
        '
        'uxToolStripAlumnos
        '
        Me.uxToolStripAlumnos.BackgroundImage = CType(resources.GetObject("uxToolStripAlumnos.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripAlumnos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripAlumnos.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripAlumnos.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripAlumnos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonAsignarAlumno, Me.uxToolStripButtonModificarAlumno, Me.uxToolStripButtonModificarAlumnoCurso, Me.uxToolStripButtonEliminarAlumnoCurso, Me.uxToolStripButtonEstadoFinalAlumno, Me.uxToolStripButtonEstadoFinalTodosAlumnos, Me.uxToolStripButtonBloqueoTodosAlumnos, Me.uxToolStripButtonBloqueoAlumno, Me.uxToolStripButtonBloqueoAlumnoCurso, Me.uxToolStripButtonAlumnosTodoSi, Me.uxToolStripButtonAlumnosTodoNo, Me.uxToolStripButtonAlumnosTodoNR})
        Me.uxToolStripAlumnos.Location = New System.Drawing.Point(157, 0)
        Me.uxToolStripAlumnos.Name = "uxToolStripAlumnos"
        Me.uxToolStripAlumnos.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripAlumnos.Size = New System.Drawing.Size(291, 27)
        Me.uxToolStripAlumnos.TabIndex = 1
        Me.uxToolStripAlumnos.Text = "Alumnos"
        '
        'uxToolStripButtonAsignarAlumno
        '
        Me.uxToolStripButtonAsignarAlumno.AutoSize = False
        Me.uxToolStripButtonAsignarAlumno.AutoToolTip = False
        Me.uxToolStripButtonAsignarAlumno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAsignarAlumno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAsignarAlumno.Name = "uxToolStripButtonAsignarAlumno"
        Me.uxToolStripButtonAsignarAlumno.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAsignarAlumno.Text = "GruposAsignar16"
        Me.uxToolStripButtonAsignarAlumno.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonAsignarAlumno.ToolTipText = "Asignar alumno"
        '
        'uxToolStripButtonModificarAlumno
        '
        Me.uxToolStripButtonModificarAlumno.AutoSize = False
        Me.uxToolStripButtonModificarAlumno.AutoToolTip = False
        Me.uxToolStripButtonModificarAlumno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonModificarAlumno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonModificarAlumno.Name = "uxToolStripButtonModificarAlumno"
        Me.uxToolStripButtonModificarAlumno.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonModificarAlumno.Text = "GruposModificar16"
        Me.uxToolStripButtonModificarAlumno.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonModificarAlumno.ToolTipText = "Modificar alumno"
        '
        'uxToolStripButtonModificarAlumnoCurso
        '
        Me.uxToolStripButtonModificarAlumnoCurso.AutoSize = False
        Me.uxToolStripButtonModificarAlumnoCurso.AutoToolTip = False
        Me.uxToolStripButtonModificarAlumnoCurso.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonModificarAlumnoCurso.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonModificarAlumnoCurso.Name = "uxToolStripButtonModificarAlumnoCurso"
        Me.uxToolStripButtonModificarAlumnoCurso.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonModificarAlumnoCurso.Text = "Casa16"
        Me.uxToolStripButtonModificarAlumnoCurso.ToolTipText = "Modificar alumno en el curso"
        '
        'uxToolStripButtonEliminarAlumnoCurso
        '
        Me.uxToolStripButtonEliminarAlumnoCurso.AutoSize = False
        Me.uxToolStripButtonEliminarAlumnoCurso.AutoToolTip = False
        Me.uxToolStripButtonEliminarAlumnoCurso.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEliminarAlumnoCurso.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEliminarAlumnoCurso.Name = "uxToolStripButtonEliminarAlumnoCurso"
        Me.uxToolStripButtonEliminarAlumnoCurso.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEliminarAlumnoCurso.Text = "GruposEliminar16"
        Me.uxToolStripButtonEliminarAlumnoCurso.ToolTipText = "Eliminar alumno del curso"
        '
        'uxToolStripButtonEstadoFinalAlumno
        '
        Me.uxToolStripButtonEstadoFinalAlumno.AutoSize = False
        Me.uxToolStripButtonEstadoFinalAlumno.AutoToolTip = False
        Me.uxToolStripButtonEstadoFinalAlumno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEstadoFinalAlumno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEstadoFinalAlumno.Name = "uxToolStripButtonEstadoFinalAlumno"
        Me.uxToolStripButtonEstadoFinalAlumno.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEstadoFinalAlumno.Text = "CheckSiAmarillo16"
        Me.uxToolStripButtonEstadoFinalAlumno.ToolTipText = "Estado final del alumno"
        '
        'uxToolStripButtonEstadoFinalTodosAlumnos
        '
        Me.uxToolStripButtonEstadoFinalTodosAlumnos.AutoSize = False
        Me.uxToolStripButtonEstadoFinalTodosAlumnos.AutoToolTip = False
        Me.uxToolStripButtonEstadoFinalTodosAlumnos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEstadoFinalTodosAlumnos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEstadoFinalTodosAlumnos.Name = "uxToolStripButtonEstadoFinalTodosAlumnos"
        Me.uxToolStripButtonEstadoFinalTodosAlumnos.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEstadoFinalTodosAlumnos.Text = "CheckSiAmarilloVarios16"
        Me.uxToolStripButtonEstadoFinalTodosAlumnos.ToolTipText = "Estado final de todos los alumnos"
        '
        'uxToolStripButtonBloqueoTodosAlumnos
        '
        Me.uxToolStripButtonBloqueoTodosAlumnos.AutoSize = False
        Me.uxToolStripButtonBloqueoTodosAlumnos.AutoToolTip = False
        Me.uxToolStripButtonBloqueoTodosAlumnos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonBloqueoTodosAlumnos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonBloqueoTodosAlumnos.Name = "uxToolStripButtonBloqueoTodosAlumnos"
        Me.uxToolStripButtonBloqueoTodosAlumnos.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonBloqueoTodosAlumnos.Text = "BloquearAmarilloVarios16"
        Me.uxToolStripButtonBloqueoTodosAlumnos.ToolTipText = "Bloqueo de todos los alumnos"
        '
        'uxToolStripButtonBloqueoAlumno
        '
        Me.uxToolStripButtonBloqueoAlumno.AutoSize = False
        Me.uxToolStripButtonBloqueoAlumno.AutoToolTip = False
        Me.uxToolStripButtonBloqueoAlumno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonBloqueoAlumno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonBloqueoAlumno.Name = "uxToolStripButtonBloqueoAlumno"
        Me.uxToolStripButtonBloqueoAlumno.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonBloqueoAlumno.Text = "BloquearAmarillo16"
        Me.uxToolStripButtonBloqueoAlumno.ToolTipText = "Bloqueo / desbloqueo del alumno"
        '
        'uxToolStripButtonBloqueoAlumnoCurso
        '
        Me.uxToolStripButtonBloqueoAlumnoCurso.AutoSize = False
        Me.uxToolStripButtonBloqueoAlumnoCurso.AutoToolTip = False
        Me.uxToolStripButtonBloqueoAlumnoCurso.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonBloqueoAlumnoCurso.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonBloqueoAlumnoCurso.Name = "uxToolStripButtonBloqueoAlumnoCurso"
        Me.uxToolStripButtonBloqueoAlumnoCurso.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonBloqueoAlumnoCurso.Text = "BloquearVioleta16"
        Me.uxToolStripButtonBloqueoAlumnoCurso.ToolTipText = "Bloqueo / desbloqueo del alumno en este curso"
        '
        'uxToolStripButtonAlumnosTodoSi
        '
        Me.uxToolStripButtonAlumnosTodoSi.AutoSize = False
        Me.uxToolStripButtonAlumnosTodoSi.AutoToolTip = False
        Me.uxToolStripButtonAlumnosTodoSi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAlumnosTodoSi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAlumnosTodoSi.Name = "uxToolStripButtonAlumnosTodoSi"
        Me.uxToolStripButtonAlumnosTodoSi.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAlumnosTodoSi.Text = "CheckSi16"
        Me.uxToolStripButtonAlumnosTodoSi.ToolTipText = "Marcar toda la documentación como ""Sí"""
        '
        'uxToolStripButtonAlumnosTodoNo
        '
        Me.uxToolStripButtonAlumnosTodoNo.AutoSize = False
        Me.uxToolStripButtonAlumnosTodoNo.AutoToolTip = False
        Me.uxToolStripButtonAlumnosTodoNo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAlumnosTodoNo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAlumnosTodoNo.Name = "uxToolStripButtonAlumnosTodoNo"
        Me.uxToolStripButtonAlumnosTodoNo.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAlumnosTodoNo.Text = "CheckSiRojo16"
        Me.uxToolStripButtonAlumnosTodoNo.ToolTipText = "Marcar toda la documentación como ""No"""
        '
        'uxToolStripButtonAlumnosTodoNR
        '
        Me.uxToolStripButtonAlumnosTodoNR.AutoSize = False
        Me.uxToolStripButtonAlumnosTodoNR.AutoToolTip = False
        Me.uxToolStripButtonAlumnosTodoNR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAlumnosTodoNR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAlumnosTodoNR.Name = "uxToolStripButtonAlumnosTodoNR"
        Me.uxToolStripButtonAlumnosTodoNR.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAlumnosTodoNR.Text = "CheckSiAmarillo16"
        Me.uxToolStripButtonAlumnosTodoNR.ToolTipText = "Marcar toda la documentación como ""N.r."""
        '
        'uxToolStripEmpresas
        '
        Me.uxToolStripEmpresas.BackgroundImage = CType(resources.GetObject("uxToolStripEmpresas.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripEmpresas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripEmpresas.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripEmpresas.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripEmpresas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonEmpresasCurso, Me.uxToolStripButtonEmpresasPlan, Me.uxToolStripButtonEmpresasTodoSi, Me.uxToolStripButtonEmpresasTodoNo, Me.uxToolStripButtonEmpresasTodoNR})
        Me.uxToolStripEmpresas.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripEmpresas.Location = New System.Drawing.Point(525, 0)
        Me.uxToolStripEmpresas.Name = "uxToolStripEmpresas"
        Me.uxToolStripEmpresas.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripEmpresas.Size = New System.Drawing.Size(123, 27)
        Me.uxToolStripEmpresas.TabIndex = 2
        Me.uxToolStripEmpresas.Text = "Empresas"
        '
        'uxToolStripButtonEmpresasCurso
        '
        Me.uxToolStripButtonEmpresasCurso.AutoSize = False
        Me.uxToolStripButtonEmpresasCurso.AutoToolTip = False
        Me.uxToolStripButtonEmpresasCurso.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEmpresasCurso.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEmpresasCurso.Name = "uxToolStripButtonEmpresasCurso"
        Me.uxToolStripButtonEmpresasCurso.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEmpresasCurso.Text = "AlmacenVioleta16"
        Me.uxToolStripButtonEmpresasCurso.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonEmpresasCurso.ToolTipText = "Empresas del curso"
        '
        'uxToolStripButtonEmpresasPlan
        '
        Me.uxToolStripButtonEmpresasPlan.AutoSize = False
        Me.uxToolStripButtonEmpresasPlan.AutoToolTip = False
        Me.uxToolStripButtonEmpresasPlan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEmpresasPlan.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxToolStripButtonEmpresasPlan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEmpresasPlan.Name = "uxToolStripButtonEmpresasPlan"
        Me.uxToolStripButtonEmpresasPlan.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEmpresasPlan.Text = "Almacen16"
        Me.uxToolStripButtonEmpresasPlan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonEmpresasPlan.ToolTipText = "Empresas del plan"
        '
        'uxToolStripButtonEmpresasTodoSi
        '
        Me.uxToolStripButtonEmpresasTodoSi.AutoSize = False
        Me.uxToolStripButtonEmpresasTodoSi.AutoToolTip = False
        Me.uxToolStripButtonEmpresasTodoSi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEmpresasTodoSi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEmpresasTodoSi.Name = "uxToolStripButtonEmpresasTodoSi"
        Me.uxToolStripButtonEmpresasTodoSi.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEmpresasTodoSi.Text = "CheckSi16"
        Me.uxToolStripButtonEmpresasTodoSi.ToolTipText = "Marcar toda la documentación como ""Sí"""
        '
        'uxToolStripButtonEmpresasTodoNo
        '
        Me.uxToolStripButtonEmpresasTodoNo.AutoSize = False
        Me.uxToolStripButtonEmpresasTodoNo.AutoToolTip = False
        Me.uxToolStripButtonEmpresasTodoNo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEmpresasTodoNo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEmpresasTodoNo.Name = "uxToolStripButtonEmpresasTodoNo"
        Me.uxToolStripButtonEmpresasTodoNo.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEmpresasTodoNo.Text = "CheckSiRojo16"
        Me.uxToolStripButtonEmpresasTodoNo.ToolTipText = "Marcar toda la documentación como ""No"""
        '
        'uxToolStripButtonEmpresasTodoNR
        '
        Me.uxToolStripButtonEmpresasTodoNR.AutoSize = False
        Me.uxToolStripButtonEmpresasTodoNR.AutoToolTip = False
        Me.uxToolStripButtonEmpresasTodoNR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEmpresasTodoNR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEmpresasTodoNR.Name = "uxToolStripButtonEmpresasTodoNR"
        Me.uxToolStripButtonEmpresasTodoNR.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEmpresasTodoNR.Text = "CheckSiAmarillo16"
        Me.uxToolStripButtonEmpresasTodoNR.ToolTipText = "Marcar toda la documentación como ""N.r."""
        '
        'uxToolStripGeneral
        '
        Me.uxToolStripGeneral.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripGeneral.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonDocumentacionAlumno, Me.uxToolStripButtonDocumentacionTodosAlumnos, Me.uxToolStripButtonVisualizadorDocumentacionAlumno, Me.uxToolStripButtonDocumentacionDocente, Me.uxToolStripButtonDocumentacionCurso, Me.uxToolStripButtonDocumentacionElearning, Me.uxToolStripButtonDocumentacionEmpresa, Me.uxToolStripButtonDocumentacionTodasEmpresas, Me.uxToolStripButtonVisualizarDocumentacion, Me.uxToolStripButtonEscanearDocumentacion, Me.uxToolStripButtonGuardar, Me.uxToolStripButtonSalir})
        Me.uxToolStripGeneral.Location = New System.Drawing.Point(648, 0)
        Me.uxToolStripGeneral.Name = "uxToolStripGeneral"
        Me.uxToolStripGeneral.Size = New System.Drawing.Size(291, 27)
        Me.uxToolStripGeneral.TabIndex = 3
        Me.uxToolStripGeneral.Text = "General"
        '
        'uxToolStripButtonDocumentacionAlumno
        '
        Me.uxToolStripButtonDocumentacionAlumno.AutoSize = False
        Me.uxToolStripButtonDocumentacionAlumno.AutoToolTip = False
        Me.uxToolStripButtonDocumentacionAlumno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDocumentacionAlumno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDocumentacionAlumno.Name = "uxToolStripButtonDocumentacionAlumno"
        Me.uxToolStripButtonDocumentacionAlumno.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonDocumentacionAlumno.Text = "CarpetaAmarilla16"
        Me.uxToolStripButtonDocumentacionAlumno.ToolTipText = "Documentación del alumno"
        '
        'uxToolStripButtonDocumentacionTodosAlumnos
        '
        Me.uxToolStripButtonDocumentacionTodosAlumnos.AutoSize = False
        Me.uxToolStripButtonDocumentacionTodosAlumnos.AutoToolTip = False
        Me.uxToolStripButtonDocumentacionTodosAlumnos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDocumentacionTodosAlumnos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDocumentacionTodosAlumnos.Name = "uxToolStripButtonDocumentacionTodosAlumnos"
        Me.uxToolStripButtonDocumentacionTodosAlumnos.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonDocumentacionTodosAlumnos.Text = "CarpetaAmarillaVarios16"
        Me.uxToolStripButtonDocumentacionTodosAlumnos.ToolTipText = "Documentación de todos los alumnos"
        '
        'uxToolStripButtonVisualizadorDocumentacionAlumno
        '
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.AutoSize = False
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.AutoToolTip = False
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.Name = "uxToolStripButtonVisualizadorDocumentacionAlumno"
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.Text = "CarpetaGris16"
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.ToolTipText = "Visualizador de la documentación del alumno"
        '
        'uxToolStripButtonDocumentacionDocente
        '
        Me.uxToolStripButtonDocumentacionDocente.AutoSize = False
        Me.uxToolStripButtonDocumentacionDocente.AutoToolTip = False
        Me.uxToolStripButtonDocumentacionDocente.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDocumentacionDocente.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDocumentacionDocente.Name = "uxToolStripButtonDocumentacionDocente"
        Me.uxToolStripButtonDocumentacionDocente.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonDocumentacionDocente.Text = "CarpetaVerde16"
        Me.uxToolStripButtonDocumentacionDocente.ToolTipText = "Documentación del docente"
        '
        'uxToolStripButtonDocumentacionCurso
        '
        Me.uxToolStripButtonDocumentacionCurso.AutoSize = False
        Me.uxToolStripButtonDocumentacionCurso.AutoToolTip = False
        Me.uxToolStripButtonDocumentacionCurso.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDocumentacionCurso.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDocumentacionCurso.Name = "uxToolStripButtonDocumentacionCurso"
        Me.uxToolStripButtonDocumentacionCurso.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonDocumentacionCurso.Text = "CarpetaVioleta16"
        Me.uxToolStripButtonDocumentacionCurso.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonDocumentacionCurso.ToolTipText = "Documentación del curso"
        '
        'uxToolStripButtonDocumentacionElearning
        '
        Me.uxToolStripButtonDocumentacionElearning.AutoSize = False
        Me.uxToolStripButtonDocumentacionElearning.AutoToolTip = False
        Me.uxToolStripButtonDocumentacionElearning.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDocumentacionElearning.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDocumentacionElearning.Name = "uxToolStripButtonDocumentacionElearning"
        Me.uxToolStripButtonDocumentacionElearning.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonDocumentacionElearning.Text = "CarpetaNaranja16"
        Me.uxToolStripButtonDocumentacionElearning.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonDocumentacionElearning.ToolTipText = "Documentación e-learning"
        '
        'uxToolStripButtonDocumentacionEmpresa
        '
        Me.uxToolStripButtonDocumentacionEmpresa.AutoSize = False
        Me.uxToolStripButtonDocumentacionEmpresa.AutoToolTip = False
        Me.uxToolStripButtonDocumentacionEmpresa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDocumentacionEmpresa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDocumentacionEmpresa.Name = "uxToolStripButtonDocumentacionEmpresa"
        Me.uxToolStripButtonDocumentacionEmpresa.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonDocumentacionEmpresa.Text = "CarpetaRoja16"
        Me.uxToolStripButtonDocumentacionEmpresa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonDocumentacionEmpresa.ToolTipText = "Documentación de la empresa"
        '
        'uxToolStripButtonDocumentacionTodasEmpresas
        '
        Me.uxToolStripButtonDocumentacionTodasEmpresas.AutoSize = False
        Me.uxToolStripButtonDocumentacionTodasEmpresas.AutoToolTip = False
        Me.uxToolStripButtonDocumentacionTodasEmpresas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDocumentacionTodasEmpresas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDocumentacionTodasEmpresas.Name = "uxToolStripButtonDocumentacionTodasEmpresas"
        Me.uxToolStripButtonDocumentacionTodasEmpresas.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonDocumentacionTodasEmpresas.Text = "CarpetaRojaVarios16"
        Me.uxToolStripButtonDocumentacionTodasEmpresas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonDocumentacionTodasEmpresas.ToolTipText = "Documentación de todas las empresas"
        '
        'uxToolStripButtonVisualizarDocumentacion
        '
        Me.uxToolStripButtonVisualizarDocumentacion.AutoSize = False
        Me.uxToolStripButtonVisualizarDocumentacion.AutoToolTip = False
        Me.uxToolStripButtonVisualizarDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonVisualizarDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonVisualizarDocumentacion.Name = "uxToolStripButtonVisualizarDocumentacion"
        Me.uxToolStripButtonVisualizarDocumentacion.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonVisualizarDocumentacion.Text = "CarpetaGris16"
        Me.uxToolStripButtonVisualizarDocumentacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonVisualizarDocumentacion.ToolTipText = "Visualizar documentos"
        '
        'uxToolStripButtonEscanearDocumentacion
        '
        Me.uxToolStripButtonEscanearDocumentacion.AutoSize = False
        Me.uxToolStripButtonEscanearDocumentacion.AutoToolTip = False
        Me.uxToolStripButtonEscanearDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEscanearDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEscanearDocumentacion.Name = "uxToolStripButtonEscanearDocumentacion"
        Me.uxToolStripButtonEscanearDocumentacion.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEscanearDocumentacion.Tag = ""
        Me.uxToolStripButtonEscanearDocumentacion.Text = "Escaner16"
        Me.uxToolStripButtonEscanearDocumentacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonEscanearDocumentacion.ToolTipText = "Escanear la documentación"
        '
        'uxToolStripButtonGuardar
        '
        Me.uxToolStripButtonGuardar.AutoSize = False
        Me.uxToolStripButtonGuardar.AutoToolTip = False
        Me.uxToolStripButtonGuardar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonGuardar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonGuardar.Name = "uxToolStripButtonGuardar"
        Me.uxToolStripButtonGuardar.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonGuardar.Tag = ""
        Me.uxToolStripButtonGuardar.Text = "Guardar16"
        Me.uxToolStripButtonGuardar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonGuardar.ToolTipText = "Guardar"
        '
        'uxToolStripButtonSalir
        '
        Me.uxToolStripButtonSalir.AutoSize = False
        Me.uxToolStripButtonSalir.AutoToolTip = False
        Me.uxToolStripButtonSalir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonSalir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonSalir.Name = "uxToolStripButtonSalir"
        Me.uxToolStripButtonSalir.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonSalir.Tag = ""
        Me.uxToolStripButtonSalir.Text = "Salir16"
        Me.uxToolStripButtonSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonSalir.ToolTipText = "Salir"
        '
        'uxToolStripInspecciones
        '
        Me.uxToolStripInspecciones.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripInspecciones.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripInspecciones.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonInspeccionInem, Me.UXToolStripButtonInspeccionTelrivel})
        Me.uxToolStripInspecciones.Location = New System.Drawing.Point(939, 0)
        Me.uxToolStripInspecciones.Name = "uxToolStripInspecciones"
        Me.uxToolStripInspecciones.Size = New System.Drawing.Size(51, 27)
        Me.uxToolStripInspecciones.TabIndex = 4
        Me.uxToolStripInspecciones.Text = "Inspecciones"
        '
        'uxToolStripButtonInspeccionInem
        '
        Me.uxToolStripButtonInspeccionInem.AutoSize = False
        Me.uxToolStripButtonInspeccionInem.AutoToolTip = False
        Me.uxToolStripButtonInspeccionInem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonInspeccionInem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonInspeccionInem.Name = "uxToolStripButtonInspeccionInem"
        Me.uxToolStripButtonInspeccionInem.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonInspeccionInem.Text = "Atencion16"
        Me.uxToolStripButtonInspeccionInem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonInspeccionInem.ToolTipText = "Inspección del INEM"
        '
        'UXToolStripButtonInspeccionTelrivel
        '
        Me.UXToolStripButtonInspeccionTelrivel.AutoSize = False
        Me.UXToolStripButtonInspeccionTelrivel.AutoToolTip = False
        Me.UXToolStripButtonInspeccionTelrivel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UXToolStripButtonInspeccionTelrivel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UXToolStripButtonInspeccionTelrivel.Name = "UXToolStripButtonInspeccionTelrivel"
        Me.UXToolStripButtonInspeccionTelrivel.Size = New System.Drawing.Size(24, 24)
        Me.UXToolStripButtonInspeccionTelrivel.Text = "AtencionVerde16"
        Me.UXToolStripButtonInspeccionTelrivel.ToolTipText = "Inspección de Telrivel"
        '
        'uxToolStripDocentes
        '
        Me.uxToolStripDocentes.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripDocentes.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripDocentes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonAsignarDocente, Me.uxToolStripButtonModificarDocente, Me.uxToolStripButtonDocentesTodoSi, Me.uxToolStripButtonDocentesTodoNo, Me.uxToolStripButtonDocentesTodoNR})
        Me.uxToolStripDocentes.Location = New System.Drawing.Point(990, 0)
        Me.uxToolStripDocentes.Name = "uxToolStripDocentes"
        Me.uxToolStripDocentes.Size = New System.Drawing.Size(123, 27)
        Me.uxToolStripDocentes.TabIndex = 5
        Me.uxToolStripDocentes.Text = "Docentes"
        '
        'uxToolStripButtonAsignarDocente
        '
        Me.uxToolStripButtonAsignarDocente.AutoSize = False
        Me.uxToolStripButtonAsignarDocente.AutoToolTip = False
        Me.uxToolStripButtonAsignarDocente.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAsignarDocente.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAsignarDocente.Name = "uxToolStripButtonAsignarDocente"
        Me.uxToolStripButtonAsignarDocente.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAsignarDocente.Text = "PersonaAsignar16"
        Me.uxToolStripButtonAsignarDocente.ToolTipText = "Asignar docente"
        '
        'uxToolStripButtonModificarDocente
        '
        Me.uxToolStripButtonModificarDocente.AutoSize = False
        Me.uxToolStripButtonModificarDocente.AutoToolTip = False
        Me.uxToolStripButtonModificarDocente.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonModificarDocente.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonModificarDocente.Name = "uxToolStripButtonModificarDocente"
        Me.uxToolStripButtonModificarDocente.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonModificarDocente.Text = "PersonaModificar16"
        Me.uxToolStripButtonModificarDocente.ToolTipText = "Modificar docente"
        '
        'uxToolStripButtonDocentesTodoSi
        '
        Me.uxToolStripButtonDocentesTodoSi.AutoSize = False
        Me.uxToolStripButtonDocentesTodoSi.AutoToolTip = False
        Me.uxToolStripButtonDocentesTodoSi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDocentesTodoSi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDocentesTodoSi.Name = "uxToolStripButtonDocentesTodoSi"
        Me.uxToolStripButtonDocentesTodoSi.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonDocentesTodoSi.Text = "CheckSi16"
        Me.uxToolStripButtonDocentesTodoSi.ToolTipText = "Marcar toda la documentación como ""Sí"""
        '
        'uxToolStripButtonDocentesTodoNo
        '
        Me.uxToolStripButtonDocentesTodoNo.AutoSize = False
        Me.uxToolStripButtonDocentesTodoNo.AutoToolTip = False
        Me.uxToolStripButtonDocentesTodoNo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDocentesTodoNo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDocentesTodoNo.Name = "uxToolStripButtonDocentesTodoNo"
        Me.uxToolStripButtonDocentesTodoNo.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonDocentesTodoNo.Text = "CheckSiRojo16"
        Me.uxToolStripButtonDocentesTodoNo.ToolTipText = "Marcar toda la documentación como ""No"""
        '
        'uxToolStripButtonDocentesTodoNR
        '
        Me.uxToolStripButtonDocentesTodoNR.AutoSize = False
        Me.uxToolStripButtonDocentesTodoNR.AutoToolTip = False
        Me.uxToolStripButtonDocentesTodoNR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDocentesTodoNR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDocentesTodoNR.Name = "uxToolStripButtonDocentesTodoNR"
        Me.uxToolStripButtonDocentesTodoNR.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonDocentesTodoNR.Text = "CheckSiAmarillo16"
        Me.uxToolStripButtonDocentesTodoNR.ToolTipText = "Marcar toda la documentación como ""N.r."""
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.ContainerControl = Me
        '
        'CursosAlumnosDocentesEmpresasForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1144, 830)
        Me.Controls.Add(Me.uxToolStripContainer)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "CursosAlumnosDocentesEmpresasForm"
        Me.NombreId = ""
        Me.NombreIdRegistro = ""
        Me.ProcDelete = ""
        Me.ProcInsert = ""
        Me.ProcSelect = ""
        Me.ProcUpdate = ""
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "CarpetaAzulLupa16"
        Me.Text = "Registro de documentación del curso"
        Me.ToolStripContainer = Me.uxToolStripContainer
        Me.uxToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.uxToolStripContainer.TopToolStripPanel.ResumeLayout(False)
        Me.uxToolStripContainer.TopToolStripPanel.PerformLayout()
        Me.uxToolStripContainer.ResumeLayout(False)
        Me.uxToolStripContainer.PerformLayout()
        CType(Me.uxgrdCurso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbxEstadoDocumentacionCurso.ResumeLayout(False)
        Me.uxgbxEstadoDocumentacionCurso.PerformLayout()
        Me.uxgbxAlumno.ResumeLayout(False)
        Me.uxgbxAlumno.PerformLayout()
        Me.uxgbxInspeccionInem.ResumeLayout(False)
        Me.uxgbxInspeccionInem.PerformLayout()
        CType(Me.uxgrdAlumnos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxgrdEmpresas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxgrdDocentes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxToolStripCurso.ResumeLayout(False)
        Me.uxToolStripCurso.PerformLayout()
        Me.uxToolStripAlumnos.ResumeLayout(False)
        Me.uxToolStripAlumnos.PerformLayout()
        Me.uxToolStripEmpresas.ResumeLayout(False)
        Me.uxToolStripEmpresas.PerformLayout()
        Me.uxToolStripGeneral.ResumeLayout(False)
        Me.uxToolStripGeneral.PerformLayout()
        Me.uxToolStripInspecciones.ResumeLayout(False)
        Me.uxToolStripInspecciones.PerformLayout()
        Me.uxToolStripDocentes.ResumeLayout(False)
        Me.uxToolStripDocentes.PerformLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
