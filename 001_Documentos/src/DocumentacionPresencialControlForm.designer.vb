Partial Class DocumentacionPresencialControlForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle66 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim CustomTableRow13 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow14 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentacionPresencialControlForm))
        Dim CustomTableRow15 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow16 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer
        Me.uxStatusStrip = New System.Windows.Forms.StatusStrip
        Me.uxToolStripStatusLabelFiltro = New System.Windows.Forms.ToolStripStatusLabel
        Me.uxToolStripStatusLabelRegistros = New System.Windows.Forms.ToolStripStatusLabel
        Me.uxToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar
        Me.uxTabPanel = New System.Windows.Forms.TabControl
        Me.uxtabGrid = New System.Windows.Forms.TabPage
        Me.uxgrdCursos = New System.Windows.Forms.DataGridView
        Me.uxColumnIdCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdAccion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnConvocatoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnPlan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCodigo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCodAutonomico = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnModalidad = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnAcademia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreLugarImparticion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnProvinciaComercial = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnLocalidadComercial = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnZona = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDenominacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnHorasAccion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstado = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaInicio = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaFin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaCambioEstadoAFacturar = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoCertificacionCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCustodiaPlan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnAutorizados = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnTarifa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnPendiente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnConsultorImparticionDirecta = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDinamizador = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnGrupoObjetoControlTexto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaEnvioDiploma = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnPrimeraRecepcion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnUltimaRecepcion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnComprobacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnRevision = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIncompleta = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnJustificacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnSolicitante = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnAlbaran = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaFinFase1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDepartamentoFase1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnPersonalFase1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaFinFase2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDepartamentoFase2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnPersonalFase2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnInspeccionINEM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnInspeccionTelrivel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnBonificacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdArmarioDocumentacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnArmario = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnBalda = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnPosicion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCaja = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnArmarioCaja = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDescripcionUbicacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreSolicitante = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnAñoPlanAccionCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnLugarImparticion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxtabArbol = New System.Windows.Forms.TabPage
        Me.uxArbolConsulta_Partes = New General.ArbolConsultas
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.uxpnlArchivos = New System.Windows.Forms.Panel
        Me.uxtblLayout = New System.Windows.Forms.TableLayoutPanel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.uxArbolConsulta = New General.ArbolConsultas
        Me.uxGroupBoxFiltros = New System.Windows.Forms.GroupBox
        Me.uxfltIdTipoEstadoCertificacionCurso = New Recursos.FiltroCombo
        Me.uxfltIdTipoEstadoFinalPlan = New Recursos.FiltroCombo
        Me.uxfltIdTipoCustodiaPlan = New Recursos.FiltroCombo
        Me.uxfltCodigoBarras = New Recursos.FiltroText
        Me.uxchkPendienteRecibir = New System.Windows.Forms.CheckBox
        Me.uxchkFechaSolicitante = New System.Windows.Forms.CheckBox
        Me.uxcmbCentroCaptador = New System.Windows.Forms.ComboBox
        Me.uxchkPendienteRevisar = New System.Windows.Forms.CheckBox
        Me.uxchkPendienteDevolucion = New System.Windows.Forms.CheckBox
        Me.uxchkDocumentacionPendiente = New System.Windows.Forms.CheckBox
        Me.uxchkFechaJustificado = New System.Windows.Forms.CheckBox
        Me.uxFiltroPlanesAcciones = New BrataFen.FiltroPlanesAcciones
        Me.uxcmbDocumentacionPendiente = New Recursos.ComboBoxI
        Me.uxpckFechaHasta = New System.Windows.Forms.DateTimePicker
        Me.uxlblFechas = New System.Windows.Forms.Label
        Me.uxpckFechaDesde = New System.Windows.Forms.DateTimePicker
        Me.uxcmbFecha = New System.Windows.Forms.ComboBox
        Me.uxchkFechas = New System.Windows.Forms.CheckBox
        Me.uxtxtAlbaran = New System.Windows.Forms.TextBox
        Me.uxchkAlbaran = New System.Windows.Forms.CheckBox
        Me.uxchkCentroCaptador = New System.Windows.Forms.CheckBox
        Me.uxpckBonificadoFechaHasta = New System.Windows.Forms.DateTimePicker
        Me.uxlblBonificadoFecha = New System.Windows.Forms.Label
        Me.uxpckBonificadoFechaDesde = New System.Windows.Forms.DateTimePicker
        Me.uxchkFechaBonificado = New System.Windows.Forms.CheckBox
        Me.uxcmbCursoBonificado = New Recursos.ComboBoxI
        Me.uxchkCursoBonificado = New System.Windows.Forms.CheckBox
        Me.uxButtonBuscar = New System.Windows.Forms.Button
        Me.uxFiltroCursos = New BrataFen.FiltroCursos
        Me.uxToolStripPlanificacionDidactica = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonPlanificacionConvocatoria = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonPlanificacionCompleta = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripGeneral = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonEnviosDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonVerDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonContraseñaMarcadoDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonUbicacionDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonFasesDocumentacionModificar = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonSalidaDocumentacionSolicitante = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.uxToolStripButtonSalir = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripOtros = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonEstadoCertificacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonObtenerDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonReiniciar = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonCombinarPdf = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripDatos = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonFiltrar = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonBuscar = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripInformes = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonFasesDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonControlFases = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonInformeFase1 = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonExcelDocumentacionPendiente = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionPendiente = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonExportarAExcelDocumentacionCurso = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonExportarAExcelDocumentacionDocente = New System.Windows.Forms.ToolStripButton
        Me.uxFolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.uxOpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.uxToolStripContainer.BottomToolStripPanel.SuspendLayout()
        Me.uxToolStripContainer.ContentPanel.SuspendLayout()
        Me.uxToolStripContainer.TopToolStripPanel.SuspendLayout()
        Me.uxToolStripContainer.SuspendLayout()
        Me.uxStatusStrip.SuspendLayout()
        Me.uxTabPanel.SuspendLayout()
        Me.uxtabGrid.SuspendLayout()
        CType(Me.uxgrdCursos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxtabArbol.SuspendLayout()
        Me.uxpnlArchivos.SuspendLayout()
        Me.uxGroupBoxFiltros.SuspendLayout()
        Me.uxToolStripPlanificacionDidactica.SuspendLayout()
        Me.uxToolStripGeneral.SuspendLayout()
        Me.uxToolStripOtros.SuspendLayout()
        Me.uxToolStripDatos.SuspendLayout()
        Me.uxToolStripInformes.SuspendLayout()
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
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxTabPanel)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxGroupBoxFiltros)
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
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripPlanificacionDidactica)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripOtros)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripDatos)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripInformes)
        Me.uxToolStripContainer.TopToolStripPanel.MaximumSize = New System.Drawing.Size(0, 54)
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
        'uxTabPanel
        '
        Me.uxTabPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxTabPanel.Controls.Add(Me.uxtabGrid)
        Me.uxTabPanel.Controls.Add(Me.uxtabArbol)
        Me.uxTabPanel.Location = New System.Drawing.Point(3, 278)
        Me.uxTabPanel.Name = "uxTabPanel"
        Me.uxTabPanel.SelectedIndex = 0
        Me.uxTabPanel.Size = New System.Drawing.Size(1134, 496)
        Me.uxTabPanel.TabIndex = 2
        '
        'uxtabGrid
        '
        Me.uxtabGrid.Controls.Add(Me.uxgrdCursos)
        Me.uxtabGrid.Location = New System.Drawing.Point(4, 22)
        Me.uxtabGrid.Name = "uxtabGrid"
        Me.uxtabGrid.Padding = New System.Windows.Forms.Padding(3)
        Me.uxtabGrid.Size = New System.Drawing.Size(1126, 470)
        Me.uxtabGrid.TabIndex = 0
        Me.uxtabGrid.Text = "Consulta"
        Me.uxtabGrid.UseVisualStyleBackColor = True
        '
        'uxgrdCursos
        '
        Me.uxgrdCursos.AllowUserToAddRows = False
        Me.uxgrdCursos.AllowUserToDeleteRows = False
        Me.uxgrdCursos.AllowUserToResizeRows = False
        Me.uxgrdCursos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uxgrdCursos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.uxgrdCursos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrdCursos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdCurso, Me.uxColumnIdAccion, Me.uxColumnConvocatoria, Me.uxColumnPlan, Me.uxColumnCodigo, Me.uxColumnCurso, Me.uxColumnCodAutonomico, Me.uxColumnModalidad, Me.uxColumnAcademia, Me.uxColumnNombreLugarImparticion, Me.uxColumnProvinciaComercial, Me.uxColumnLocalidadComercial, Me.uxColumnZona, Me.uxColumnDenominacion, Me.uxColumnHorasAccion, Me.uxColumnEstado, Me.uxColumnFechaInicio, Me.uxColumnFechaFin, Me.uxColumnFechaCambioEstadoAFacturar, Me.uxColumnEstadoCertificacionCurso, Me.uxColumnCustodiaPlan, Me.uxColumnAutorizados, Me.uxColumnTarifa, Me.uxColumnPendiente, Me.uxColumnConsultorImparticionDirecta, Me.uxColumnDinamizador, Me.uxColumnGrupoObjetoControlTexto, Me.uxColumnFechaEnvioDiploma, Me.uxColumnPrimeraRecepcion, Me.uxColumnUltimaRecepcion, Me.uxColumnComprobacion, Me.uxColumnRevision, Me.uxColumnIncompleta, Me.uxColumnJustificacion, Me.uxColumnSolicitante, Me.uxColumnAlbaran, Me.uxColumnFechaFinFase1, Me.uxColumnDepartamentoFase1, Me.uxColumnPersonalFase1, Me.uxColumnFechaFinFase2, Me.uxColumnDepartamentoFase2, Me.uxColumnPersonalFase2, Me.uxColumnInspeccionINEM, Me.uxColumnInspeccionTelrivel, Me.uxColumnBonificacion, Me.uxColumnIdArmarioDocumentacion, Me.uxColumnArmario, Me.uxColumnBalda, Me.uxColumnPosicion, Me.uxColumnCaja, Me.uxColumnArmarioCaja, Me.uxColumnDescripcionUbicacion, Me.uxColumnNombreSolicitante, Me.uxColumnAñoPlanAccionCurso, Me.uxColumnLugarImparticion})
        Me.uxgrdCursos.ContextMenuStrip = Me.uxMenuGrid
        Me.uxgrdCursos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxgrdCursos.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdCursos.Location = New System.Drawing.Point(3, 3)
        Me.uxgrdCursos.Name = "uxgrdCursos"
        Me.uxgrdCursos.ReadOnly = True
        Me.uxgrdCursos.Size = New System.Drawing.Size(1120, 464)
        Me.uxgrdCursos.TabIndex = 1
        '
        'uxColumnIdCurso
        '
        Me.uxColumnIdCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdCurso.DataPropertyName = "IdCurso"
        Me.uxColumnIdCurso.HeaderText = "IdCurso"
        Me.uxColumnIdCurso.Name = "uxColumnIdCurso"
        Me.uxColumnIdCurso.ReadOnly = True
        Me.uxColumnIdCurso.Visible = False
        Me.uxColumnIdCurso.Width = 10
        '
        'uxColumnIdAccion
        '
        Me.uxColumnIdAccion.DataPropertyName = "IdAccion"
        Me.uxColumnIdAccion.HeaderText = "IdAccion"
        Me.uxColumnIdAccion.Name = "uxColumnIdAccion"
        Me.uxColumnIdAccion.ReadOnly = True
        Me.uxColumnIdAccion.Visible = False
        '
        'uxColumnConvocatoria
        '
        Me.uxColumnConvocatoria.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnConvocatoria.DataPropertyName = "nombreaño"
        Me.uxColumnConvocatoria.HeaderText = "Año"
        Me.uxColumnConvocatoria.Name = "uxColumnConvocatoria"
        Me.uxColumnConvocatoria.ReadOnly = True
        Me.uxColumnConvocatoria.Width = 40
        '
        'uxColumnPlan
        '
        Me.uxColumnPlan.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnPlan.DataPropertyName = "codplan"
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.uxColumnPlan.DefaultCellStyle = DataGridViewCellStyle36
        Me.uxColumnPlan.HeaderText = "Plan"
        Me.uxColumnPlan.Name = "uxColumnPlan"
        Me.uxColumnPlan.ReadOnly = True
        Me.uxColumnPlan.Width = 40
        '
        'uxColumnCodigo
        '
        Me.uxColumnCodigo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCodigo.DataPropertyName = "codigo"
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.uxColumnCodigo.DefaultCellStyle = DataGridViewCellStyle37
        Me.uxColumnCodigo.HeaderText = "C.A."
        Me.uxColumnCodigo.Name = "uxColumnCodigo"
        Me.uxColumnCodigo.ReadOnly = True
        Me.uxColumnCodigo.Width = 40
        '
        'uxColumnCurso
        '
        Me.uxColumnCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCurso.DataPropertyName = "codcurso"
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.uxColumnCurso.DefaultCellStyle = DataGridViewCellStyle38
        Me.uxColumnCurso.HeaderText = "C.C."
        Me.uxColumnCurso.Name = "uxColumnCurso"
        Me.uxColumnCurso.ReadOnly = True
        Me.uxColumnCurso.Width = 40
        '
        'uxColumnCodAutonomico
        '
        Me.uxColumnCodAutonomico.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCodAutonomico.DataPropertyName = "CodAutonomico"
        Me.uxColumnCodAutonomico.HeaderText = "Cód. Expediente"
        Me.uxColumnCodAutonomico.Name = "uxColumnCodAutonomico"
        Me.uxColumnCodAutonomico.ReadOnly = True
        Me.uxColumnCodAutonomico.Width = 80
        '
        'uxColumnModalidad
        '
        Me.uxColumnModalidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnModalidad.DataPropertyName = "NombreModalidad"
        Me.uxColumnModalidad.HeaderText = "Modalidad"
        Me.uxColumnModalidad.Name = "uxColumnModalidad"
        Me.uxColumnModalidad.ReadOnly = True
        Me.uxColumnModalidad.Width = 80
        '
        'uxColumnAcademia
        '
        Me.uxColumnAcademia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnAcademia.DataPropertyName = "nombrecom"
        Me.uxColumnAcademia.HeaderText = "Academia"
        Me.uxColumnAcademia.Name = "uxColumnAcademia"
        Me.uxColumnAcademia.ReadOnly = True
        Me.uxColumnAcademia.Width = 150
        '
        'uxColumnNombreLugarImparticion
        '
        Me.uxColumnNombreLugarImparticion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombreLugarImparticion.DataPropertyName = "NombreLugarImparticion"
        Me.uxColumnNombreLugarImparticion.HeaderText = "Lugar de impartición"
        Me.uxColumnNombreLugarImparticion.Name = "uxColumnNombreLugarImparticion"
        Me.uxColumnNombreLugarImparticion.ReadOnly = True
        Me.uxColumnNombreLugarImparticion.Width = 130
        '
        'uxColumnProvinciaComercial
        '
        Me.uxColumnProvinciaComercial.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnProvinciaComercial.DataPropertyName = "ProvinciaComercial"
        Me.uxColumnProvinciaComercial.HeaderText = "Provincia"
        Me.uxColumnProvinciaComercial.Name = "uxColumnProvinciaComercial"
        Me.uxColumnProvinciaComercial.ReadOnly = True
        Me.uxColumnProvinciaComercial.Width = 85
        '
        'uxColumnLocalidadComercial
        '
        Me.uxColumnLocalidadComercial.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnLocalidadComercial.DataPropertyName = "LocalidadComercial"
        Me.uxColumnLocalidadComercial.HeaderText = "Localidad"
        Me.uxColumnLocalidadComercial.Name = "uxColumnLocalidadComercial"
        Me.uxColumnLocalidadComercial.ReadOnly = True
        Me.uxColumnLocalidadComercial.Width = 110
        '
        'uxColumnZona
        '
        Me.uxColumnZona.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnZona.DataPropertyName = "sona"
        Me.uxColumnZona.HeaderText = "Zona"
        Me.uxColumnZona.Name = "uxColumnZona"
        Me.uxColumnZona.ReadOnly = True
        Me.uxColumnZona.Width = 60
        '
        'uxColumnDenominacion
        '
        Me.uxColumnDenominacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDenominacion.DataPropertyName = "denominacion"
        Me.uxColumnDenominacion.HeaderText = "Denominación"
        Me.uxColumnDenominacion.Name = "uxColumnDenominacion"
        Me.uxColumnDenominacion.ReadOnly = True
        Me.uxColumnDenominacion.Width = 325
        '
        'uxColumnHorasAccion
        '
        Me.uxColumnHorasAccion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnHorasAccion.DataPropertyName = "HorasAccion"
        Me.uxColumnHorasAccion.HeaderText = "Horas"
        Me.uxColumnHorasAccion.Name = "uxColumnHorasAccion"
        Me.uxColumnHorasAccion.ReadOnly = True
        Me.uxColumnHorasAccion.Width = 40
        '
        'uxColumnEstado
        '
        Me.uxColumnEstado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEstado.DataPropertyName = "nestado"
        Me.uxColumnEstado.HeaderText = "Estado"
        Me.uxColumnEstado.Name = "uxColumnEstado"
        Me.uxColumnEstado.ReadOnly = True
        Me.uxColumnEstado.Width = 75
        '
        'uxColumnFechaInicio
        '
        Me.uxColumnFechaInicio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaInicio.DataPropertyName = "fechainicio"
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.uxColumnFechaInicio.DefaultCellStyle = DataGridViewCellStyle52
        Me.uxColumnFechaInicio.HeaderText = "F. inicio"
        Me.uxColumnFechaInicio.Name = "uxColumnFechaInicio"
        Me.uxColumnFechaInicio.ReadOnly = True
        Me.uxColumnFechaInicio.Width = 70
        '
        'uxColumnFechaFin
        '
        Me.uxColumnFechaFin.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaFin.DataPropertyName = "fechafin"
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.uxColumnFechaFin.DefaultCellStyle = DataGridViewCellStyle58
        Me.uxColumnFechaFin.HeaderText = "F. fin"
        Me.uxColumnFechaFin.Name = "uxColumnFechaFin"
        Me.uxColumnFechaFin.ReadOnly = True
        Me.uxColumnFechaFin.Width = 70
        '
        'uxColumnFechaCambioEstadoAFacturar
        '
        Me.uxColumnFechaCambioEstadoAFacturar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaCambioEstadoAFacturar.DataPropertyName = "FechaCambioEstadoAFacturar"
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.uxColumnFechaCambioEstadoAFacturar.DefaultCellStyle = DataGridViewCellStyle59
        Me.uxColumnFechaCambioEstadoAFacturar.HeaderText = "F. estado a facturar"
        Me.uxColumnFechaCambioEstadoAFacturar.Name = "uxColumnFechaCambioEstadoAFacturar"
        Me.uxColumnFechaCambioEstadoAFacturar.ReadOnly = True
        '
        'uxColumnEstadoCertificacionCurso
        '
        Me.uxColumnEstadoCertificacionCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEstadoCertificacionCurso.DataPropertyName = "EstadoCertificacionCurso"
        Me.uxColumnEstadoCertificacionCurso.HeaderText = "Certif. curso"
        Me.uxColumnEstadoCertificacionCurso.Name = "uxColumnEstadoCertificacionCurso"
        Me.uxColumnEstadoCertificacionCurso.ReadOnly = True
        Me.uxColumnEstadoCertificacionCurso.Width = 80
        '
        'uxColumnCustodiaPlan
        '
        Me.uxColumnCustodiaPlan.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCustodiaPlan.DataPropertyName = "CustodiaPlan"
        Me.uxColumnCustodiaPlan.HeaderText = "Custodia del plan"
        Me.uxColumnCustodiaPlan.Name = "uxColumnCustodiaPlan"
        Me.uxColumnCustodiaPlan.ReadOnly = True
        '
        'uxColumnAutorizados
        '
        Me.uxColumnAutorizados.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnAutorizados.DataPropertyName = "autorizadosalumax"
        Me.uxColumnAutorizados.HeaderText = "Alu. autoriz."
        Me.uxColumnAutorizados.Name = "uxColumnAutorizados"
        Me.uxColumnAutorizados.ReadOnly = True
        Me.uxColumnAutorizados.Width = 50
        '
        'uxColumnTarifa
        '
        Me.uxColumnTarifa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnTarifa.DataPropertyName = "preciochorizo"
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.uxColumnTarifa.DefaultCellStyle = DataGridViewCellStyle63
        Me.uxColumnTarifa.HeaderText = "Tarifa"
        Me.uxColumnTarifa.Name = "uxColumnTarifa"
        Me.uxColumnTarifa.ReadOnly = True
        Me.uxColumnTarifa.Width = 45
        '
        'uxColumnPendiente
        '
        Me.uxColumnPendiente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnPendiente.DataPropertyName = "sDocumentacionPendiente"
        Me.uxColumnPendiente.HeaderText = "Doc. pendiente"
        Me.uxColumnPendiente.Name = "uxColumnPendiente"
        Me.uxColumnPendiente.ReadOnly = True
        Me.uxColumnPendiente.Width = 60
        '
        'uxColumnConsultorImparticionDirecta
        '
        Me.uxColumnConsultorImparticionDirecta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnConsultorImparticionDirecta.DataPropertyName = "ConsultorImparticionDirecta"
        Me.uxColumnConsultorImparticionDirecta.HeaderText = "Consultor impartición directa"
        Me.uxColumnConsultorImparticionDirecta.Name = "uxColumnConsultorImparticionDirecta"
        Me.uxColumnConsultorImparticionDirecta.ReadOnly = True
        '
        'uxColumnDinamizador
        '
        Me.uxColumnDinamizador.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDinamizador.DataPropertyName = "Dinamizador"
        Me.uxColumnDinamizador.HeaderText = "Dinamizador"
        Me.uxColumnDinamizador.Name = "uxColumnDinamizador"
        Me.uxColumnDinamizador.ReadOnly = True
        '
        'uxColumnGrupoObjetoControlTexto
        '
        Me.uxColumnGrupoObjetoControlTexto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnGrupoObjetoControlTexto.DataPropertyName = "GrupoObjetoControlTexto"
        Me.uxColumnGrupoObjetoControlTexto.HeaderText = "Grupo obj. control"
        Me.uxColumnGrupoObjetoControlTexto.Name = "uxColumnGrupoObjetoControlTexto"
        Me.uxColumnGrupoObjetoControlTexto.ReadOnly = True
        '
        'uxColumnFechaEnvioDiploma
        '
        Me.uxColumnFechaEnvioDiploma.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaEnvioDiploma.DataPropertyName = "FechaEnvioDiploma"
        Me.uxColumnFechaEnvioDiploma.HeaderText = "F. envío diploma"
        Me.uxColumnFechaEnvioDiploma.Name = "uxColumnFechaEnvioDiploma"
        Me.uxColumnFechaEnvioDiploma.ReadOnly = True
        Me.uxColumnFechaEnvioDiploma.Width = 90
        '
        'uxColumnPrimeraRecepcion
        '
        Me.uxColumnPrimeraRecepcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnPrimeraRecepcion.DataPropertyName = "frecepcion"
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle64.BackColor = System.Drawing.Color.PaleTurquoise
        Me.uxColumnPrimeraRecepcion.DefaultCellStyle = DataGridViewCellStyle64
        Me.uxColumnPrimeraRecepcion.HeaderText = "F. 1ª recepción"
        Me.uxColumnPrimeraRecepcion.Name = "uxColumnPrimeraRecepcion"
        Me.uxColumnPrimeraRecepcion.ReadOnly = True
        Me.uxColumnPrimeraRecepcion.Width = 70
        '
        'uxColumnUltimaRecepcion
        '
        Me.uxColumnUltimaRecepcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnUltimaRecepcion.DataPropertyName = "frecepcion2"
        DataGridViewCellStyle65.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle65.BackColor = System.Drawing.Color.PaleTurquoise
        Me.uxColumnUltimaRecepcion.DefaultCellStyle = DataGridViewCellStyle65
        Me.uxColumnUltimaRecepcion.HeaderText = "F. últ. recepción"
        Me.uxColumnUltimaRecepcion.Name = "uxColumnUltimaRecepcion"
        Me.uxColumnUltimaRecepcion.ReadOnly = True
        Me.uxColumnUltimaRecepcion.Width = 70
        '
        'uxColumnComprobacion
        '
        Me.uxColumnComprobacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnComprobacion.DataPropertyName = "fverificacion"
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle43.BackColor = System.Drawing.Color.PaleTurquoise
        Me.uxColumnComprobacion.DefaultCellStyle = DataGridViewCellStyle43
        Me.uxColumnComprobacion.HeaderText = "F. últ. verificación"
        Me.uxColumnComprobacion.Name = "uxColumnComprobacion"
        Me.uxColumnComprobacion.ReadOnly = True
        Me.uxColumnComprobacion.Width = 75
        '
        'uxColumnRevision
        '
        Me.uxColumnRevision.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnRevision.DataPropertyName = "resultado"
        DataGridViewCellStyle44.BackColor = System.Drawing.Color.PaleTurquoise
        Me.uxColumnRevision.DefaultCellStyle = DataGridViewCellStyle44
        Me.uxColumnRevision.HeaderText = "Últ. revisión"
        Me.uxColumnRevision.Name = "uxColumnRevision"
        Me.uxColumnRevision.ReadOnly = True
        Me.uxColumnRevision.Width = 55
        '
        'uxColumnIncompleta
        '
        Me.uxColumnIncompleta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIncompleta.DataPropertyName = "fincompleta"
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle45.BackColor = System.Drawing.Color.PaleTurquoise
        Me.uxColumnIncompleta.DefaultCellStyle = DataGridViewCellStyle45
        Me.uxColumnIncompleta.HeaderText = "F. últ. doc. incompleta"
        Me.uxColumnIncompleta.Name = "uxColumnIncompleta"
        Me.uxColumnIncompleta.ReadOnly = True
        Me.uxColumnIncompleta.Width = 80
        '
        'uxColumnJustificacion
        '
        Me.uxColumnJustificacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnJustificacion.DataPropertyName = "fechajustificado"
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle46.BackColor = System.Drawing.Color.LavenderBlush
        Me.uxColumnJustificacion.DefaultCellStyle = DataGridViewCellStyle46
        Me.uxColumnJustificacion.HeaderText = "F. justificación"
        Me.uxColumnJustificacion.Name = "uxColumnJustificacion"
        Me.uxColumnJustificacion.ReadOnly = True
        Me.uxColumnJustificacion.Width = 70
        '
        'uxColumnSolicitante
        '
        Me.uxColumnSolicitante.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnSolicitante.DataPropertyName = "fdocsolicitante"
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle47.BackColor = System.Drawing.Color.LavenderBlush
        Me.uxColumnSolicitante.DefaultCellStyle = DataGridViewCellStyle47
        Me.uxColumnSolicitante.HeaderText = "F. envío solicitante"
        Me.uxColumnSolicitante.Name = "uxColumnSolicitante"
        Me.uxColumnSolicitante.ReadOnly = True
        Me.uxColumnSolicitante.Width = 70
        '
        'uxColumnAlbaran
        '
        Me.uxColumnAlbaran.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnAlbaran.DataPropertyName = "nalbarandoc"
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle48.BackColor = System.Drawing.Color.LavenderBlush
        Me.uxColumnAlbaran.DefaultCellStyle = DataGridViewCellStyle48
        Me.uxColumnAlbaran.HeaderText = "Nº albarán"
        Me.uxColumnAlbaran.Name = "uxColumnAlbaran"
        Me.uxColumnAlbaran.ReadOnly = True
        Me.uxColumnAlbaran.Width = 45
        '
        'uxColumnFechaFinFase1
        '
        Me.uxColumnFechaFinFase1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaFinFase1.DataPropertyName = "FechaFinFase1"
        DataGridViewCellStyle49.BackColor = System.Drawing.Color.Lavender
        Me.uxColumnFechaFinFase1.DefaultCellStyle = DataGridViewCellStyle49
        Me.uxColumnFechaFinFase1.HeaderText = "F. 1ª fase"
        Me.uxColumnFechaFinFase1.Name = "uxColumnFechaFinFase1"
        Me.uxColumnFechaFinFase1.ReadOnly = True
        Me.uxColumnFechaFinFase1.Width = 70
        '
        'uxColumnDepartamentoFase1
        '
        Me.uxColumnDepartamentoFase1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDepartamentoFase1.DataPropertyName = "DepartamentoFase1"
        DataGridViewCellStyle50.BackColor = System.Drawing.Color.Lavender
        Me.uxColumnDepartamentoFase1.DefaultCellStyle = DataGridViewCellStyle50
        Me.uxColumnDepartamentoFase1.HeaderText = "Departamento 1ª fase"
        Me.uxColumnDepartamentoFase1.Name = "uxColumnDepartamentoFase1"
        Me.uxColumnDepartamentoFase1.ReadOnly = True
        '
        'uxColumnPersonalFase1
        '
        Me.uxColumnPersonalFase1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnPersonalFase1.DataPropertyName = "PersonalFase1"
        DataGridViewCellStyle51.BackColor = System.Drawing.Color.Lavender
        Me.uxColumnPersonalFase1.DefaultCellStyle = DataGridViewCellStyle51
        Me.uxColumnPersonalFase1.HeaderText = "Personal 1ª fase"
        Me.uxColumnPersonalFase1.Name = "uxColumnPersonalFase1"
        Me.uxColumnPersonalFase1.ReadOnly = True
        '
        'uxColumnFechaFinFase2
        '
        Me.uxColumnFechaFinFase2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaFinFase2.DataPropertyName = "FechaFinFase2"
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle53.BackColor = System.Drawing.Color.LightCyan
        Me.uxColumnFechaFinFase2.DefaultCellStyle = DataGridViewCellStyle53
        Me.uxColumnFechaFinFase2.HeaderText = "F. 2ª fase"
        Me.uxColumnFechaFinFase2.Name = "uxColumnFechaFinFase2"
        Me.uxColumnFechaFinFase2.ReadOnly = True
        Me.uxColumnFechaFinFase2.Width = 70
        '
        'uxColumnDepartamentoFase2
        '
        Me.uxColumnDepartamentoFase2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDepartamentoFase2.DataPropertyName = "DepartamentoFase2"
        DataGridViewCellStyle54.BackColor = System.Drawing.Color.LightCyan
        Me.uxColumnDepartamentoFase2.DefaultCellStyle = DataGridViewCellStyle54
        Me.uxColumnDepartamentoFase2.HeaderText = "Departamento 2ª fase"
        Me.uxColumnDepartamentoFase2.Name = "uxColumnDepartamentoFase2"
        Me.uxColumnDepartamentoFase2.ReadOnly = True
        '
        'uxColumnPersonalFase2
        '
        Me.uxColumnPersonalFase2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnPersonalFase2.DataPropertyName = "PersonalFase2"
        DataGridViewCellStyle55.BackColor = System.Drawing.Color.LightCyan
        Me.uxColumnPersonalFase2.DefaultCellStyle = DataGridViewCellStyle55
        Me.uxColumnPersonalFase2.HeaderText = "Personal 2ª fase"
        Me.uxColumnPersonalFase2.Name = "uxColumnPersonalFase2"
        Me.uxColumnPersonalFase2.ReadOnly = True
        '
        'uxColumnInspeccionINEM
        '
        Me.uxColumnInspeccionINEM.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnInspeccionINEM.DataPropertyName = "InspeccionINEM"
        DataGridViewCellStyle56.BackColor = System.Drawing.Color.PowderBlue
        Me.uxColumnInspeccionINEM.DefaultCellStyle = DataGridViewCellStyle56
        Me.uxColumnInspeccionINEM.HeaderText = "Verif. inspec. INEM"
        Me.uxColumnInspeccionINEM.Name = "uxColumnInspeccionINEM"
        Me.uxColumnInspeccionINEM.ReadOnly = True
        Me.uxColumnInspeccionINEM.Width = 80
        '
        'uxColumnInspeccionTelrivel
        '
        Me.uxColumnInspeccionTelrivel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnInspeccionTelrivel.DataPropertyName = "InspeccionTelrivel"
        DataGridViewCellStyle57.BackColor = System.Drawing.Color.PowderBlue
        Me.uxColumnInspeccionTelrivel.DefaultCellStyle = DataGridViewCellStyle57
        Me.uxColumnInspeccionTelrivel.HeaderText = "Verif. inspec. Telrivel"
        Me.uxColumnInspeccionTelrivel.Name = "uxColumnInspeccionTelrivel"
        Me.uxColumnInspeccionTelrivel.ReadOnly = True
        Me.uxColumnInspeccionTelrivel.Width = 80
        '
        'uxColumnBonificacion
        '
        Me.uxColumnBonificacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnBonificacion.DataPropertyName = "bonificadoenfecha"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.uxColumnBonificacion.DefaultCellStyle = DataGridViewCellStyle16
        Me.uxColumnBonificacion.HeaderText = "F. bonificación"
        Me.uxColumnBonificacion.Name = "uxColumnBonificacion"
        Me.uxColumnBonificacion.ReadOnly = True
        Me.uxColumnBonificacion.Width = 70
        '
        'uxColumnIdArmarioDocumentacion
        '
        Me.uxColumnIdArmarioDocumentacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdArmarioDocumentacion.DataPropertyName = "IdArmarioDocumentacion"
        Me.uxColumnIdArmarioDocumentacion.HeaderText = "IdArmarioDocumentacion"
        Me.uxColumnIdArmarioDocumentacion.Name = "uxColumnIdArmarioDocumentacion"
        Me.uxColumnIdArmarioDocumentacion.ReadOnly = True
        Me.uxColumnIdArmarioDocumentacion.Visible = False
        '
        'uxColumnArmario
        '
        Me.uxColumnArmario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnArmario.DataPropertyName = "Armario"
        DataGridViewCellStyle60.BackColor = System.Drawing.Color.AntiqueWhite
        Me.uxColumnArmario.DefaultCellStyle = DataGridViewCellStyle60
        Me.uxColumnArmario.HeaderText = "Armario"
        Me.uxColumnArmario.Name = "uxColumnArmario"
        Me.uxColumnArmario.ReadOnly = True
        Me.uxColumnArmario.Width = 60
        '
        'uxColumnBalda
        '
        Me.uxColumnBalda.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnBalda.DataPropertyName = "Balda"
        DataGridViewCellStyle61.BackColor = System.Drawing.Color.AntiqueWhite
        Me.uxColumnBalda.DefaultCellStyle = DataGridViewCellStyle61
        Me.uxColumnBalda.HeaderText = "Balda"
        Me.uxColumnBalda.Name = "uxColumnBalda"
        Me.uxColumnBalda.ReadOnly = True
        Me.uxColumnBalda.Width = 60
        '
        'uxColumnPosicion
        '
        Me.uxColumnPosicion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnPosicion.DataPropertyName = "Posicion"
        DataGridViewCellStyle62.BackColor = System.Drawing.Color.AntiqueWhite
        Me.uxColumnPosicion.DefaultCellStyle = DataGridViewCellStyle62
        Me.uxColumnPosicion.HeaderText = "Posición"
        Me.uxColumnPosicion.Name = "uxColumnPosicion"
        Me.uxColumnPosicion.ReadOnly = True
        Me.uxColumnPosicion.Width = 60
        '
        'uxColumnCaja
        '
        Me.uxColumnCaja.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCaja.DataPropertyName = "Caja"
        DataGridViewCellStyle66.BackColor = System.Drawing.Color.PeachPuff
        Me.uxColumnCaja.DefaultCellStyle = DataGridViewCellStyle66
        Me.uxColumnCaja.HeaderText = "Caja"
        Me.uxColumnCaja.Name = "uxColumnCaja"
        Me.uxColumnCaja.ReadOnly = True
        Me.uxColumnCaja.Width = 60
        '
        'uxColumnArmarioCaja
        '
        Me.uxColumnArmarioCaja.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnArmarioCaja.DataPropertyName = "ArmarioCaja"
        DataGridViewCellStyle67.BackColor = System.Drawing.Color.PeachPuff
        Me.uxColumnArmarioCaja.DefaultCellStyle = DataGridViewCellStyle67
        Me.uxColumnArmarioCaja.HeaderText = "Armario - caja"
        Me.uxColumnArmarioCaja.Name = "uxColumnArmarioCaja"
        Me.uxColumnArmarioCaja.ReadOnly = True
        Me.uxColumnArmarioCaja.Width = 70
        '
        'uxColumnDescripcionUbicacion
        '
        Me.uxColumnDescripcionUbicacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDescripcionUbicacion.DataPropertyName = "DescripcionUbicacion"
        DataGridViewCellStyle68.BackColor = System.Drawing.Color.NavajoWhite
        Me.uxColumnDescripcionUbicacion.DefaultCellStyle = DataGridViewCellStyle68
        Me.uxColumnDescripcionUbicacion.HeaderText = "Descripción ubicación"
        Me.uxColumnDescripcionUbicacion.Name = "uxColumnDescripcionUbicacion"
        Me.uxColumnDescripcionUbicacion.ReadOnly = True
        '
        'uxColumnNombreSolicitante
        '
        Me.uxColumnNombreSolicitante.DataPropertyName = "NombreSolicitante"
        Me.uxColumnNombreSolicitante.HeaderText = "NombreSolicitante"
        Me.uxColumnNombreSolicitante.Name = "uxColumnNombreSolicitante"
        Me.uxColumnNombreSolicitante.ReadOnly = True
        Me.uxColumnNombreSolicitante.Visible = False
        '
        'uxColumnAñoPlanAccionCurso
        '
        Me.uxColumnAñoPlanAccionCurso.DataPropertyName = "AñoPlanAccionCurso"
        Me.uxColumnAñoPlanAccionCurso.HeaderText = "AñoPlanAccionCurso"
        Me.uxColumnAñoPlanAccionCurso.Name = "uxColumnAñoPlanAccionCurso"
        Me.uxColumnAñoPlanAccionCurso.ReadOnly = True
        Me.uxColumnAñoPlanAccionCurso.Visible = False
        '
        'uxColumnLugarImparticion
        '
        Me.uxColumnLugarImparticion.DataPropertyName = "LugarImparticion"
        Me.uxColumnLugarImparticion.HeaderText = "LugarImparticion"
        Me.uxColumnLugarImparticion.Name = "uxColumnLugarImparticion"
        Me.uxColumnLugarImparticion.ReadOnly = True
        Me.uxColumnLugarImparticion.Visible = False
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.AllowMerge = False
        Me.uxMenuGrid.Grid = Me.uxgrdCursos
        Me.uxMenuGrid.IntegrarMenuAcciones = True
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(61, 4)
        '
        'uxtabArbol
        '
        Me.uxtabArbol.Controls.Add(Me.uxArbolConsulta_Partes)
        Me.uxtabArbol.Controls.Add(Me.Splitter2)
        Me.uxtabArbol.Controls.Add(Me.uxpnlArchivos)
        Me.uxtabArbol.Controls.Add(Me.Splitter1)
        Me.uxtabArbol.Controls.Add(Me.uxArbolConsulta)
        Me.uxtabArbol.Location = New System.Drawing.Point(4, 22)
        Me.uxtabArbol.Name = "uxtabArbol"
        Me.uxtabArbol.Padding = New System.Windows.Forms.Padding(3)
        Me.uxtabArbol.Size = New System.Drawing.Size(1126, 470)
        Me.uxtabArbol.TabIndex = 1
        Me.uxtabArbol.Text = "Arbol"
        Me.uxtabArbol.UseVisualStyleBackColor = True
        '
        'uxArbolConsulta_Partes
        '
        Me.uxArbolConsulta_Partes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxArbolConsulta_Partes.Location = New System.Drawing.Point(294, 3)
        Me.uxArbolConsulta_Partes.MaximoNivel = 0
        Me.uxArbolConsulta_Partes.Name = "uxArbolConsulta_Partes"
        Me.uxArbolConsulta_Partes.Raiz = Nothing
        Me.uxArbolConsulta_Partes.Size = New System.Drawing.Size(281, 464)
        Me.uxArbolConsulta_Partes.TabIndex = 4
        Me.uxArbolConsulta_Partes.TablaConsulta = Nothing
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter2.Location = New System.Drawing.Point(575, 3)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(3, 464)
        Me.Splitter2.TabIndex = 3
        Me.Splitter2.TabStop = False
        '
        'uxpnlArchivos
        '
        Me.uxpnlArchivos.Controls.Add(Me.uxtblLayout)
        Me.uxpnlArchivos.Dock = System.Windows.Forms.DockStyle.Right
        Me.uxpnlArchivos.Location = New System.Drawing.Point(578, 3)
        Me.uxpnlArchivos.Name = "uxpnlArchivos"
        Me.uxpnlArchivos.Size = New System.Drawing.Size(545, 464)
        Me.uxpnlArchivos.TabIndex = 2
        '
        'uxtblLayout
        '
        Me.uxtblLayout.ColumnCount = 1
        Me.uxtblLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.uxtblLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxtblLayout.Location = New System.Drawing.Point(0, 0)
        Me.uxtblLayout.Name = "uxtblLayout"
        Me.uxtblLayout.RowCount = 1
        Me.uxtblLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uxtblLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uxtblLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.uxtblLayout.Size = New System.Drawing.Size(545, 464)
        Me.uxtblLayout.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(291, 3)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 464)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'uxArbolConsulta
        '
        Me.uxArbolConsulta.Dock = System.Windows.Forms.DockStyle.Left
        Me.uxArbolConsulta.Location = New System.Drawing.Point(3, 3)
        Me.uxArbolConsulta.MaximoNivel = 0
        Me.uxArbolConsulta.Name = "uxArbolConsulta"
        Me.uxArbolConsulta.Raiz = Nothing
        Me.uxArbolConsulta.Size = New System.Drawing.Size(288, 464)
        Me.uxArbolConsulta.TabIndex = 0
        Me.uxArbolConsulta.TablaConsulta = Nothing
        '
        'uxGroupBoxFiltros
        '
        Me.uxGroupBoxFiltros.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxGroupBoxFiltros.BackColor = System.Drawing.SystemColors.Control
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxfltIdTipoEstadoCertificacionCurso)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxfltIdTipoEstadoFinalPlan)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxfltIdTipoCustodiaPlan)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxfltCodigoBarras)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkPendienteRecibir)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkFechaSolicitante)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbCentroCaptador)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkPendienteRevisar)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkPendienteDevolucion)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkDocumentacionPendiente)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkFechaJustificado)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxFiltroPlanesAcciones)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbDocumentacionPendiente)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxpckFechaHasta)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxlblFechas)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxpckFechaDesde)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbFecha)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkFechas)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxtxtAlbaran)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkAlbaran)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkCentroCaptador)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxpckBonificadoFechaHasta)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxlblBonificadoFecha)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxpckBonificadoFechaDesde)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkFechaBonificado)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxcmbCursoBonificado)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxchkCursoBonificado)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxButtonBuscar)
        Me.uxGroupBoxFiltros.Controls.Add(Me.uxFiltroCursos)
        Me.uxGroupBoxFiltros.Location = New System.Drawing.Point(3, 3)
        Me.uxGroupBoxFiltros.Name = "uxGroupBoxFiltros"
        Me.uxGroupBoxFiltros.Size = New System.Drawing.Size(1134, 269)
        Me.uxGroupBoxFiltros.TabIndex = 0
        Me.uxGroupBoxFiltros.TabStop = False
        '
        'uxfltIdTipoEstadoCertificacionCurso
        '
        Me.uxfltIdTipoEstadoCertificacionCurso.AutoCargarDatos = True
        Me.uxfltIdTipoEstadoCertificacionCurso.BackColor = System.Drawing.Color.Transparent
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.AutoSize = True
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.Name = "uxchkFiltro"
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.Size = New System.Drawing.Size(131, 17)
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.TabIndex = 0
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.Text = "Certificación del curso"
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltIdTipoEstadoCertificacionCurso.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltIdTipoEstadoCertificacionCurso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxfltIdTipoEstadoCertificacionCurso.Estilo = Recursos.FiltroCombo.EstiloControl.Horizontal
        Me.uxfltIdTipoEstadoCertificacionCurso.Location = New System.Drawing.Point(7, 238)
        Me.uxfltIdTipoEstadoCertificacionCurso.MargenPanelControles = 25
        Me.uxfltIdTipoEstadoCertificacionCurso.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltIdTipoEstadoCertificacionCurso.MiembroMostrar = "Nombre"
        Me.uxfltIdTipoEstadoCertificacionCurso.MiembroValor = "IdTipo"
        Me.uxfltIdTipoEstadoCertificacionCurso.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltIdTipoEstadoCertificacionCurso.Name = "uxfltIdTipoEstadoCertificacionCurso"
        Me.uxfltIdTipoEstadoCertificacionCurso.NombreParametro = "@IdTipoEstadoCertificacionCurso"
        Me.uxfltIdTipoEstadoCertificacionCurso.ParametrosSelect.Add(New System.Data.SqlClient.SqlParameter("@IdTipoDefinicion", System.Data.SqlDbType.Int, 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, "30"))
        Me.uxfltIdTipoEstadoCertificacionCurso.ProcSelect = "up_fx_Tipos_Select"
        Me.uxfltIdTipoEstadoCertificacionCurso.Size = New System.Drawing.Size(243, 24)
        Me.uxfltIdTipoEstadoCertificacionCurso.TabIndex = 28
        '
        'uxfltIdTipoEstadoFinalPlan
        '
        Me.uxfltIdTipoEstadoFinalPlan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxfltIdTipoEstadoFinalPlan.AutoCargarDatos = True
        Me.uxfltIdTipoEstadoFinalPlan.BackColor = System.Drawing.Color.Transparent
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.AutoSize = True
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.Name = "uxchkFiltro"
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.Size = New System.Drawing.Size(122, 17)
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.TabIndex = 0
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.Text = "Estado final del plan"
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltIdTipoEstadoFinalPlan.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltIdTipoEstadoFinalPlan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxfltIdTipoEstadoFinalPlan.Estilo = Recursos.FiltroCombo.EstiloControl.Horizontal
        Me.uxfltIdTipoEstadoFinalPlan.Location = New System.Drawing.Point(841, 238)
        Me.uxfltIdTipoEstadoFinalPlan.MargenPanelControles = 50
        Me.uxfltIdTipoEstadoFinalPlan.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltIdTipoEstadoFinalPlan.MiembroMostrar = "Nombre"
        Me.uxfltIdTipoEstadoFinalPlan.MiembroValor = "IdTipo"
        Me.uxfltIdTipoEstadoFinalPlan.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltIdTipoEstadoFinalPlan.Name = "uxfltIdTipoEstadoFinalPlan"
        Me.uxfltIdTipoEstadoFinalPlan.NombreParametro = "@IdTipoEstadoFinalPlan"
        Me.uxfltIdTipoEstadoFinalPlan.ParametrosSelect.Add(New System.Data.SqlClient.SqlParameter("@IdTipoDefinicion", System.Data.SqlDbType.Int, 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, "29"))
        Me.uxfltIdTipoEstadoFinalPlan.ProcSelect = "up_fx_Tipos_Select"
        Me.uxfltIdTipoEstadoFinalPlan.Size = New System.Drawing.Size(283, 24)
        Me.uxfltIdTipoEstadoFinalPlan.TabIndex = 26
        '
        'uxfltIdTipoCustodiaPlan
        '
        Me.uxfltIdTipoCustodiaPlan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxfltIdTipoCustodiaPlan.AutoCargarDatos = True
        Me.uxfltIdTipoCustodiaPlan.BackColor = System.Drawing.Color.Transparent
        Me.uxfltIdTipoCustodiaPlan.CheckBox.AutoSize = True
        Me.uxfltIdTipoCustodiaPlan.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltIdTipoCustodiaPlan.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltIdTipoCustodiaPlan.CheckBox.Name = "uxchkFiltro"
        Me.uxfltIdTipoCustodiaPlan.CheckBox.Size = New System.Drawing.Size(108, 17)
        Me.uxfltIdTipoCustodiaPlan.CheckBox.TabIndex = 0
        Me.uxfltIdTipoCustodiaPlan.CheckBox.Text = "Custodia del plan"
        Me.uxfltIdTipoCustodiaPlan.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltIdTipoCustodiaPlan.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltIdTipoCustodiaPlan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxfltIdTipoCustodiaPlan.Estilo = Recursos.FiltroCombo.EstiloControl.Horizontal
        Me.uxfltIdTipoCustodiaPlan.Location = New System.Drawing.Point(508, 238)
        Me.uxfltIdTipoCustodiaPlan.MargenPanelControles = 15
        Me.uxfltIdTipoCustodiaPlan.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltIdTipoCustodiaPlan.MiembroMostrar = "Nombre"
        Me.uxfltIdTipoCustodiaPlan.MiembroValor = "IdTipo"
        Me.uxfltIdTipoCustodiaPlan.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltIdTipoCustodiaPlan.Name = "uxfltIdTipoCustodiaPlan"
        Me.uxfltIdTipoCustodiaPlan.NombreParametro = "@IdTipoCustodiaPlan"
        Me.uxfltIdTipoCustodiaPlan.ParametrosSelect.Add(New System.Data.SqlClient.SqlParameter("@IdTipoDefinicion", System.Data.SqlDbType.Int, 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, "28"))
        Me.uxfltIdTipoCustodiaPlan.ProcSelect = "up_fx_Tipos_Select"
        Me.uxfltIdTipoCustodiaPlan.Size = New System.Drawing.Size(327, 24)
        Me.uxfltIdTipoCustodiaPlan.TabIndex = 17
        '
        'uxfltCodigoBarras
        '
        Me.uxfltCodigoBarras.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxfltCodigoBarras.BackColor = System.Drawing.Color.Transparent
        Me.uxfltCodigoBarras.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfltCodigoBarras.CheckBox.AutoSize = True
        Me.uxfltCodigoBarras.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltCodigoBarras.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltCodigoBarras.CheckBox.Name = "uxchkFiltro"
        Me.uxfltCodigoBarras.CheckBox.Size = New System.Drawing.Size(47, 17)
        Me.uxfltCodigoBarras.CheckBox.TabIndex = 0
        Me.uxfltCodigoBarras.CheckBox.Text = "C.B."
        Me.uxfltCodigoBarras.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltCodigoBarras.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltCodigoBarras.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltCodigoBarras.Location = New System.Drawing.Point(1002, 104)
        Me.uxfltCodigoBarras.MargenPanelControles = -60
        Me.uxfltCodigoBarras.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltCodigoBarras.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltCodigoBarras.Name = "uxfltCodigoBarras"
        Me.uxfltCodigoBarras.NombreParametro = "@CodigoBarras"
        Me.uxfltCodigoBarras.Size = New System.Drawing.Size(122, 50)
        Me.uxfltCodigoBarras.TabIndex = 20
        Me.uxfltCodigoBarras.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfltCodigoBarras.TipoComparacion = Recursos.Comun.ControlUX.CadenaArgs.Empieza
        Me.uxfltCodigoBarras.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxchkPendienteRecibir
        '
        Me.uxchkPendienteRecibir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkPendienteRecibir.AutoSize = True
        Me.uxchkPendienteRecibir.Location = New System.Drawing.Point(841, 135)
        Me.uxchkPendienteRecibir.Name = "uxchkPendienteRecibir"
        Me.uxchkPendienteRecibir.Size = New System.Drawing.Size(121, 17)
        Me.uxchkPendienteRecibir.TabIndex = 21
        Me.uxchkPendienteRecibir.Text = "Pendiente de recibir"
        Me.uxchkPendienteRecibir.UseVisualStyleBackColor = True
        '
        'uxchkFechaSolicitante
        '
        Me.uxchkFechaSolicitante.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkFechaSolicitante.AutoSize = True
        Me.uxchkFechaSolicitante.Location = New System.Drawing.Point(1002, 191)
        Me.uxchkFechaSolicitante.Name = "uxchkFechaSolicitante"
        Me.uxchkFechaSolicitante.Size = New System.Drawing.Size(125, 17)
        Me.uxchkFechaSolicitante.TabIndex = 25
        Me.uxchkFechaSolicitante.Text = "F. envío a solicitante"
        Me.uxchkFechaSolicitante.UseVisualStyleBackColor = True
        '
        'uxcmbCentroCaptador
        '
        Me.uxcmbCentroCaptador.FormattingEnabled = True
        Me.uxcmbCentroCaptador.Location = New System.Drawing.Point(634, 106)
        Me.uxcmbCentroCaptador.Name = "uxcmbCentroCaptador"
        Me.uxcmbCentroCaptador.Size = New System.Drawing.Size(201, 21)
        Me.uxcmbCentroCaptador.TabIndex = 3
        Me.uxcmbCentroCaptador.Visible = False
        '
        'uxchkPendienteRevisar
        '
        Me.uxchkPendienteRevisar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkPendienteRevisar.AutoSize = True
        Me.uxchkPendienteRevisar.Location = New System.Drawing.Point(841, 163)
        Me.uxchkPendienteRevisar.Name = "uxchkPendienteRevisar"
        Me.uxchkPendienteRevisar.Size = New System.Drawing.Size(125, 17)
        Me.uxchkPendienteRevisar.TabIndex = 22
        Me.uxchkPendienteRevisar.Text = "Pendiente de revisar"
        Me.uxchkPendienteRevisar.UseVisualStyleBackColor = True
        '
        'uxchkPendienteDevolucion
        '
        Me.uxchkPendienteDevolucion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkPendienteDevolucion.AutoSize = True
        Me.uxchkPendienteDevolucion.Location = New System.Drawing.Point(841, 191)
        Me.uxchkPendienteDevolucion.Name = "uxchkPendienteDevolucion"
        Me.uxchkPendienteDevolucion.Size = New System.Drawing.Size(143, 17)
        Me.uxchkPendienteDevolucion.TabIndex = 23
        Me.uxchkPendienteDevolucion.Text = "Pendiente de devolución"
        Me.uxchkPendienteDevolucion.UseVisualStyleBackColor = True
        '
        'uxchkDocumentacionPendiente
        '
        Me.uxchkDocumentacionPendiente.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkDocumentacionPendiente.AutoSize = True
        Me.uxchkDocumentacionPendiente.Location = New System.Drawing.Point(508, 189)
        Me.uxchkDocumentacionPendiente.Name = "uxchkDocumentacionPendiente"
        Me.uxchkDocumentacionPendiente.Size = New System.Drawing.Size(99, 17)
        Me.uxchkDocumentacionPendiente.TabIndex = 10
        Me.uxchkDocumentacionPendiente.Text = "Doc. pendiente"
        Me.uxchkDocumentacionPendiente.UseVisualStyleBackColor = True
        '
        'uxchkFechaJustificado
        '
        Me.uxchkFechaJustificado.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkFechaJustificado.AutoSize = True
        Me.uxchkFechaJustificado.Location = New System.Drawing.Point(1002, 163)
        Me.uxchkFechaJustificado.Name = "uxchkFechaJustificado"
        Me.uxchkFechaJustificado.Size = New System.Drawing.Size(88, 17)
        Me.uxchkFechaJustificado.TabIndex = 24
        Me.uxchkFechaJustificado.Text = "F. justificado"
        Me.uxchkFechaJustificado.UseVisualStyleBackColor = True
        '
        'uxFiltroPlanesAcciones
        '
        Me.uxFiltroPlanesAcciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxFiltroPlanesAcciones.BackColor = System.Drawing.Color.Transparent
        Me.uxFiltroPlanesAcciones.DelimitadorCadenasIds = Global.Microsoft.VisualBasic.ChrW(44)
        Me.uxFiltroPlanesAcciones.Location = New System.Drawing.Point(2, 10)
        Me.uxFiltroPlanesAcciones.MostrarFiltrosAvanzados = True
        Me.uxFiltroPlanesAcciones.Name = "uxFiltroPlanesAcciones"
        Me.uxFiltroPlanesAcciones.ProcedimientoAcciones = "up_fx_AccionesFormativas_Select"
        Me.uxFiltroPlanesAcciones.ProcedimientoAnos = "up_fx_Anos_Select"
        Me.uxFiltroPlanesAcciones.ProcedimientoModalidades = "up_fx_Modalidades_Select"
        Me.uxFiltroPlanesAcciones.ProcedimientoPlanes = "up_fx_PlanesFormativos_Select"
        Me.uxFiltroPlanesAcciones.ProcedimientoTiposPlan = "up_fx_TiposPlanes_Select"
        Me.uxFiltroPlanesAcciones.QuitarDelimitadorFinalCadenasIds = True
        Me.uxFiltroPlanesAcciones.Size = New System.Drawing.Size(1059, 92)
        Me.uxFiltroPlanesAcciones.TabIndex = 0
        '
        'uxcmbDocumentacionPendiente
        '
        Me.uxcmbDocumentacionPendiente.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbDocumentacionPendiente.ColorFoco = System.Drawing.SystemColors.Window
        CustomTableRow13.Nombre = "No"
        CustomTableRow13.Valor = 0
        CustomTableRow14.Nombre = "Sí"
        CustomTableRow14.Valor = 1
        Me.uxcmbDocumentacionPendiente.CustomTable.Add(CustomTableRow13)
        Me.uxcmbDocumentacionPendiente.CustomTable.Add(CustomTableRow14)
        Me.uxcmbDocumentacionPendiente.DisplayMember = "Nombre"
        Me.uxcmbDocumentacionPendiente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbDocumentacionPendiente.FormattingEnabled = True
        Me.uxcmbDocumentacionPendiente.Location = New System.Drawing.Point(634, 187)
        Me.uxcmbDocumentacionPendiente.MiembroMostrar = Nothing
        Me.uxcmbDocumentacionPendiente.MiembroValor = Nothing
        Me.uxcmbDocumentacionPendiente.Name = "uxcmbDocumentacionPendiente"
        Me.uxcmbDocumentacionPendiente.ProcSelect = Nothing
        Me.uxcmbDocumentacionPendiente.Size = New System.Drawing.Size(37, 21)
        Me.uxcmbDocumentacionPendiente.TabIndex = 11
        Me.uxcmbDocumentacionPendiente.UsarCustomTable = True
        Me.uxcmbDocumentacionPendiente.ValueMember = "Valor"
        Me.uxcmbDocumentacionPendiente.Visible = False
        '
        'uxpckFechaHasta
        '
        Me.uxpckFechaHasta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaHasta.Location = New System.Drawing.Point(934, 214)
        Me.uxpckFechaHasta.Name = "uxpckFechaHasta"
        Me.uxpckFechaHasta.Size = New System.Drawing.Size(80, 21)
        Me.uxpckFechaHasta.TabIndex = 16
        Me.uxpckFechaHasta.Visible = False
        '
        'uxlblFechas
        '
        Me.uxlblFechas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblFechas.AutoSize = True
        Me.uxlblFechas.Location = New System.Drawing.Point(921, 218)
        Me.uxlblFechas.Name = "uxlblFechas"
        Me.uxlblFechas.Size = New System.Drawing.Size(13, 13)
        Me.uxlblFechas.TabIndex = 15
        Me.uxlblFechas.Text = "a"
        Me.uxlblFechas.Visible = False
        '
        'uxpckFechaDesde
        '
        Me.uxpckFechaDesde.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaDesde.Location = New System.Drawing.Point(841, 214)
        Me.uxpckFechaDesde.Name = "uxpckFechaDesde"
        Me.uxpckFechaDesde.Size = New System.Drawing.Size(80, 21)
        Me.uxpckFechaDesde.TabIndex = 14
        Me.uxpckFechaDesde.Visible = False
        '
        'uxcmbFecha
        '
        Me.uxcmbFecha.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbFecha.FormattingEnabled = True
        Me.uxcmbFecha.Items.AddRange(New Object() {"Recepción documentación", "Documentación incompleta", "Recep. documentación incompleta", "Envío documentación solicitante", "Fecha justificado"})
        Me.uxcmbFecha.Location = New System.Drawing.Point(634, 214)
        Me.uxcmbFecha.Name = "uxcmbFecha"
        Me.uxcmbFecha.Size = New System.Drawing.Size(201, 21)
        Me.uxcmbFecha.TabIndex = 13
        Me.uxcmbFecha.Visible = False
        '
        'uxchkFechas
        '
        Me.uxchkFechas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkFechas.AutoSize = True
        Me.uxchkFechas.Location = New System.Drawing.Point(508, 217)
        Me.uxchkFechas.Name = "uxchkFechas"
        Me.uxchkFechas.Size = New System.Drawing.Size(55, 17)
        Me.uxchkFechas.TabIndex = 12
        Me.uxchkFechas.Text = "Fecha"
        Me.uxchkFechas.UseVisualStyleBackColor = True
        '
        'uxtxtAlbaran
        '
        Me.uxtxtAlbaran.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtAlbaran.Location = New System.Drawing.Point(924, 106)
        Me.uxtxtAlbaran.MaxLength = 200
        Me.uxtxtAlbaran.Name = "uxtxtAlbaran"
        Me.uxtxtAlbaran.Size = New System.Drawing.Size(48, 21)
        Me.uxtxtAlbaran.TabIndex = 19
        Me.uxtxtAlbaran.Visible = False
        '
        'uxchkAlbaran
        '
        Me.uxchkAlbaran.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkAlbaran.AutoSize = True
        Me.uxchkAlbaran.Location = New System.Drawing.Point(841, 108)
        Me.uxchkAlbaran.Name = "uxchkAlbaran"
        Me.uxchkAlbaran.Size = New System.Drawing.Size(77, 17)
        Me.uxchkAlbaran.TabIndex = 18
        Me.uxchkAlbaran.Text = "Nº albarán"
        Me.uxchkAlbaran.UseVisualStyleBackColor = True
        '
        'uxchkCentroCaptador
        '
        Me.uxchkCentroCaptador.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkCentroCaptador.AutoSize = True
        Me.uxchkCentroCaptador.Location = New System.Drawing.Point(508, 108)
        Me.uxchkCentroCaptador.Name = "uxchkCentroCaptador"
        Me.uxchkCentroCaptador.Size = New System.Drawing.Size(105, 17)
        Me.uxchkCentroCaptador.TabIndex = 2
        Me.uxchkCentroCaptador.Text = "Centro captador"
        Me.uxchkCentroCaptador.UseVisualStyleBackColor = True
        '
        'uxpckBonificadoFechaHasta
        '
        Me.uxpckBonificadoFechaHasta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckBonificadoFechaHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckBonificadoFechaHasta.Location = New System.Drawing.Point(755, 160)
        Me.uxpckBonificadoFechaHasta.Name = "uxpckBonificadoFechaHasta"
        Me.uxpckBonificadoFechaHasta.Size = New System.Drawing.Size(80, 21)
        Me.uxpckBonificadoFechaHasta.TabIndex = 9
        Me.uxpckBonificadoFechaHasta.Visible = False
        '
        'uxlblBonificadoFecha
        '
        Me.uxlblBonificadoFecha.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblBonificadoFecha.AutoSize = True
        Me.uxlblBonificadoFecha.Location = New System.Drawing.Point(736, 164)
        Me.uxlblBonificadoFecha.Name = "uxlblBonificadoFecha"
        Me.uxlblBonificadoFecha.Size = New System.Drawing.Size(13, 13)
        Me.uxlblBonificadoFecha.TabIndex = 8
        Me.uxlblBonificadoFecha.Text = "a"
        Me.uxlblBonificadoFecha.Visible = False
        '
        'uxpckBonificadoFechaDesde
        '
        Me.uxpckBonificadoFechaDesde.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckBonificadoFechaDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckBonificadoFechaDesde.Location = New System.Drawing.Point(634, 160)
        Me.uxpckBonificadoFechaDesde.Name = "uxpckBonificadoFechaDesde"
        Me.uxpckBonificadoFechaDesde.ShowCheckBox = True
        Me.uxpckBonificadoFechaDesde.Size = New System.Drawing.Size(96, 21)
        Me.uxpckBonificadoFechaDesde.TabIndex = 7
        Me.uxpckBonificadoFechaDesde.Visible = False
        '
        'uxchkFechaBonificado
        '
        Me.uxchkFechaBonificado.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkFechaBonificado.AutoSize = True
        Me.uxchkFechaBonificado.Location = New System.Drawing.Point(508, 163)
        Me.uxchkFechaBonificado.Name = "uxchkFechaBonificado"
        Me.uxchkFechaBonificado.Size = New System.Drawing.Size(120, 17)
        Me.uxchkFechaBonificado.TabIndex = 6
        Me.uxchkFechaBonificado.Text = "Bonificado en fecha"
        Me.uxchkFechaBonificado.UseVisualStyleBackColor = True
        '
        'uxcmbCursoBonificado
        '
        Me.uxcmbCursoBonificado.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbCursoBonificado.ColorFoco = System.Drawing.SystemColors.Window
        CustomTableRow15.Nombre = "No"
        CustomTableRow15.Valor = 0
        CustomTableRow16.Nombre = "Sí"
        CustomTableRow16.Valor = 1
        Me.uxcmbCursoBonificado.CustomTable.Add(CustomTableRow15)
        Me.uxcmbCursoBonificado.CustomTable.Add(CustomTableRow16)
        Me.uxcmbCursoBonificado.DisplayMember = "Nombre"
        Me.uxcmbCursoBonificado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbCursoBonificado.FormattingEnabled = True
        Me.uxcmbCursoBonificado.Location = New System.Drawing.Point(634, 133)
        Me.uxcmbCursoBonificado.MiembroMostrar = Nothing
        Me.uxcmbCursoBonificado.MiembroValor = Nothing
        Me.uxcmbCursoBonificado.Name = "uxcmbCursoBonificado"
        Me.uxcmbCursoBonificado.ProcSelect = Nothing
        Me.uxcmbCursoBonificado.Size = New System.Drawing.Size(37, 21)
        Me.uxcmbCursoBonificado.TabIndex = 5
        Me.uxcmbCursoBonificado.UsarCustomTable = True
        Me.uxcmbCursoBonificado.ValueMember = "Valor"
        Me.uxcmbCursoBonificado.Visible = False
        '
        'uxchkCursoBonificado
        '
        Me.uxchkCursoBonificado.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkCursoBonificado.AutoSize = True
        Me.uxchkCursoBonificado.Location = New System.Drawing.Point(508, 135)
        Me.uxchkCursoBonificado.Name = "uxchkCursoBonificado"
        Me.uxchkCursoBonificado.Size = New System.Drawing.Size(106, 17)
        Me.uxchkCursoBonificado.TabIndex = 4
        Me.uxchkCursoBonificado.Text = "Curso bonificado"
        Me.uxchkCursoBonificado.UseVisualStyleBackColor = True
        '
        'uxButtonBuscar
        '
        Me.uxButtonBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxButtonBuscar.Location = New System.Drawing.Point(1067, 33)
        Me.uxButtonBuscar.Name = "uxButtonBuscar"
        Me.uxButtonBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.uxButtonBuscar.Size = New System.Drawing.Size(60, 55)
        Me.uxButtonBuscar.TabIndex = 27
        Me.uxButtonBuscar.Tag = "Buscar"
        Me.uxButtonBuscar.Text = "Buscar"
        Me.uxButtonBuscar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxButtonBuscar.UseVisualStyleBackColor = True
        '
        'uxFiltroCursos
        '
        Me.uxFiltroCursos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxFiltroCursos.BackColor = System.Drawing.Color.Transparent
        Me.uxFiltroCursos.DelimitadorCadenasIds = Global.Microsoft.VisualBasic.ChrW(44)
        Me.uxFiltroCursos.Location = New System.Drawing.Point(2, 103)
        Me.uxFiltroCursos.MinimumSize = New System.Drawing.Size(465, 130)
        Me.uxFiltroCursos.Name = "uxFiltroCursos"
        Me.uxFiltroCursos.ProcedimientoCentros = "up_fx_Academias_Select_Corto"
        Me.uxFiltroCursos.ProcedimientoEstados = "up_fx_EstadosCursos_Select"
        Me.uxFiltroCursos.ProcedimientoLugares = "up_fx_Lugares_Select_Corto"
        Me.uxFiltroCursos.QuitarDelimitadorFinalCadenasIds = True
        Me.uxFiltroCursos.Size = New System.Drawing.Size(500, 135)
        Me.uxFiltroCursos.TabIndex = 1
        '
        'uxToolStripPlanificacionDidactica
        '
        Me.uxToolStripPlanificacionDidactica.BackgroundImage = CType(resources.GetObject("uxToolStripPlanificacionDidactica.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripPlanificacionDidactica.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripPlanificacionDidactica.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripPlanificacionDidactica.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripPlanificacionDidactica.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonPlanificacionCompleta, Me.uxToolStripButtonPlanificacionConvocatoria})
        Me.uxToolStripPlanificacionDidactica.Location = New System.Drawing.Point(525, 0)
        Me.uxToolStripPlanificacionDidactica.Name = "uxToolStripPlanificacionDidactica"
        Me.uxToolStripPlanificacionDidactica.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripPlanificacionDidactica.Size = New System.Drawing.Size(80, 25)
        Me.uxToolStripPlanificacionDidactica.TabIndex = 6
        Me.uxToolStripPlanificacionDidactica.Text = "Planificación didáctica"
        '
        'uxToolStripButtonPlanificacionConvocatoria
        '
        Me.uxToolStripButtonPlanificacionConvocatoria.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonPlanificacionConvocatoria.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonPlanificacionConvocatoria.Name = "uxToolStripButtonPlanificacionConvocatoria"
        Me.uxToolStripButtonPlanificacionConvocatoria.Size = New System.Drawing.Size(23, 22)
        Me.uxToolStripButtonPlanificacionConvocatoria.Text = "CalendarioAzul16"
        Me.uxToolStripButtonPlanificacionConvocatoria.ToolTipText = "Convocatoria"
        '
        'uxToolStripButtonPlanificacionCompleta
        '
        Me.uxToolStripButtonPlanificacionCompleta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonPlanificacionCompleta.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonPlanificacionCompleta.Name = "uxToolStripButtonPlanificacionCompleta"
        Me.uxToolStripButtonPlanificacionCompleta.Size = New System.Drawing.Size(23, 22)
        Me.uxToolStripButtonPlanificacionCompleta.Text = "Calendario16"
        Me.uxToolStripButtonPlanificacionCompleta.ToolTipText = "Planificación"
        '
        'uxToolStripGeneral
        '
        Me.uxToolStripGeneral.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxToolStripGeneral.BackgroundImage = CType(resources.GetObject("uxToolStripGeneral.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripGeneral.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripGeneral.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripGeneral.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonEnviosDocumentacion, Me.uxToolStripButtonVerDocumentacion, Me.uxToolStripButtonContraseñaMarcadoDocumentacion, Me.uxToolStripButtonUbicacionDocumentacion, Me.uxToolStripButtonFasesDocumentacionModificar, Me.uxToolStripButtonSalidaDocumentacionSolicitante, Me.uxToolStripSeparator, Me.uxToolStripButtonSalir})
        Me.uxToolStripGeneral.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripGeneral.Location = New System.Drawing.Point(4, 0)
        Me.uxToolStripGeneral.Name = "uxToolStripGeneral"
        Me.uxToolStripGeneral.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripGeneral.Size = New System.Drawing.Size(173, 27)
        Me.uxToolStripGeneral.TabIndex = 0
        Me.uxToolStripGeneral.Text = "General"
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
        Me.uxToolStripButtonEnviosDocumentacion.ToolTipText = "Envíos documentación"
        '
        'uxToolStripButtonVerDocumentacion
        '
        Me.uxToolStripButtonVerDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonVerDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonVerDocumentacion.Name = "uxToolStripButtonVerDocumentacion"
        Me.uxToolStripButtonVerDocumentacion.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonVerDocumentacion.Text = "CarpetaAzulLupa16"
        Me.uxToolStripButtonVerDocumentacion.ToolTipText = "Ver documentación"
        '
        'uxToolStripButtonContraseñaMarcadoDocumentacion
        '
        Me.uxToolStripButtonContraseñaMarcadoDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonContraseñaMarcadoDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonContraseñaMarcadoDocumentacion.Name = "uxToolStripButtonContraseñaMarcadoDocumentacion"
        Me.uxToolStripButtonContraseñaMarcadoDocumentacion.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonContraseñaMarcadoDocumentacion.Text = "CandadoCerradoAmarillo16"
        Me.uxToolStripButtonContraseñaMarcadoDocumentacion.ToolTipText = "Introducir contraseña para el marcado de la documentación"
        '
        'uxToolStripButtonUbicacionDocumentacion
        '
        Me.uxToolStripButtonUbicacionDocumentacion.AutoSize = False
        Me.uxToolStripButtonUbicacionDocumentacion.AutoToolTip = False
        Me.uxToolStripButtonUbicacionDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonUbicacionDocumentacion.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxToolStripButtonUbicacionDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonUbicacionDocumentacion.Name = "uxToolStripButtonUbicacionDocumentacion"
        Me.uxToolStripButtonUbicacionDocumentacion.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonUbicacionDocumentacion.Text = "Lugar16"
        Me.uxToolStripButtonUbicacionDocumentacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonUbicacionDocumentacion.ToolTipText = "Ubicación de la documentación"
        '
        'uxToolStripButtonFasesDocumentacionModificar
        '
        Me.uxToolStripButtonFasesDocumentacionModificar.AutoSize = False
        Me.uxToolStripButtonFasesDocumentacionModificar.AutoToolTip = False
        Me.uxToolStripButtonFasesDocumentacionModificar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonFasesDocumentacionModificar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonFasesDocumentacionModificar.Name = "uxToolStripButtonFasesDocumentacionModificar"
        Me.uxToolStripButtonFasesDocumentacionModificar.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonFasesDocumentacionModificar.Text = "PortapapelesModificar16"
        Me.uxToolStripButtonFasesDocumentacionModificar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonFasesDocumentacionModificar.ToolTipText = "Modificar fases documentación"
        '
        'uxToolStripButtonSalidaDocumentacionSolicitante
        '
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.Name = "uxToolStripButtonSalidaDocumentacionSolicitante"
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.Text = "Calendario16"
        Me.uxToolStripButtonSalidaDocumentacionSolicitante.ToolTipText = "Salida documentación solicitante"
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
        'uxToolStripOtros
        '
        Me.uxToolStripOtros.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxToolStripOtros.BackgroundImage = CType(resources.GetObject("uxToolStripOtros.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripOtros.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripOtros.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripOtros.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripOtros.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonEstadoCertificacion, Me.uxToolStripButtonObtenerDocumentacion, Me.uxToolStripButtonReiniciar, Me.uxToolStripButtonCombinarPdf})
        Me.uxToolStripOtros.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripOtros.Location = New System.Drawing.Point(605, 0)
        Me.uxToolStripOtros.Name = "uxToolStripOtros"
        Me.uxToolStripOtros.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripOtros.Size = New System.Drawing.Size(99, 27)
        Me.uxToolStripOtros.TabIndex = 3
        Me.uxToolStripOtros.Text = "Otros"
        '
        'uxToolStripButtonEstadoCertificacion
        '
        Me.uxToolStripButtonEstadoCertificacion.AutoSize = False
        Me.uxToolStripButtonEstadoCertificacion.AutoToolTip = False
        Me.uxToolStripButtonEstadoCertificacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEstadoCertificacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEstadoCertificacion.Name = "uxToolStripButtonEstadoCertificacion"
        Me.uxToolStripButtonEstadoCertificacion.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEstadoCertificacion.Tag = ""
        Me.uxToolStripButtonEstadoCertificacion.Text = "MarcarPortapapeles16"
        Me.uxToolStripButtonEstadoCertificacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonEstadoCertificacion.ToolTipText = "Certificación del curso"
        '
        'uxToolStripButtonObtenerDocumentacion
        '
        Me.uxToolStripButtonObtenerDocumentacion.AutoSize = False
        Me.uxToolStripButtonObtenerDocumentacion.AutoToolTip = False
        Me.uxToolStripButtonObtenerDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonObtenerDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonObtenerDocumentacion.Name = "uxToolStripButtonObtenerDocumentacion"
        Me.uxToolStripButtonObtenerDocumentacion.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonObtenerDocumentacion.Tag = ""
        Me.uxToolStripButtonObtenerDocumentacion.Text = "Pedido16"
        Me.uxToolStripButtonObtenerDocumentacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonObtenerDocumentacion.ToolTipText = "Obtener documentación"
        '
        'uxToolStripButtonReiniciar
        '
        Me.uxToolStripButtonReiniciar.AutoSize = False
        Me.uxToolStripButtonReiniciar.AutoToolTip = False
        Me.uxToolStripButtonReiniciar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonReiniciar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonReiniciar.Name = "uxToolStripButtonReiniciar"
        Me.uxToolStripButtonReiniciar.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonReiniciar.Tag = ""
        Me.uxToolStripButtonReiniciar.Text = "Stop16"
        Me.uxToolStripButtonReiniciar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonReiniciar.ToolTipText = "Reiniciar"
        '
        'uxToolStripButtonCombinarPdf
        '
        Me.uxToolStripButtonCombinarPdf.AutoSize = False
        Me.uxToolStripButtonCombinarPdf.AutoToolTip = False
        Me.uxToolStripButtonCombinarPdf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonCombinarPdf.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonCombinarPdf.Name = "uxToolStripButtonCombinarPdf"
        Me.uxToolStripButtonCombinarPdf.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonCombinarPdf.Tag = ""
        Me.uxToolStripButtonCombinarPdf.Text = "PDF16"
        Me.uxToolStripButtonCombinarPdf.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonCombinarPdf.ToolTipText = "Combinar pdf"
        '
        'uxToolStripDatos
        '
        Me.uxToolStripDatos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxToolStripDatos.BackgroundImage = CType(resources.GetObject("uxToolStripDatos.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripDatos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripDatos.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripDatos.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripDatos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonFiltrar, Me.uxToolStripButtonBuscar})
        Me.uxToolStripDatos.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripDatos.Location = New System.Drawing.Point(766, 0)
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
        'uxToolStripInformes
        '
        Me.uxToolStripInformes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxToolStripInformes.BackgroundImage = CType(resources.GetObject("uxToolStripInformes.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripInformes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripInformes.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripInformes.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripInformes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonFasesDocumentacion, Me.uxToolStripButtonControlFases, Me.uxToolStripButtonInformeFase1, Me.uxToolStripButtonExcelDocumentacionPendiente, Me.uxToolStripButtonDocumentacionPendiente, Me.uxToolStripButtonExportarAExcelDocumentacionCurso, Me.uxToolStripButtonExportarAExcelDocumentacionDocente})
        Me.uxToolStripInformes.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripInformes.Location = New System.Drawing.Point(852, 0)
        Me.uxToolStripInformes.Name = "uxToolStripInformes"
        Me.uxToolStripInformes.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripInformes.Size = New System.Drawing.Size(169, 27)
        Me.uxToolStripInformes.TabIndex = 2
        Me.uxToolStripInformes.Text = "Informes"
        '
        'uxToolStripButtonFasesDocumentacion
        '
        Me.uxToolStripButtonFasesDocumentacion.AutoSize = False
        Me.uxToolStripButtonFasesDocumentacion.AutoToolTip = False
        Me.uxToolStripButtonFasesDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonFasesDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonFasesDocumentacion.Name = "uxToolStripButtonFasesDocumentacion"
        Me.uxToolStripButtonFasesDocumentacion.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonFasesDocumentacion.Text = "MarcarPortapapeles16"
        Me.uxToolStripButtonFasesDocumentacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonFasesDocumentacion.ToolTipText = "Supervisión fases documentación"
        '
        'uxToolStripButtonControlFases
        '
        Me.uxToolStripButtonControlFases.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonControlFases.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonControlFases.Name = "uxToolStripButtonControlFases"
        Me.uxToolStripButtonControlFases.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonControlFases.Text = "PortapapelesReloj16"
        Me.uxToolStripButtonControlFases.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonControlFases.ToolTipText = "Control fases"
        '
        'uxToolStripButtonInformeFase1
        '
        Me.uxToolStripButtonInformeFase1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonInformeFase1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonInformeFase1.Name = "uxToolStripButtonInformeFase1"
        Me.uxToolStripButtonInformeFase1.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonInformeFase1.Text = "Presupuesto16"
        Me.uxToolStripButtonInformeFase1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonInformeFase1.ToolTipText = "Informe fase I"
        '
        'uxToolStripButtonExcelDocumentacionPendiente
        '
        Me.uxToolStripButtonExcelDocumentacionPendiente.AutoSize = False
        Me.uxToolStripButtonExcelDocumentacionPendiente.AutoToolTip = False
        Me.uxToolStripButtonExcelDocumentacionPendiente.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonExcelDocumentacionPendiente.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonExcelDocumentacionPendiente.Name = "uxToolStripButtonExcelDocumentacionPendiente"
        Me.uxToolStripButtonExcelDocumentacionPendiente.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonExcelDocumentacionPendiente.Text = "Excel16"
        Me.uxToolStripButtonExcelDocumentacionPendiente.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonExcelDocumentacionPendiente.ToolTipText = "Documentación pendiente"
        '
        'uxToolStripButtonDocumentacionPendiente
        '
        Me.uxToolStripButtonDocumentacionPendiente.AutoSize = False
        Me.uxToolStripButtonDocumentacionPendiente.AutoToolTip = False
        Me.uxToolStripButtonDocumentacionPendiente.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDocumentacionPendiente.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDocumentacionPendiente.Name = "uxToolStripButtonDocumentacionPendiente"
        Me.uxToolStripButtonDocumentacionPendiente.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonDocumentacionPendiente.Text = "Word16"
        Me.uxToolStripButtonDocumentacionPendiente.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonDocumentacionPendiente.ToolTipText = "Documentación pendiente"
        '
        'uxToolStripButtonExportarAExcelDocumentacionCurso
        '
        Me.uxToolStripButtonExportarAExcelDocumentacionCurso.AutoSize = False
        Me.uxToolStripButtonExportarAExcelDocumentacionCurso.AutoToolTip = False
        Me.uxToolStripButtonExportarAExcelDocumentacionCurso.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonExportarAExcelDocumentacionCurso.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonExportarAExcelDocumentacionCurso.Name = "uxToolStripButtonExportarAExcelDocumentacionCurso"
        Me.uxToolStripButtonExportarAExcelDocumentacionCurso.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonExportarAExcelDocumentacionCurso.Text = "Excel16"
        Me.uxToolStripButtonExportarAExcelDocumentacionCurso.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonExportarAExcelDocumentacionCurso.ToolTipText = "Exportar a Excel la documentación del curso"
        '
        'uxToolStripButtonExportarAExcelDocumentacionDocente
        '
        Me.uxToolStripButtonExportarAExcelDocumentacionDocente.AutoSize = False
        Me.uxToolStripButtonExportarAExcelDocumentacionDocente.AutoToolTip = False
        Me.uxToolStripButtonExportarAExcelDocumentacionDocente.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonExportarAExcelDocumentacionDocente.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonExportarAExcelDocumentacionDocente.Name = "uxToolStripButtonExportarAExcelDocumentacionDocente"
        Me.uxToolStripButtonExportarAExcelDocumentacionDocente.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonExportarAExcelDocumentacionDocente.Text = "Excel16"
        Me.uxToolStripButtonExportarAExcelDocumentacionDocente.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonExportarAExcelDocumentacionDocente.ToolTipText = "Exportar a Excel la documentación del docente"
        '
        'DocumentacionPresencialControlForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1144, 830)
        Me.Controls.Add(Me.uxToolStripContainer)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridPrincipal = Me.uxgrdCursos
        Me.GroupBoxFiltros = Me.uxGroupBoxFiltros
        Me.InformacionNotificaciones.CampoDescripcionRegistro = Nothing
        Me.InformacionNotificaciones.CampoIdIdentidad = Nothing
        Me.InformacionNotificaciones.CampoIdRegistro = Nothing
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "DocumentacionPresencialControlForm"
        Me.NombreId = "@IdCurso"
        Me.NombreIdRegistro = "IdCurso"
        Me.ProcDelete = ""
        Me.ProcInsert = ""
        Me.ProcSelect = "up_fx_DocumentacionConsulta_Select"
        Me.ProcUpdate = ""
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "CarpetaAzulReloj16"
        Me.Text = "Control de la documentación"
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
        Me.uxTabPanel.ResumeLayout(False)
        Me.uxtabGrid.ResumeLayout(False)
        CType(Me.uxgrdCursos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxtabArbol.ResumeLayout(False)
        Me.uxpnlArchivos.ResumeLayout(False)
        Me.uxGroupBoxFiltros.ResumeLayout(False)
        Me.uxGroupBoxFiltros.PerformLayout()
        Me.uxToolStripPlanificacionDidactica.ResumeLayout(False)
        Me.uxToolStripPlanificacionDidactica.PerformLayout()
        Me.uxToolStripGeneral.ResumeLayout(False)
        Me.uxToolStripGeneral.PerformLayout()
        Me.uxToolStripOtros.ResumeLayout(False)
        Me.uxToolStripOtros.PerformLayout()
        Me.uxToolStripDatos.ResumeLayout(False)
        Me.uxToolStripDatos.PerformLayout()
        Me.uxToolStripInformes.ResumeLayout(False)
        Me.uxToolStripInformes.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
