Partial Class DocumentacionAlumnosForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer
        Me.uxStatusStrip = New System.Windows.Forms.StatusStrip
        Me.uxToolStripStatusLabelFiltro = New System.Windows.Forms.ToolStripStatusLabel
        Me.uxToolStripStatusLabelRegistros = New System.Windows.Forms.ToolStripStatusLabel
        Me.uxToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar
        Me.uxTabPanel = New System.Windows.Forms.TabControl
        Me.uxTabGrid = New System.Windows.Forms.TabPage
        Me.uxlblInformacionEnvios = New System.Windows.Forms.Label
        Me.uxProgressBar = New System.Windows.Forms.ProgressBar
        Me.uxgrdAlumnos = New System.Windows.Forms.DataGridView
        Me.uxColumnIdAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdEmpresaConvocatoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdComercialMec = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdAno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdPlan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdAccion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnAluFinalizado = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoFinalTelrivel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnBloqueadoAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnBloqueadoAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnAutonomoAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEntregaDiplomaAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreAno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreTipoPlan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCodPlan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCodAcc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreModalidad = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDenominacionAccion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCodCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCodigoAutonomico = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnServicioCambioTexto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaInicio = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaFin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdTipoEstadoCertificacionCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoCertificacionCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCustodiaPlan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreCompletoAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNifAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnTelefonoFijoAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnTelefonoMovilAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEmailAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDireccionAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCPAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnPoblacionAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnProvinciaAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCIFEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDireccionEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNumeroEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnPoblacionEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCPEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnProvinciaEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnBloqueadoAlumnoTexto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnBloqueadoAlumnoCursoTexto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoFormativoTeoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoFinalTeoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoMultiCanal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoFinal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoPlataforma = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnExcesoTexto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnAlumnoDesconectado = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnMailEnviadoTexto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEnvioDocumentacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreCentroCaptador = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnTelefonoCentroCaptador = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnPagadoCentroCaptador = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaDescargaDiplomaAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaEnvioDiplomaAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnTipoEnvioDiploma = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaRecepcionMinima = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaVerificacionMinima = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaRecepcion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaVerificacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnResultadoVerificacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnMedioConocimientoTipo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnMedioConocimientoSubTipo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdTipoCursoRegalo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnTipoCursoRegaloTexto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDosPorUnoTexto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnArmario = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnBalda = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnPosicion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCaja = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnArmarioCaja = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDescripcionUbicacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNumLlamadas = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnMailEnviados = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnSmsEnviados = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnMailErroneos = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnSmsErroneos = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnObservacionesDocumentacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDocumentacionPendiente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDocumentacionPendienteTexto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreSolicitante = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnAñoPlanAccionCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnLugarImparticion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.uxgrdEmpresas = New System.Windows.Forms.DataGridView
        Me.uxColumnEmpIdConvocatoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEmpIdEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEmpNombreConvocatoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnnEmpDocIdentificacionEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEmpTelefonoConvocatoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEmpDomicilioConvocatoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumEmpCPConvocatoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEmpPoblacionConvocatoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEmpNombreProvinciaConvocatoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEmpDocumentacionPendienteTexto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEmpDocumentacionPendiente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxlstDatosMostrar = New Recursos.ListBoxI
        Me.uxgbxAlumno = New System.Windows.Forms.GroupBox
        Me.uxlblCursoNoCertificado = New System.Windows.Forms.Label
        Me.uxlblAlumnoCertificado = New System.Windows.Forms.Label
        Me.uxlblCursoCertificado = New System.Windows.Forms.Label
        Me.uxlblEntregaDiploma = New System.Windows.Forms.Label
        Me.uxlblAutonomo = New System.Windows.Forms.Label
        Me.uxTabArbol = New System.Windows.Forms.TabPage
        Me.uxArbolConsulta = New General.ArbolConsultas
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.uxpnlArchivos = New System.Windows.Forms.TableLayoutPanel
        Me.uxGroupBoxFiltros = New System.Windows.Forms.GroupBox
        Me.uxlstIEstadoFinalTeoria = New Recursos.ListBoxI
        Me.uxchkEstadoFinalTeoria = New System.Windows.Forms.CheckBox
        Me.uxfltEncuentraEmpleo = New Recursos.FiltroCombo
        Me.uxfltDesempleadoLargaDuracion = New Recursos.FiltroCombo
        Me.uxfltEmailAlumno = New Recursos.FiltroText
        Me.uxfltTipoEnvioDioploma = New Recursos.FiltroCombo
        Me.uxfltCIFEmpresa = New Recursos.FiltroText
        Me.uxfltIdTipoEstadoCertificacionCurso = New Recursos.FiltroCombo
        Me.uxfltIdTipoEstadoFinalPlan = New Recursos.FiltroCombo
        Me.uxfltIdTipoCustodiaPlan = New Recursos.FiltroCombo
        Me.uxfltMedioConicimiento = New Recursos.FiltroCombo
        Me.uxfltServicioCambio = New Recursos.FiltroCombo
        Me.uxfltCodigoBarras = New Recursos.FiltroText
        Me.uxpckFechaDescargaDiplomaDesde = New System.Windows.Forms.DateTimePicker
        Me.uxchkFechaDescargaDiploma = New System.Windows.Forms.CheckBox
        Me.uxcmbEstadoRevision = New Recursos.ComboBoxI
        Me.uxcmbDiplomaDescargado = New Recursos.ComboBoxI
        Me.uxpckFechaDescargaDiplomaHasta = New System.Windows.Forms.DateTimePicker
        Me.uxchkDiplomaDescargado = New System.Windows.Forms.CheckBox
        Me.uxchkEstadoRevision = New System.Windows.Forms.CheckBox
        Me.uxcmbAlumnoRevisado = New Recursos.ComboBoxI
        Me.uxchkAlumnoRevisado = New System.Windows.Forms.CheckBox
        Me.uxcmbIOrdenEnvDiploma = New Recursos.ComboBoxI
        Me.uxcmbDocumentacionPendiente = New Recursos.ComboBoxI
        Me.uxcmbCentroCaptador = New System.Windows.Forms.ComboBox
        Me.uxchkAlumnosRequerirDocumentacion = New System.Windows.Forms.CheckBox
        Me.uxchkCentroCaptador = New System.Windows.Forms.CheckBox
        Me.uxlstDocumentacion = New System.Windows.Forms.ListBox
        Me.uxchkDocumentacion = New System.Windows.Forms.CheckBox
        Me.uxcmbDocumentacion = New Recursos.ComboBoxI
        Me.uxchkOrdenEnvioDiploma = New System.Windows.Forms.CheckBox
        Me.uxpckOrdenEnvioDiplomaFechaHasta = New System.Windows.Forms.DateTimePicker
        Me.uxlblOrdenEnvioDiplomaFecha = New System.Windows.Forms.Label
        Me.uxpckOrdenEnvioDiplomaFechaDesde = New System.Windows.Forms.DateTimePicker
        Me.uxcmbProvLugar = New System.Windows.Forms.ComboBox
        Me.uxchkProvLugar = New System.Windows.Forms.CheckBox
        Me.uxtxtLocalidad = New System.Windows.Forms.TextBox
        Me.uxchkLocalidad = New System.Windows.Forms.CheckBox
        Me.uxchkDocumentacionPendiente = New System.Windows.Forms.CheckBox
        Me.uxlstIEstadoFinalTelrivel = New Recursos.ListBoxI
        Me.uxlstIEstadoFinal = New Recursos.ListBoxI
        Me.uxcmbIAluCaptado = New Recursos.ComboBoxI
        Me.uxchkAluCaptado = New System.Windows.Forms.CheckBox
        Me.uxcmbILlamadaRecDocumentacion = New Recursos.ComboBoxI
        Me.uxchkLlamadaReclDocumentacion = New System.Windows.Forms.CheckBox
        Me.uxcmbIMailEnviado = New Recursos.ComboBoxI
        Me.uxchkMailEnviado = New System.Windows.Forms.CheckBox
        Me.uxcmbISmsEnviado = New Recursos.ComboBoxI
        Me.uxchkSMSEnviado = New System.Windows.Forms.CheckBox
        Me.uxcmbRetrasoOrdenEnvDip = New Recursos.ComboBoxI
        Me.uxchkRetrasoOrdeEnvDip = New System.Windows.Forms.CheckBox
        Me.uxpckFechaExpDipHasta = New System.Windows.Forms.DateTimePicker
        Me.uxpckFechaExpDipDesde = New System.Windows.Forms.DateTimePicker
        Me.uxchkFechaExpDiploma = New System.Windows.Forms.CheckBox
        Me.uxchkEstadofinalTelrivel = New System.Windows.Forms.CheckBox
        Me.uxchkEstadoFinal = New System.Windows.Forms.CheckBox
        Me.uxtxtNif = New System.Windows.Forms.TextBox
        Me.uxchkNif = New System.Windows.Forms.CheckBox
        Me.uxtxtNombre = New System.Windows.Forms.TextBox
        Me.uxchkNombre = New System.Windows.Forms.CheckBox
        Me.uxbtnBuscar = New System.Windows.Forms.Button
        Me.uxFiltroCursos = New BrataFen.FiltroCursos
        Me.uxFiltroPA = New BrataFen.FiltroPlanesAcciones
        Me.uxlblFechaDescargaDiploma = New System.Windows.Forms.Label
        Me.uxlblFechaExpDip = New System.Windows.Forms.Label
        Me.uxToolStripAlumnosSeleccionados = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripMailSms = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonEnviarMail = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEnviarSms = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonControlEnvio = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEnviosAlumno = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonAvisoEncuesta = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripLlamadas = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonNuevaLlamada = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonTipoLlamadas = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonControlLlamadas = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripAlumnos = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonModificarAlumno = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonModificarAlumnoCurso = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEstadoFinalAlumno = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonBloqueoAlumno = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonBloqueoAlumnoCurso = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonVerCambiosEstado = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonCombinarPdf = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripDatos = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonFiltrar = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonBuscar = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripInformes = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonExcelDocumentacionPendiente = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionPendiente = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripGeneral = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonEnviosDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonVerDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionAlumno = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonHistoricoDocumentacionAlumnoCurso = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionEmpresa = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonSalir = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripArchivosDocumentacion = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonNuevoArchivoDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonVerArchivosDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripContainer.BottomToolStripPanel.SuspendLayout()
        Me.uxToolStripContainer.ContentPanel.SuspendLayout()
        Me.uxToolStripContainer.TopToolStripPanel.SuspendLayout()
        Me.uxToolStripContainer.SuspendLayout()
        Me.uxStatusStrip.SuspendLayout()
        Me.uxTabPanel.SuspendLayout()
        Me.uxTabGrid.SuspendLayout()
        CType(Me.uxgrdAlumnos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxgrdEmpresas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbxAlumno.SuspendLayout()
        Me.uxTabArbol.SuspendLayout()
        Me.uxGroupBoxFiltros.SuspendLayout()
        Me.uxToolStripAlumnosSeleccionados.SuspendLayout()
        Me.uxToolStripMailSms.SuspendLayout()
        Me.uxToolStripLlamadas.SuspendLayout()
        Me.uxToolStripAlumnos.SuspendLayout()
        Me.uxToolStripDatos.SuspendLayout()
        Me.uxToolStripInformes.SuspendLayout()
        Me.uxToolStripGeneral.SuspendLayout()
        Me.uxToolStripArchivosDocumentacion.SuspendLayout()
        Me.SuspendLayout()
        '
        'myInformacionArchivos
        '
        Me.myInformacionArchivos.IdCampoEspecificoTipoPropietarioArchivosTipos = 6
        Me.myInformacionArchivos.IdTipoPropietario = 15
        Me.myInformacionArchivos.ModuloArchivosActivo = True
        Me.myInformacionArchivos.NombreMostrarModuloArchivos = "NombreCompletoAlumno"
        Me.myInformacionArchivos.NombreValorModuloArchivos = "IdAlumnoCurso"
        Me.myInformacionArchivos.UsarPanel = True
        '
        'myInformacionInformes
        '
        Me.myInformacionInformes.CampoEmail = "EmailAlumno"
        Me.myInformacionInformes.CampoIdentificador = "IdAlumnoCurso"
        Me.myInformacionInformes.IdOrigenImpresion = 112
        Me.myInformacionInformes.ModuloInformesActivo = True
        Me.myInformacionInformes.UsarVersion2 = True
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
        Me.uxToolStripContainer.LeftToolStripPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.uxToolStripContainer.LeftToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripContainer.LeftToolStripPanelVisible = False
        Me.uxToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.uxToolStripContainer.Name = "uxToolStripContainer"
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
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripArchivosDocumentacion)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripAlumnosSeleccionados)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripMailSms)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripLlamadas)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripAlumnos)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripDatos)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripInformes)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripGeneral)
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
        'uxTabPanel
        '
        Me.uxTabPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxTabPanel.Controls.Add(Me.uxTabGrid)
        Me.uxTabPanel.Controls.Add(Me.uxTabArbol)
        Me.uxTabPanel.Location = New System.Drawing.Point(4, 294)
        Me.uxTabPanel.Name = "uxTabPanel"
        Me.uxTabPanel.SelectedIndex = 0
        Me.uxTabPanel.Size = New System.Drawing.Size(1134, 480)
        Me.uxTabPanel.TabIndex = 1
        '
        'uxTabGrid
        '
        Me.uxTabGrid.Controls.Add(Me.uxlblInformacionEnvios)
        Me.uxTabGrid.Controls.Add(Me.uxProgressBar)
        Me.uxTabGrid.Controls.Add(Me.uxgrdAlumnos)
        Me.uxTabGrid.Controls.Add(Me.Label1)
        Me.uxTabGrid.Controls.Add(Me.uxgrdEmpresas)
        Me.uxTabGrid.Controls.Add(Me.uxlstDatosMostrar)
        Me.uxTabGrid.Controls.Add(Me.uxgbxAlumno)
        Me.uxTabGrid.Location = New System.Drawing.Point(4, 22)
        Me.uxTabGrid.Name = "uxTabGrid"
        Me.uxTabGrid.Padding = New System.Windows.Forms.Padding(3)
        Me.uxTabGrid.Size = New System.Drawing.Size(1126, 454)
        Me.uxTabGrid.TabIndex = 0
        Me.uxTabGrid.Text = "Consulta"
        Me.uxTabGrid.UseVisualStyleBackColor = True
        '
        'uxlblInformacionEnvios
        '
        Me.uxlblInformacionEnvios.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblInformacionEnvios.BackColor = System.Drawing.SystemColors.Control
        Me.uxlblInformacionEnvios.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxlblInformacionEnvios.Location = New System.Drawing.Point(322, 147)
        Me.uxlblInformacionEnvios.Name = "uxlblInformacionEnvios"
        Me.uxlblInformacionEnvios.Size = New System.Drawing.Size(483, 16)
        Me.uxlblInformacionEnvios.TabIndex = 1
        Me.uxlblInformacionEnvios.Text = "Información envíos"
        Me.uxlblInformacionEnvios.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.uxlblInformacionEnvios.Visible = False
        '
        'uxProgressBar
        '
        Me.uxProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxProgressBar.Location = New System.Drawing.Point(322, 166)
        Me.uxProgressBar.Name = "uxProgressBar"
        Me.uxProgressBar.Size = New System.Drawing.Size(483, 16)
        Me.uxProgressBar.TabIndex = 2
        Me.uxProgressBar.Value = 1
        Me.uxProgressBar.Visible = False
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
        Me.uxgrdAlumnos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdAlumnoCurso, Me.uxColumnIdAlumno, Me.uxColumnIdCurso, Me.uxColumnIdEmpresa, Me.uxColumnIdEmpresaConvocatoria, Me.uxColumnIdComercialMec, Me.uxColumnIdAno, Me.uxColumnIdPlan, Me.uxColumnIdAccion, Me.uxColumnAluFinalizado, Me.uxColumnEstadoFinalTelrivel, Me.uxColumnEstadoCurso, Me.uxColumnBloqueadoAlumno, Me.uxColumnBloqueadoAlumnoCurso, Me.uxColumnAutonomoAlumnoCurso, Me.uxColumnEntregaDiplomaAlumnoCurso, Me.uxColumnNombreAno, Me.uxColumnNombreTipoPlan, Me.uxColumnCodPlan, Me.uxColumnCodAcc, Me.uxColumnNombreModalidad, Me.uxColumnDenominacionAccion, Me.uxColumnCodCurso, Me.uxColumnCodigoAutonomico, Me.uxColumnServicioCambioTexto, Me.uxColumnFechaInicio, Me.uxColumnFechaFin, Me.uxColumnIdTipoEstadoCertificacionCurso, Me.uxColumnEstadoCertificacionCurso, Me.uxColumnCustodiaPlan, Me.uxColumnNombreCompletoAlumno, Me.uxColumnNifAlumno, Me.uxColumnTelefonoFijoAlumno, Me.uxColumnTelefonoMovilAlumno, Me.uxColumnEmailAlumno, Me.uxColumnDireccionAlumno, Me.uxColumnCPAlumno, Me.uxColumnPoblacionAlumno, Me.uxColumnProvinciaAlumno, Me.uxColumnCIFEmpresa, Me.uxColumnNombreEmpresa, Me.uxColumnDireccionEmpresa, Me.uxColumnNumeroEmpresa, Me.uxColumnPoblacionEmpresa, Me.uxColumnCPEmpresa, Me.uxColumnProvinciaEmpresa, Me.uxColumnBloqueadoAlumnoTexto, Me.uxColumnBloqueadoAlumnoCursoTexto, Me.uxColumnEstadoFormativoTeoria, Me.uxColumnEstadoFinalTeoria, Me.uxColumnEstadoMultiCanal, Me.uxColumnEstadoFinal, Me.uxColumnEstadoPlataforma, Me.uxColumnExcesoTexto, Me.uxColumnAlumnoDesconectado, Me.uxColumnMailEnviadoTexto, Me.uxColumnEnvioDocumentacion, Me.uxColumnNombreCentroCaptador, Me.uxColumnTelefonoCentroCaptador, Me.uxColumnPagadoCentroCaptador, Me.uxColumnFechaDescargaDiplomaAlumnoCurso, Me.uxColumnFechaEnvioDiplomaAlumnoCurso, Me.uxColumnTipoEnvioDiploma, Me.uxColumnFechaRecepcionMinima, Me.uxColumnFechaVerificacionMinima, Me.uxColumnFechaRecepcion, Me.uxColumnFechaVerificacion, Me.uxColumnResultadoVerificacion, Me.uxColumnMedioConocimientoTipo, Me.uxColumnMedioConocimientoSubTipo, Me.uxColumnIdTipoCursoRegalo, Me.uxColumnTipoCursoRegaloTexto, Me.uxColumnDosPorUnoTexto, Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS, Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS, Me.uxColumnArmario, Me.uxColumnBalda, Me.uxColumnPosicion, Me.uxColumnCaja, Me.uxColumnArmarioCaja, Me.uxColumnDescripcionUbicacion, Me.uxColumnNumLlamadas, Me.uxColumnMailEnviados, Me.uxColumnSmsEnviados, Me.uxColumnMailErroneos, Me.uxColumnSmsErroneos, Me.uxColumnObservacionesDocumentacion, Me.uxColumnDocumentacionPendiente, Me.uxColumnDocumentacionPendienteTexto, Me.uxColumnNombreSolicitante, Me.uxColumnAñoPlanAccionCurso, Me.uxColumnLugarImparticion})
        Me.uxgrdAlumnos.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.uxgrdAlumnos.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdAlumnos.Location = New System.Drawing.Point(-2, 6)
        Me.uxgrdAlumnos.Name = "uxgrdAlumnos"
        Me.uxgrdAlumnos.Size = New System.Drawing.Size(1126, 323)
        Me.uxgrdAlumnos.TabIndex = 0
        '
        'uxColumnIdAlumnoCurso
        '
        Me.uxColumnIdAlumnoCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnIdAlumnoCurso.DataPropertyName = "IdAlumnoCurso"
        Me.uxColumnIdAlumnoCurso.HeaderText = "IdAlumnoCurso"
        Me.uxColumnIdAlumnoCurso.Name = "uxColumnIdAlumnoCurso"
        Me.uxColumnIdAlumnoCurso.ReadOnly = True
        Me.uxColumnIdAlumnoCurso.Visible = False
        '
        'uxColumnIdAlumno
        '
        Me.uxColumnIdAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnIdAlumno.DataPropertyName = "IdAlumno"
        Me.uxColumnIdAlumno.HeaderText = "IdAlumno"
        Me.uxColumnIdAlumno.Name = "uxColumnIdAlumno"
        Me.uxColumnIdAlumno.ReadOnly = True
        Me.uxColumnIdAlumno.Visible = False
        '
        'uxColumnIdCurso
        '
        Me.uxColumnIdCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnIdCurso.DataPropertyName = "IdCurso"
        Me.uxColumnIdCurso.HeaderText = "IdCurso"
        Me.uxColumnIdCurso.Name = "uxColumnIdCurso"
        Me.uxColumnIdCurso.ReadOnly = True
        Me.uxColumnIdCurso.Visible = False
        '
        'uxColumnIdEmpresa
        '
        Me.uxColumnIdEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnIdEmpresa.DataPropertyName = "IdEmpresa"
        Me.uxColumnIdEmpresa.HeaderText = "IdEmpresa"
        Me.uxColumnIdEmpresa.Name = "uxColumnIdEmpresa"
        Me.uxColumnIdEmpresa.ReadOnly = True
        Me.uxColumnIdEmpresa.Visible = False
        '
        'uxColumnIdEmpresaConvocatoria
        '
        Me.uxColumnIdEmpresaConvocatoria.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnIdEmpresaConvocatoria.DataPropertyName = "IdEmpresaConvocatoria"
        Me.uxColumnIdEmpresaConvocatoria.HeaderText = "IdEmpresaConvocatoria"
        Me.uxColumnIdEmpresaConvocatoria.Name = "uxColumnIdEmpresaConvocatoria"
        Me.uxColumnIdEmpresaConvocatoria.ReadOnly = True
        Me.uxColumnIdEmpresaConvocatoria.Visible = False
        '
        'uxColumnIdComercialMec
        '
        Me.uxColumnIdComercialMec.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnIdComercialMec.DataPropertyName = "IdComercialMec"
        Me.uxColumnIdComercialMec.HeaderText = "IdComercialMec"
        Me.uxColumnIdComercialMec.Name = "uxColumnIdComercialMec"
        Me.uxColumnIdComercialMec.ReadOnly = True
        Me.uxColumnIdComercialMec.Visible = False
        '
        'uxColumnIdAno
        '
        Me.uxColumnIdAno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnIdAno.DataPropertyName = "IdAño"
        Me.uxColumnIdAno.HeaderText = "IdAno"
        Me.uxColumnIdAno.Name = "uxColumnIdAno"
        Me.uxColumnIdAno.ReadOnly = True
        Me.uxColumnIdAno.Visible = False
        '
        'uxColumnIdPlan
        '
        Me.uxColumnIdPlan.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnIdPlan.DataPropertyName = "IdPlan"
        Me.uxColumnIdPlan.HeaderText = "IdPlan"
        Me.uxColumnIdPlan.Name = "uxColumnIdPlan"
        Me.uxColumnIdPlan.ReadOnly = True
        Me.uxColumnIdPlan.Visible = False
        '
        'uxColumnIdAccion
        '
        Me.uxColumnIdAccion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnIdAccion.DataPropertyName = "IdAccion"
        Me.uxColumnIdAccion.HeaderText = "IdAccion"
        Me.uxColumnIdAccion.Name = "uxColumnIdAccion"
        Me.uxColumnIdAccion.ReadOnly = True
        Me.uxColumnIdAccion.Visible = False
        '
        'uxColumnAluFinalizado
        '
        Me.uxColumnAluFinalizado.DataPropertyName = "AluFinalizado"
        Me.uxColumnAluFinalizado.HeaderText = "AluFinalizado"
        Me.uxColumnAluFinalizado.Name = "uxColumnAluFinalizado"
        Me.uxColumnAluFinalizado.ReadOnly = True
        Me.uxColumnAluFinalizado.Visible = False
        '
        'uxColumnEstadoFinalTelrivel
        '
        Me.uxColumnEstadoFinalTelrivel.DataPropertyName = "EstadoFinalTelrivel"
        Me.uxColumnEstadoFinalTelrivel.HeaderText = "EstadoFinalTelrivel"
        Me.uxColumnEstadoFinalTelrivel.Name = "uxColumnEstadoFinalTelrivel"
        Me.uxColumnEstadoFinalTelrivel.ReadOnly = True
        Me.uxColumnEstadoFinalTelrivel.Visible = False
        '
        'uxColumnEstadoCurso
        '
        Me.uxColumnEstadoCurso.DataPropertyName = "EstadoCurso"
        Me.uxColumnEstadoCurso.HeaderText = "EstadoCurso"
        Me.uxColumnEstadoCurso.Name = "uxColumnEstadoCurso"
        Me.uxColumnEstadoCurso.ReadOnly = True
        Me.uxColumnEstadoCurso.Visible = False
        '
        'uxColumnBloqueadoAlumno
        '
        Me.uxColumnBloqueadoAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnBloqueadoAlumno.DataPropertyName = "BloqueadoAlumno"
        Me.uxColumnBloqueadoAlumno.HeaderText = "BloqueadoAlumno"
        Me.uxColumnBloqueadoAlumno.Name = "uxColumnBloqueadoAlumno"
        Me.uxColumnBloqueadoAlumno.ReadOnly = True
        Me.uxColumnBloqueadoAlumno.Visible = False
        '
        'uxColumnBloqueadoAlumnoCurso
        '
        Me.uxColumnBloqueadoAlumnoCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnBloqueadoAlumnoCurso.DataPropertyName = "BloqueadoAlumnoCurso"
        Me.uxColumnBloqueadoAlumnoCurso.HeaderText = "BloqueadoAlumnoCurso"
        Me.uxColumnBloqueadoAlumnoCurso.Name = "uxColumnBloqueadoAlumnoCurso"
        Me.uxColumnBloqueadoAlumnoCurso.ReadOnly = True
        Me.uxColumnBloqueadoAlumnoCurso.Visible = False
        '
        'uxColumnAutonomoAlumnoCurso
        '
        Me.uxColumnAutonomoAlumnoCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnAutonomoAlumnoCurso.DataPropertyName = "AutonomoAlumnoCurso"
        Me.uxColumnAutonomoAlumnoCurso.HeaderText = "AutonomoAlumnoCurso"
        Me.uxColumnAutonomoAlumnoCurso.Name = "uxColumnAutonomoAlumnoCurso"
        Me.uxColumnAutonomoAlumnoCurso.ReadOnly = True
        Me.uxColumnAutonomoAlumnoCurso.Visible = False
        '
        'uxColumnEntregaDiplomaAlumnoCurso
        '
        Me.uxColumnEntregaDiplomaAlumnoCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnEntregaDiplomaAlumnoCurso.DataPropertyName = "EntregaDiplomaAlumnoCurso"
        Me.uxColumnEntregaDiplomaAlumnoCurso.HeaderText = "EntregaDiplomaAlumnoCurso"
        Me.uxColumnEntregaDiplomaAlumnoCurso.Name = "uxColumnEntregaDiplomaAlumnoCurso"
        Me.uxColumnEntregaDiplomaAlumnoCurso.ReadOnly = True
        Me.uxColumnEntregaDiplomaAlumnoCurso.Visible = False
        '
        'uxColumnNombreAno
        '
        Me.uxColumnNombreAno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnNombreAno.DataPropertyName = "NombreAño"
        Me.uxColumnNombreAno.HeaderText = "Año"
        Me.uxColumnNombreAno.Name = "uxColumnNombreAno"
        Me.uxColumnNombreAno.ReadOnly = True
        Me.uxColumnNombreAno.Width = 51
        '
        'uxColumnNombreTipoPlan
        '
        Me.uxColumnNombreTipoPlan.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnNombreTipoPlan.DataPropertyName = "NombreTipoPlan"
        Me.uxColumnNombreTipoPlan.HeaderText = "T.P."
        Me.uxColumnNombreTipoPlan.Name = "uxColumnNombreTipoPlan"
        Me.uxColumnNombreTipoPlan.ReadOnly = True
        Me.uxColumnNombreTipoPlan.Width = 52
        '
        'uxColumnCodPlan
        '
        Me.uxColumnCodPlan.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnCodPlan.DataPropertyName = "CodPlan"
        Me.uxColumnCodPlan.HeaderText = "C.P."
        Me.uxColumnCodPlan.Name = "uxColumnCodPlan"
        Me.uxColumnCodPlan.ReadOnly = True
        Me.uxColumnCodPlan.Width = 53
        '
        'uxColumnCodAcc
        '
        Me.uxColumnCodAcc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnCodAcc.DataPropertyName = "CodAcc"
        Me.uxColumnCodAcc.HeaderText = "C.A."
        Me.uxColumnCodAcc.Name = "uxColumnCodAcc"
        Me.uxColumnCodAcc.ReadOnly = True
        Me.uxColumnCodAcc.Width = 54
        '
        'uxColumnNombreModalidad
        '
        Me.uxColumnNombreModalidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnNombreModalidad.DataPropertyName = "NombreModalidad"
        Me.uxColumnNombreModalidad.HeaderText = "Modalidad"
        Me.uxColumnNombreModalidad.Name = "uxColumnNombreModalidad"
        Me.uxColumnNombreModalidad.ReadOnly = True
        Me.uxColumnNombreModalidad.Width = 80
        '
        'uxColumnDenominacionAccion
        '
        Me.uxColumnDenominacionAccion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnDenominacionAccion.DataPropertyName = "DenominacionAccion"
        Me.uxColumnDenominacionAccion.HeaderText = "Denominación acción"
        Me.uxColumnDenominacionAccion.Name = "uxColumnDenominacionAccion"
        Me.uxColumnDenominacionAccion.ReadOnly = True
        Me.uxColumnDenominacionAccion.Width = 120
        '
        'uxColumnCodCurso
        '
        Me.uxColumnCodCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnCodCurso.DataPropertyName = "CodCurso"
        Me.uxColumnCodCurso.HeaderText = "C.C."
        Me.uxColumnCodCurso.Name = "uxColumnCodCurso"
        Me.uxColumnCodCurso.ReadOnly = True
        Me.uxColumnCodCurso.Width = 54
        '
        'uxColumnCodigoAutonomico
        '
        Me.uxColumnCodigoAutonomico.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnCodigoAutonomico.DataPropertyName = "CodAutonomico"
        Me.uxColumnCodigoAutonomico.HeaderText = "Cód. Expediente"
        Me.uxColumnCodigoAutonomico.Name = "uxColumnCodigoAutonomico"
        Me.uxColumnCodigoAutonomico.ReadOnly = True
        Me.uxColumnCodigoAutonomico.Width = 103
        '
        'uxColumnServicioCambioTexto
        '
        Me.uxColumnServicioCambioTexto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnServicioCambioTexto.DataPropertyName = "TipoServicioCambioTexto"
        Me.uxColumnServicioCambioTexto.HeaderText = "Serv. cambio"
        Me.uxColumnServicioCambioTexto.Name = "uxColumnServicioCambioTexto"
        Me.uxColumnServicioCambioTexto.ReadOnly = True
        Me.uxColumnServicioCambioTexto.Width = 85
        '
        'uxColumnFechaInicio
        '
        Me.uxColumnFechaInicio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnFechaInicio.DataPropertyName = "FechaInicio"
        Me.uxColumnFechaInicio.HeaderText = "F. inicio"
        Me.uxColumnFechaInicio.Name = "uxColumnFechaInicio"
        Me.uxColumnFechaInicio.ReadOnly = True
        Me.uxColumnFechaInicio.Width = 63
        '
        'uxColumnFechaFin
        '
        Me.uxColumnFechaFin.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnFechaFin.DataPropertyName = "FechaFin"
        Me.uxColumnFechaFin.HeaderText = "F. fin"
        Me.uxColumnFechaFin.Name = "uxColumnFechaFin"
        Me.uxColumnFechaFin.ReadOnly = True
        Me.uxColumnFechaFin.Width = 53
        '
        'uxColumnIdTipoEstadoCertificacionCurso
        '
        Me.uxColumnIdTipoEstadoCertificacionCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdTipoEstadoCertificacionCurso.DataPropertyName = "IdTipoEstadoCertificacionCurso"
        Me.uxColumnIdTipoEstadoCertificacionCurso.HeaderText = "IdTipoEstadoCertificacionCurso"
        Me.uxColumnIdTipoEstadoCertificacionCurso.Name = "uxColumnIdTipoEstadoCertificacionCurso"
        Me.uxColumnIdTipoEstadoCertificacionCurso.ReadOnly = True
        Me.uxColumnIdTipoEstadoCertificacionCurso.Visible = False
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
        'uxColumnNombreCompletoAlumno
        '
        Me.uxColumnNombreCompletoAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnNombreCompletoAlumno.DataPropertyName = "NombreCompletoAlumno"
        Me.uxColumnNombreCompletoAlumno.FillWeight = 50.0!
        Me.uxColumnNombreCompletoAlumno.HeaderText = "Apellidos, nombre alumno"
        Me.uxColumnNombreCompletoAlumno.Name = "uxColumnNombreCompletoAlumno"
        Me.uxColumnNombreCompletoAlumno.ReadOnly = True
        Me.uxColumnNombreCompletoAlumno.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnNombreCompletoAlumno.Width = 110
        '
        'uxColumnNifAlumno
        '
        Me.uxColumnNifAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnNifAlumno.DataPropertyName = "NifAlumno"
        Me.uxColumnNifAlumno.HeaderText = "NIF"
        Me.uxColumnNifAlumno.Name = "uxColumnNifAlumno"
        Me.uxColumnNifAlumno.ReadOnly = True
        Me.uxColumnNifAlumno.Width = 49
        '
        'uxColumnTelefonoFijoAlumno
        '
        Me.uxColumnTelefonoFijoAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnTelefonoFijoAlumno.DataPropertyName = "TelefonoFijoAlumno"
        Me.uxColumnTelefonoFijoAlumno.HeaderText = "Telf. fijo alumno"
        Me.uxColumnTelefonoFijoAlumno.Name = "uxColumnTelefonoFijoAlumno"
        Me.uxColumnTelefonoFijoAlumno.ReadOnly = True
        '
        'uxColumnTelefonoMovilAlumno
        '
        Me.uxColumnTelefonoMovilAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnTelefonoMovilAlumno.DataPropertyName = "TelefonoMovilAlumno"
        Me.uxColumnTelefonoMovilAlumno.HeaderText = "Tlf. móvil alumno"
        Me.uxColumnTelefonoMovilAlumno.Name = "uxColumnTelefonoMovilAlumno"
        Me.uxColumnTelefonoMovilAlumno.ReadOnly = True
        Me.uxColumnTelefonoMovilAlumno.Width = 103
        '
        'uxColumnEmailAlumno
        '
        Me.uxColumnEmailAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnEmailAlumno.DataPropertyName = "EmailAlumno"
        Me.uxColumnEmailAlumno.HeaderText = "Email alumno"
        Me.uxColumnEmailAlumno.Name = "uxColumnEmailAlumno"
        Me.uxColumnEmailAlumno.ReadOnly = True
        Me.uxColumnEmailAlumno.Width = 86
        '
        'uxColumnDireccionAlumno
        '
        Me.uxColumnDireccionAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnDireccionAlumno.DataPropertyName = "DireccionAlumno"
        Me.uxColumnDireccionAlumno.HeaderText = "Dirección alumno"
        Me.uxColumnDireccionAlumno.Name = "uxColumnDireccionAlumno"
        Me.uxColumnDireccionAlumno.ReadOnly = True
        Me.uxColumnDireccionAlumno.Width = 103
        '
        'uxColumnCPAlumno
        '
        Me.uxColumnCPAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnCPAlumno.DataPropertyName = "CPAlumno"
        Me.uxColumnCPAlumno.HeaderText = "Cp alumno"
        Me.uxColumnCPAlumno.Name = "uxColumnCPAlumno"
        Me.uxColumnCPAlumno.ReadOnly = True
        Me.uxColumnCPAlumno.Width = 76
        '
        'uxColumnPoblacionAlumno
        '
        Me.uxColumnPoblacionAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnPoblacionAlumno.DataPropertyName = "PoblacionAlumno"
        Me.uxColumnPoblacionAlumno.HeaderText = "Población alumno"
        Me.uxColumnPoblacionAlumno.Name = "uxColumnPoblacionAlumno"
        Me.uxColumnPoblacionAlumno.ReadOnly = True
        Me.uxColumnPoblacionAlumno.Width = 105
        '
        'uxColumnProvinciaAlumno
        '
        Me.uxColumnProvinciaAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnProvinciaAlumno.DataPropertyName = "ProvinciaAlumno"
        Me.uxColumnProvinciaAlumno.HeaderText = "Provincia alumno"
        Me.uxColumnProvinciaAlumno.Name = "uxColumnProvinciaAlumno"
        Me.uxColumnProvinciaAlumno.ReadOnly = True
        Me.uxColumnProvinciaAlumno.Width = 103
        '
        'uxColumnCIFEmpresa
        '
        Me.uxColumnCIFEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnCIFEmpresa.DataPropertyName = "CIFEmpresa"
        Me.uxColumnCIFEmpresa.HeaderText = "CIF"
        Me.uxColumnCIFEmpresa.Name = "uxColumnCIFEmpresa"
        Me.uxColumnCIFEmpresa.ReadOnly = True
        Me.uxColumnCIFEmpresa.Width = 49
        '
        'uxColumnNombreEmpresa
        '
        Me.uxColumnNombreEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnNombreEmpresa.DataPropertyName = "NombreEmpresa"
        Me.uxColumnNombreEmpresa.HeaderText = "Empresa"
        Me.uxColumnNombreEmpresa.Name = "uxColumnNombreEmpresa"
        Me.uxColumnNombreEmpresa.ReadOnly = True
        Me.uxColumnNombreEmpresa.Width = 73
        '
        'uxColumnDireccionEmpresa
        '
        Me.uxColumnDireccionEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnDireccionEmpresa.DataPropertyName = "DireccionEmpresa"
        Me.uxColumnDireccionEmpresa.HeaderText = "Dirección empresa"
        Me.uxColumnDireccionEmpresa.Name = "uxColumnDireccionEmpresa"
        Me.uxColumnDireccionEmpresa.ReadOnly = True
        Me.uxColumnDireccionEmpresa.Width = 109
        '
        'uxColumnNumeroEmpresa
        '
        Me.uxColumnNumeroEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnNumeroEmpresa.DataPropertyName = "NumeroEmpresa"
        Me.uxColumnNumeroEmpresa.HeaderText = "Nº empresa"
        Me.uxColumnNumeroEmpresa.Name = "uxColumnNumeroEmpresa"
        Me.uxColumnNumeroEmpresa.ReadOnly = True
        Me.uxColumnNumeroEmpresa.Width = 81
        '
        'uxColumnPoblacionEmpresa
        '
        Me.uxColumnPoblacionEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnPoblacionEmpresa.DataPropertyName = "PoblacionEmpresa"
        Me.uxColumnPoblacionEmpresa.HeaderText = "Población empresa"
        Me.uxColumnPoblacionEmpresa.Name = "uxColumnPoblacionEmpresa"
        Me.uxColumnPoblacionEmpresa.ReadOnly = True
        Me.uxColumnPoblacionEmpresa.Width = 111
        '
        'uxColumnCPEmpresa
        '
        Me.uxColumnCPEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnCPEmpresa.DataPropertyName = "CPEmpresa"
        Me.uxColumnCPEmpresa.HeaderText = "CP empresa"
        Me.uxColumnCPEmpresa.Name = "uxColumnCPEmpresa"
        Me.uxColumnCPEmpresa.ReadOnly = True
        Me.uxColumnCPEmpresa.Width = 82
        '
        'uxColumnProvinciaEmpresa
        '
        Me.uxColumnProvinciaEmpresa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnProvinciaEmpresa.DataPropertyName = "ProvinciaEmpresa"
        Me.uxColumnProvinciaEmpresa.HeaderText = "Provincia empresa"
        Me.uxColumnProvinciaEmpresa.Name = "uxColumnProvinciaEmpresa"
        Me.uxColumnProvinciaEmpresa.ReadOnly = True
        Me.uxColumnProvinciaEmpresa.Width = 109
        '
        'uxColumnBloqueadoAlumnoTexto
        '
        Me.uxColumnBloqueadoAlumnoTexto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnBloqueadoAlumnoTexto.DataPropertyName = "BloqueadoAlumnoTexto"
        Me.uxColumnBloqueadoAlumnoTexto.HeaderText = "Bloqueado alumno"
        Me.uxColumnBloqueadoAlumnoTexto.Name = "uxColumnBloqueadoAlumnoTexto"
        Me.uxColumnBloqueadoAlumnoTexto.ReadOnly = True
        Me.uxColumnBloqueadoAlumnoTexto.Width = 109
        '
        'uxColumnBloqueadoAlumnoCursoTexto
        '
        Me.uxColumnBloqueadoAlumnoCursoTexto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnBloqueadoAlumnoCursoTexto.DataPropertyName = "BloqueadoAlumnoCursoTexto"
        Me.uxColumnBloqueadoAlumnoCursoTexto.HeaderText = "Bloqueado alu./cur."
        Me.uxColumnBloqueadoAlumnoCursoTexto.Name = "uxColumnBloqueadoAlumnoCursoTexto"
        Me.uxColumnBloqueadoAlumnoCursoTexto.ReadOnly = True
        Me.uxColumnBloqueadoAlumnoCursoTexto.Width = 115
        '
        'uxColumnEstadoFormativoTeoria
        '
        Me.uxColumnEstadoFormativoTeoria.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnEstadoFormativoTeoria.DataPropertyName = "EstadoFormativoTeoria"
        Me.uxColumnEstadoFormativoTeoria.HeaderText = "Estado for. teoría"
        Me.uxColumnEstadoFormativoTeoria.Name = "uxColumnEstadoFormativoTeoria"
        Me.uxColumnEstadoFormativoTeoria.ReadOnly = True
        Me.uxColumnEstadoFormativoTeoria.Width = 82
        '
        'uxColumnEstadoFinalTeoria
        '
        Me.uxColumnEstadoFinalTeoria.DataPropertyName = "EstadoFinalTeoria"
        Me.uxColumnEstadoFinalTeoria.HeaderText = "Estado final teoría"
        InitializeComponentGrids()
        InitializeComponentFiltros()
        InitializeComponentBarras()
        InitializeComponentBarraGeneral()
    End Sub

End Class
