Partial Class DocumentacionPresencialControlDetalleForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    'Nota: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentacionPresencialControlDetalleForm))
        DataGridViewCellStyle1 = New System.Windows.Forms.DataGridViewCellStyle
        Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer
        Me.uxProgressBarGuardar = New System.Windows.Forms.ProgressBar
        Me.uxpckFechaPasoFacturasDocumentacion = New Recursos.LabelDate
        Me.uxgrdCurso = New System.Windows.Forms.DataGridView
        Me.uxColumnIdCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnVerDocumentacionCurso = New System.Windows.Forms.DataGridViewImageColumn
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
        Me.uxColumnObservacionesDocumentacionCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxMenuGridCurso = New Recursos.MenuGrid(Me.components)
        Me.uxgbxEstadoDocumentacionCurso = New System.Windows.Forms.GroupBox
        Me.uxlblEnviada = New System.Windows.Forms.Label
        Me.uxlblMedioEnviada = New System.Windows.Forms.Label
        Me.uxlblNoEnviada = New System.Windows.Forms.Label
        Me.uxgbxAlumno = New System.Windows.Forms.GroupBox
        Me.uxlblAlumnoCertificado = New System.Windows.Forms.Label
        Me.uxlblEntregaDiploma = New System.Windows.Forms.Label
        Me.uxlblAutonomo = New System.Windows.Forms.Label
        Me.uxgbxInspeccionInem = New System.Windows.Forms.GroupBox
        Me.uxlblInspeccionInem = New System.Windows.Forms.Label
        Me.uxgrdAlumnos = New System.Windows.Forms.DataGridView
        Me.uxMenuGridAlumnos = New Recursos.MenuGrid(Me.components)
        Me.uxgrdEmpresas = New System.Windows.Forms.DataGridView
        Me.uxColumnIdEmpresa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnVerDocumentacionEmpresa = New System.Windows.Forms.DataGridViewImageColumn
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
        Me.uxColumnVerDocumentacionDocente = New System.Windows.Forms.DataGridViewImageColumn
        Me.uxColumnNombreDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNifDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDireccionDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCpDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnPoblacionDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnTelefonoDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreTipoDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnObservacionesDocumentacionDocente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxMenuGridDocentes = New Recursos.MenuGrid(Me.components)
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
        Me.uxToolStripCurso = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonEnviosDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonSalidaDocumentacionSolicitante = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonCursoTodoSi = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonCursoTodoNo = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonCursoTodoNR = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonCombinarPdf = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripLlamadas = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonNuevaLlamada = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonTipoLlamadas = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonControlLlamadas = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripInspecciones = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonInspeccionInem = New System.Windows.Forms.ToolStripButton
        Me.UXToolStripButtonInspeccionTelrivel = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripArchivosDocumentacion = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonNuevoArchivoDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonVerArchivosDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonAbrirArchivosDocumentacion = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripArchivos = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonArchivosCursosAlumnos = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripEmpresas = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonEmpresasCurso = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEmpresasPlan = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEmpresasTodoSi = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEmpresasTodoNo = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonEmpresasTodoNR = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripDocentes = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonAsignarDocente = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonModificarDocente = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocentesTodoSi = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocentesTodoNo = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocentesTodoNR = New System.Windows.Forms.ToolStripButton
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
        Me.uxToolStripButtonEnviosDocumentacionAlumnos = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonAlumnosTodoSi = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonAlumnosTodoNo = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonAlumnosTodoNR = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripGeneral = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonDocumentacionAlumno = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionTodosAlumnos = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionDocente = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionCurso = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionElearning = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionEmpresa = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDocumentacionTodasEmpresas = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonGuardar = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonSalir = New System.Windows.Forms.ToolStripButton
        Me.uxlblInformacionEnvios = New System.Windows.Forms.Label
        Me.uxProgressBar = New System.Windows.Forms.ProgressBar
        Me.uxColumnIdAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdCursoGridAlumnos = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdTipoEstadoCertificacionCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnVerDocumentacionAlumno = New System.Windows.Forms.DataGridViewImageColumn
        Me.uxColumnNumeroFila = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNifAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDireccionAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCpAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnPoblacionAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnTelefonoAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEmailAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEmpresaAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnSBloqueadoAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnSBloqueadoAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnAluFinalizado = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNoValido = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoFinalTelrivel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoFormativoTeoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoFinalTeoria = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoMulticanal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoFinal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnExcesoTexto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnBloqueadoAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnBloqueadoAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnAutonomoAlumno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEntregaDiploma = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaDescargaDiplomaAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaEnvioDiplomaAlumnoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnObservacionesDocumentacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS = New System.Windows.Forms.DataGridViewTextBoxColumn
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
        Me.uxToolStripAlumnosSeleccionados.SuspendLayout()
        Me.uxToolStripMailSms.SuspendLayout()
        Me.uxToolStripCurso.SuspendLayout()
        Me.uxToolStripLlamadas.SuspendLayout()
        Me.uxToolStripInspecciones.SuspendLayout()
        Me.uxToolStripArchivosDocumentacion.SuspendLayout()
        Me.uxToolStripArchivos.SuspendLayout()
        Me.uxToolStripEmpresas.SuspendLayout()
        Me.uxToolStripDocentes.SuspendLayout()
        Me.uxToolStripAlumnos.SuspendLayout()
        Me.uxToolStripGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxInformacionArchivosInterno
        '
        Me.myInformacionArchivos.IdTipoPropietario = 96
        Me.myInformacionArchivos.NombreMostrarModuloArchivos = "NombreCompletoAlumno"
        Me.myInformacionArchivos.NombreValorModuloArchivos = "IdAlumnoCurso"
        Me.myInformacionArchivos.UsarPanel = True
        '
        'uxToolStripContainer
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
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripAlumnosSeleccionados)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripMailSms)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripCurso)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripLlamadas)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripInspecciones)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripArchivosDocumentacion)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripArchivos)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripEmpresas)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripDocentes)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripGeneral)
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripAlumnos)
        Me.uxToolStripContainer.TopToolStripPanel.MaximumSize = New System.Drawing.Size(0, 54)
        Me.uxToolStripContainer.TopToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'uxProgressBarGuardar
        '
        Me.uxProgressBarGuardar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxProgressBarGuardar.Location = New System.Drawing.Point(279, 69)
        Me.uxProgressBarGuardar.Name = "uxProgressBarGuardar"
        Me.uxProgressBarGuardar.Size = New System.Drawing.Size(583, 16)
        Me.uxProgressBarGuardar.Step = 1
        Me.uxProgressBarGuardar.TabIndex = 21
        Me.uxProgressBarGuardar.Visible = False
        '
        'uxpckFechaPasoFacturasDocumentacion
        '
        Me.uxpckFechaPasoFacturasDocumentacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaPasoFacturasDocumentacion.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaPasoFacturasDocumentacion.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxpckFechaPasoFacturasDocumentacion.DateChecked = False
        Me.uxpckFechaPasoFacturasDocumentacion.DiaInicial = CType(0, Recursos.DateTimePickerI.TipoDiaInicial)
        Me.uxpckFechaPasoFacturasDocumentacion.Estilo = CType(0, Recursos.LabelBase.EstiloControl)
        Me.uxpckFechaPasoFacturasDocumentacion.EstiloEtiqueta = CType(0, Recursos.LabelBase.EstiloControlEtiqueta)
        Me.uxpckFechaPasoFacturasDocumentacion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaPasoFacturasDocumentacion.Label.AutoSize = True
        Me.uxpckFechaPasoFacturasDocumentacion.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaPasoFacturasDocumentacion.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxpckFechaPasoFacturasDocumentacion.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxpckFechaPasoFacturasDocumentacion.Label.Name = "uxlblEtiqueta"
        Me.uxpckFechaPasoFacturasDocumentacion.Label.Size = New System.Drawing.Size(91, 13)
        Me.uxpckFechaPasoFacturasDocumentacion.Label.TabIndex = 0
        Me.uxpckFechaPasoFacturasDocumentacion.Label.Text = "Facturas pasadas"
        Me.uxpckFechaPasoFacturasDocumentacion.Location = New System.Drawing.Point(2, 772)
        Me.uxpckFechaPasoFacturasDocumentacion.MargenPanelControles = -20
        Me.uxpckFechaPasoFacturasDocumentacion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxpckFechaPasoFacturasDocumentacion.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxpckFechaPasoFacturasDocumentacion.Name = "uxpckFechaPasoFacturasDocumentacion"
        Me.uxpckFechaPasoFacturasDocumentacion.NombreCampo = Nothing
        Me.uxpckFechaPasoFacturasDocumentacion.NombreParametro = Nothing
        Me.uxpckFechaPasoFacturasDocumentacion.Size = New System.Drawing.Size(185, 24)
        Me.uxpckFechaPasoFacturasDocumentacion.TabIndex = 17
        '
        'uxgrdCurso
        '
        Me.uxgrdCurso.AllowUserToAddRows = False
        Me.uxgrdCurso.AllowUserToDeleteRows = False
        Me.uxgrdCurso.AllowUserToResizeRows = False
        Me.uxgrdCurso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdCurso.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.uxgrdCurso.ColumnHeadersHeight = 21
        Me.uxgrdCurso.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdCurso, Me.uxColumnVerDocumentacionCurso, Me.uxColumnNombreAño, Me.uxColumnCodigoPlan, Me.uxColumnCodigoAccion, Me.uxColumnCurso, Me.uxColumnDenominacion, Me.uxColumnCentro, Me.uxColumnFechaInicio, Me.uxColumnFechaFin, Me.uxColumnEstado, Me.uxColumnEstadoValor, Me.uxColumnModalidad, Me.uxColumnFechaSalidaS20, Me.uxColumnEnvioAnexo1, Me.uxColumnnumregistros20, Me.uxColumnTipoPlan, Me.uxColumnObservacionesDocumentacionCurso})
        Me.uxgrdCurso.ContextMenuStrip = Me.uxMenuGridCurso
        Me.uxgrdCurso.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.uxgrdCurso.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdCurso.Location = New System.Drawing.Point(3, 4)
        Me.uxgrdCurso.Name = "uxgrdCurso"
        Me.uxgrdCurso.Size = New System.Drawing.Size(1134, 84)
        Me.uxgrdCurso.TabIndex = 14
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
        'uxColumnVerDocumentacionCurso
        '
        Me.uxColumnVerDocumentacionCurso.DataPropertyName = "VerDocumentacion"
        Me.uxColumnVerDocumentacionCurso.HeaderText = "Ver"
        Me.uxColumnVerDocumentacionCurso.Name = "uxColumnVerDocumentacionCurso"
        Me.uxColumnVerDocumentacionCurso.ReadOnly = True
        Me.uxColumnVerDocumentacionCurso.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.uxColumnVerDocumentacionCurso.ToolTipText = "Ver documentación"
        Me.uxColumnVerDocumentacionCurso.Width = 30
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
        DataGridViewCellStyle2.NullValue = Nothing
        Me.uxColumnCodigoAccion.DefaultCellStyle = DataGridViewCellStyle2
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
        Me.uxColumnCurso.HeaderText = sNombreTablaCurso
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
        Me.uxColumnDenominacion.Width = 360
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
        DataGridViewCellStyle5.Format = "d"
        Me.uxColumnFechaInicio.DefaultCellStyle = DataGridViewCellStyle5
        Me.uxColumnFechaInicio.HeaderText = "F. inicio"
        Me.uxColumnFechaInicio.Name = "uxColumnFechaInicio"
        Me.uxColumnFechaInicio.ReadOnly = True
        Me.uxColumnFechaInicio.Width = 70
        '
        'uxColumnFechaFin
        '
        Me.uxColumnFechaFin.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaFin.DataPropertyName = "fechafin"
        DataGridViewCellStyle6.Format = "d"
        Me.uxColumnFechaFin.DefaultCellStyle = DataGridViewCellStyle6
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
        'uxColumnObservacionesDocumentacionCurso
        '
        Me.uxColumnObservacionesDocumentacionCurso.DataPropertyName = "ObservacionesDocumentacion"
        Me.uxColumnObservacionesDocumentacionCurso.HeaderText = "Observaciones de la documentación"
        Me.uxColumnObservacionesDocumentacionCurso.Name = "uxColumnObservacionesDocumentacionCurso"
        Me.uxColumnObservacionesDocumentacionCurso.ReadOnly = True
        Me.uxColumnObservacionesDocumentacionCurso.Width = 90
        '
        'uxMenuGridCurso
        '
        Me.uxMenuGridCurso.AllowMerge = False
        Me.uxMenuGridCurso.DataTableTodo = Nothing
        Me.uxMenuGridCurso.Grid = Me.uxgrdCurso
        Me.uxMenuGridCurso.InsertarElementosOrdenacion = False
        Me.uxMenuGridCurso.MostrarOpcionesFiltrado = False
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
        Me.uxgbxEstadoDocumentacionCurso.Location = New System.Drawing.Point(190, 764)
        Me.uxgbxEstadoDocumentacionCurso.Name = "uxgbxEstadoDocumentacionCurso"
        Me.uxgbxEstadoDocumentacionCurso.Padding = New System.Windows.Forms.Padding(0)
        Me.uxgbxEstadoDocumentacionCurso.Size = New System.Drawing.Size(196, 32)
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
        Me.uxlblEnviada.Location = New System.Drawing.Point(146, 13)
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
        Me.uxlblMedioEnviada.Location = New System.Drawing.Point(67, 13)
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
        Me.uxgbxAlumno.Controls.Add(Me.uxlblAlumnoCertificado)
        Me.uxgbxAlumno.Controls.Add(Me.uxlblEntregaDiploma)
        Me.uxgbxAlumno.Controls.Add(Me.uxlblAutonomo)
        Me.uxgbxAlumno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.uxgbxAlumno.Location = New System.Drawing.Point(389, 764)
        Me.uxgbxAlumno.Name = "uxgbxAlumno"
        Me.uxgbxAlumno.Size = New System.Drawing.Size(250, 32)
        Me.uxgbxAlumno.TabIndex = 15
        Me.uxgbxAlumno.TabStop = False
        Me.uxgbxAlumno.Text = "Alumno"
        '
        'uxlblAlumnoCertificado
        '
        Me.uxlblAlumnoCertificado.AutoSize = True
        Me.uxlblAlumnoCertificado.BackColor = System.Drawing.Color.Tomato
        Me.uxlblAlumnoCertificado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxlblAlumnoCertificado.Location = New System.Drawing.Point(149, 12)
        Me.uxlblAlumnoCertificado.Name = "uxlblAlumnoCertificado"
        Me.uxlblAlumnoCertificado.Size = New System.Drawing.Size(97, 15)
        Me.uxlblAlumnoCertificado.TabIndex = 19
        Me.uxlblAlumnoCertificado.Text = "Alumno certificado"
        '
        'uxlblEntregaDiploma
        '
        Me.uxlblEntregaDiploma.AutoSize = True
        Me.uxlblEntregaDiploma.BackColor = System.Drawing.Color.YellowGreen
        Me.uxlblEntregaDiploma.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxlblEntregaDiploma.Location = New System.Drawing.Point(62, 12)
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
        Me.uxlblAutonomo.Location = New System.Drawing.Point(3, 12)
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
        Me.uxgbxInspeccionInem.Location = New System.Drawing.Point(641, 764)
        Me.uxgbxInspeccionInem.Name = "uxgbxInspeccionInem"
        Me.uxgbxInspeccionInem.Size = New System.Drawing.Size(496, 32)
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
        Me.uxgrdAlumnos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdAlumnos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.uxgrdAlumnos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdAlumnoCurso, Me.uxColumnIdAlumno, Me.uxColumnIdCursoGridAlumnos, Me.uxColumnIdTipoEstadoCertificacionCurso, Me.uxColumnVerDocumentacionAlumno, Me.uxColumnNumeroFila, Me.uxColumnNombreAlumno, Me.uxColumnNifAlumno, Me.uxColumnDireccionAlumno, Me.uxColumnCpAlumno, Me.uxColumnPoblacionAlumno, Me.uxColumnTelefonoAlumnoCurso, Me.uxColumnEmailAlumno, Me.uxColumnEmpresaAlumno, Me.uxColumnSBloqueadoAlumnoCurso, Me.uxColumnSBloqueadoAlumno, Me.uxColumnAluFinalizado, Me.uxColumnNoValido, Me.uxColumnEstadoFinalTelrivel, Me.uxColumnEstadoFormativoTeoria, Me.uxColumnEstadoFinalTeoria, Me.uxColumnEstadoMulticanal, Me.uxColumnEstadoFinal, Me.uxColumnExcesoTexto, Me.uxColumnBloqueadoAlumno, Me.uxColumnBloqueadoAlumnoCurso, Me.uxColumnAutonomoAlumno, Me.uxColumnEntregaDiploma, Me.uxColumnFechaDescargaDiplomaAlumnoCurso, Me.uxColumnFechaEnvioDiplomaAlumnoCurso, Me.uxColumnObservacionesDocumentacion, Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS, Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS})
        Me.uxgrdAlumnos.ContextMenuStrip = Me.uxMenuGridAlumnos
        Me.uxgrdAlumnos.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.uxgrdAlumnos.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdAlumnos.Location = New System.Drawing.Point(3, 95)
        Me.uxgrdAlumnos.Name = "uxgrdAlumnos"
        Me.uxgrdAlumnos.Size = New System.Drawing.Size(1134, 394)
        Me.uxgrdAlumnos.TabIndex = 5
        '
        'uxMenuGridAlumnos
        '
        Me.uxMenuGridAlumnos.AllowMerge = False
        Me.uxMenuGridAlumnos.DataTableTodo = Nothing
        Me.uxMenuGridAlumnos.Grid = Me.uxgrdAlumnos
        Me.uxMenuGridAlumnos.Name = "uxMenuGrid"
        Me.uxMenuGridAlumnos.Size = New System.Drawing.Size(61, 4)
        '
        'uxgrdEmpresas
        '
        Me.uxgrdEmpresas.AllowUserToAddRows = False
        Me.uxgrdEmpresas.AllowUserToDeleteRows = False
        Me.uxgrdEmpresas.AllowUserToResizeRows = False
        Me.uxgrdEmpresas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdEmpresas.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.uxgrdEmpresas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdEmpresa, Me.uxColumnVerDocumentacionEmpresa, Me.uxColumnNombreEmpresa, Me.uxColumnDocIdentificacionEmpresa, Me.uxColumnDomicilioEmpresa, Me.uxColumnCpEmpresa, Me.uxColumnPoblacionEmpresa, Me.uxColumnNombreProvinciaConvocatoria, Me.uxColumnTelefonoEmpresa})
        Me.uxgrdEmpresas.ContextMenuStrip = Me.uxMenuGridEmpresas
        Me.uxgrdEmpresas.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.uxgrdEmpresas.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdEmpresas.Location = New System.Drawing.Point(3, 606)
        Me.uxgrdEmpresas.Name = "uxgrdEmpresas"
        Me.uxgrdEmpresas.Size = New System.Drawing.Size(1134, 154)
        Me.uxgrdEmpresas.TabIndex = 7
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
        'uxColumnVerDocumentacionEmpresa
        '
        Me.uxColumnVerDocumentacionEmpresa.DataPropertyName = "VerDocumentacion"
        Me.uxColumnVerDocumentacionEmpresa.HeaderText = "Ver"
        Me.uxColumnVerDocumentacionEmpresa.Name = "uxColumnVerDocumentacionEmpresa"
        Me.uxColumnVerDocumentacionEmpresa.ReadOnly = True
        Me.uxColumnVerDocumentacionEmpresa.ToolTipText = "Ver documentación de la empresa"
        Me.uxColumnVerDocumentacionEmpresa.Width = 30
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
        DataGridViewCellStyle3.NullValue = Nothing
        Me.uxColumnDomicilioEmpresa.DefaultCellStyle = DataGridViewCellStyle3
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
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.uxColumnCpEmpresa.DefaultCellStyle = DataGridViewCellStyle4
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
        Me.uxColumnNombreProvinciaConvocatoria.DataPropertyName = "ProvinciaEmpresa"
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
        Me.uxMenuGridEmpresas.DataTableTodo = Nothing
        Me.uxMenuGridEmpresas.Grid = Me.uxgrdEmpresas
        Me.uxMenuGridEmpresas.Name = "MenuGrid3"
        Me.uxMenuGridEmpresas.Size = New System.Drawing.Size(61, 4)
        '
        'uxgrdDocentes
        '
        Me.uxgrdDocentes.AllowUserToAddRows = False
        Me.uxgrdDocentes.AllowUserToDeleteRows = False
        Me.uxgrdDocentes.AllowUserToResizeRows = False
        Me.uxgrdDocentes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdDocentes.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.uxgrdDocentes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdDocenteCurso, Me.uxColumnVerDocumentacionDocente, Me.uxColumnNombreDocente, Me.uxColumnNifDocente, Me.uxColumnDireccionDocente, Me.uxColumnCpDocente, Me.uxColumnPoblacionDocente, Me.uxColumnTelefonoDocente, Me.uxColumnIdDocente, Me.uxColumnNombreTipoDocente, Me.uxColumnObservacionesDocumentacionDocente})
        Me.uxgrdDocentes.ContextMenuStrip = Me.uxMenuGridDocentes
        Me.uxgrdDocentes.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.uxgrdDocentes.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdDocentes.Location = New System.Drawing.Point(3, 493)
        Me.uxgrdDocentes.Name = "uxgrdDocentes"
        Me.uxgrdDocentes.Size = New System.Drawing.Size(1134, 108)
        Me.uxgrdDocentes.TabIndex = 6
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
        'uxColumnVerDocumentacionDocente
        '
        Me.uxColumnVerDocumentacionDocente.DataPropertyName = "VerDocumentacion"
        Me.uxColumnVerDocumentacionDocente.HeaderText = "Ver"
        Me.uxColumnVerDocumentacionDocente.Name = "uxColumnVerDocumentacionDocente"
        Me.uxColumnVerDocumentacionDocente.ReadOnly = True
        Me.uxColumnVerDocumentacionDocente.ToolTipText = "Ver documentación del docente"
        Me.uxColumnVerDocumentacionDocente.Width = 30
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
        DataGridViewCellStyle7.NullValue = Nothing
        Me.uxColumnDireccionDocente.DefaultCellStyle = DataGridViewCellStyle7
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
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.uxColumnCpDocente.DefaultCellStyle = DataGridViewCellStyle8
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
        'uxColumnObservacionesDocumentacionDocente
        '
        Me.uxColumnObservacionesDocumentacionDocente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.uxColumnObservacionesDocumentacionDocente.DataPropertyName = "ObservacionesDocumentacion"
        Me.uxColumnObservacionesDocumentacionDocente.HeaderText = "Observaciones de la documentación"
        Me.uxColumnObservacionesDocumentacionDocente.Name = "uxColumnObservacionesDocumentacionDocente"
        Me.uxColumnObservacionesDocumentacionDocente.ReadOnly = True
        '
        'uxMenuGridDocentes
        '
        Me.uxMenuGridDocentes.AllowMerge = False
        Me.uxMenuGridDocentes.DataTableTodo = Nothing
        Me.uxMenuGridDocentes.Grid = Me.uxgrdDocentes
        Me.uxMenuGridDocentes.Name = "MenuGrid2"
        Me.uxMenuGridDocentes.Size = New System.Drawing.Size(61, 4)
        '
        'uxToolStripAlumnosSeleccionados
        '
        Me.uxToolStripAlumnosSeleccionados.BackgroundImage = CType(resources.GetObject("uxToolStripAlumnosSeleccionados.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripAlumnosSeleccionados.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripAlumnosSeleccionados.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripAlumnosSeleccionados.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripAlumnosSeleccionados.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida, Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida, Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida, Me.uxToolStripButtonAlumnosTodaSeleccionadaOk, Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar, Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada})
        Me.uxToolStripAlumnosSeleccionados.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripAlumnosSeleccionados.Location = New System.Drawing.Point(3, 0)
        Me.uxToolStripAlumnosSeleccionados.Name = "uxToolStripAlumnosSeleccionados"
        Me.uxToolStripAlumnosSeleccionados.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripAlumnosSeleccionados.Size = New System.Drawing.Size(147, 27)
        Me.uxToolStripAlumnosSeleccionados.TabIndex = 15
        Me.uxToolStripAlumnosSeleccionados.Text = "Alumnos seleccionados"
        '
        'uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida
        '
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.AutoSize = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.AutoToolTip = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.Name = "uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.Text = "PuntoRojo16"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.ToolTipText = "Alumnos: toda la documentación seleccionada a ""No recibida"""
        '
        'uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida
        '
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.AutoSize = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.AutoToolTip = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.Name = "uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.Text = "PuntoVerdeClaro16"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.ToolTipText = "Alumnos: toda la documentación seleccionada a ""No requerida"""
        '
        'uxToolStripButtonAlumnosTodaSeleccionadaRecibida
        '
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.AutoSize = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.AutoToolTip = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.Name = "uxToolStripButtonAlumnosTodaSeleccionadaRecibida"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.Text = "PuntoNaranja16"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.ToolTipText = "Alumnos: toda la documentación seleccionada a ""Recibida"""
        '
        'uxToolStripButtonAlumnosTodaSeleccionadaOk
        '
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.AutoSize = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.AutoToolTip = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.Name = "uxToolStripButtonAlumnosTodaSeleccionadaOk"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.Text = "PuntoVerde16"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.ToolTipText = "Alumnos: toda la documentación seleccionada a ""OK"""
        '
        'uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar
        '
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.AutoSize = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.AutoToolTip = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.Name = "uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.Text = "PuntoRojo16"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.ToolTipText = "Alumnos: toda la documentación seleccionada a ""KO / Pendiente de reclamar"""
        '
        'uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada
        '
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.AutoSize = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.AutoToolTip = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.Name = "uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.Text = "PuntoRojoAnaranjado16"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.ToolTipText = "Alumnos: toda la documentación seleccionada a ""KO / Reclamada"""
        '
        'uxToolStripMailSms
        '
        Me.uxToolStripMailSms.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripMailSms.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripMailSms.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripMailSms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonEnviarMail, Me.uxToolStripButtonEnviarSms, Me.uxToolStripButtonControlEnvio, Me.uxToolStripButtonEnviosAlumno, Me.uxToolStripButtonAvisoEncuesta})
        Me.uxToolStripMailSms.Location = New System.Drawing.Point(150, 0)
        Me.uxToolStripMailSms.Name = "uxToolStripMailSms"
        Me.uxToolStripMailSms.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripMailSms.Size = New System.Drawing.Size(119, 27)
        Me.uxToolStripMailSms.TabIndex = 17
        Me.uxToolStripMailSms.Text = "Mail/Sms"
        '
        'uxToolStripButtonEnviarMail
        '
        Me.uxToolStripButtonEnviarMail.AutoSize = False
        Me.uxToolStripButtonEnviarMail.AutoToolTip = False
        Me.uxToolStripButtonEnviarMail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEnviarMail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEnviarMail.Name = "uxToolStripButtonEnviarMail"
        Me.uxToolStripButtonEnviarMail.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEnviarMail.Text = "MailSalida16"
        Me.uxToolStripButtonEnviarMail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonEnviarMail.ToolTipText = "Enviar Mail"
        '
        'uxToolStripButtonEnviarSms
        '
        Me.uxToolStripButtonEnviarSms.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEnviarSms.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEnviarSms.Name = "uxToolStripButtonEnviarSms"
        Me.uxToolStripButtonEnviarSms.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonEnviarSms.Text = "SMS16"
        Me.uxToolStripButtonEnviarSms.ToolTipText = "Enviar Sms"
        '
        'uxToolStripButtonControlEnvio
        '
        Me.uxToolStripButtonControlEnvio.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonControlEnvio.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonControlEnvio.Name = "uxToolStripButtonControlEnvio"
        Me.uxToolStripButtonControlEnvio.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonControlEnvio.Text = "Ampliar16"
        Me.uxToolStripButtonControlEnvio.ToolTipText = "Control de envíos"
        '
        'uxToolStripButtonEnviosAlumno
        '
        Me.uxToolStripButtonEnviosAlumno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEnviosAlumno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEnviosAlumno.Name = "uxToolStripButtonEnviosAlumno"
        Me.uxToolStripButtonEnviosAlumno.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonEnviosAlumno.Tag = ""
        Me.uxToolStripButtonEnviosAlumno.Text = "Contacto16"
        Me.uxToolStripButtonEnviosAlumno.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonEnviosAlumno.ToolTipText = "Envíos al alumno seleccionado"
        '
        'uxToolStripButtonAvisoEncuesta
        '
        Me.uxToolStripButtonAvisoEncuesta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAvisoEncuesta.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAvisoEncuesta.Name = "uxToolStripButtonAvisoEncuesta"
        Me.uxToolStripButtonAvisoEncuesta.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonAvisoEncuesta.Tag = ""
        Me.uxToolStripButtonAvisoEncuesta.Text = "MailSalidaAzul16"
        Me.uxToolStripButtonAvisoEncuesta.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonAvisoEncuesta.ToolTipText = "Enviar mail de realización de encuesta"
        '
        'uxToolStripCurso
        '
        Me.uxToolStripCurso.BackgroundImage = CType(resources.GetObject("uxToolStripCurso.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripCurso.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripCurso.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripCurso.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripCurso.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonEnviosDocumentacion, Me.uxToolStripButtonSalidaDocumentacionSolicitante, Me.uxToolStripButtonCursoTodoSi, Me.uxToolStripButtonCursoTodoNo, Me.uxToolStripButtonCursoTodoNR, Me.uxToolStripButtonCombinarPdf})
        Me.uxToolStripCurso.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripCurso.Location = New System.Drawing.Point(269, 0)
        Me.uxToolStripCurso.Name = "uxToolStripCurso"
        Me.uxToolStripCurso.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripCurso.Size = New System.Drawing.Size(147, 27)
        Me.uxToolStripCurso.TabIndex = 9
        Me.uxToolStripCurso.Text = sNombreTablaCurso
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
        Me.uxToolStripButtonCursoTodoSi.ToolTipText = "Curso: toda la documentación a ""Sí"""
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
        Me.uxToolStripButtonCursoTodoNo.ToolTipText = "Curso: toda la documentación a ""No"""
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
        Me.uxToolStripButtonCursoTodoNR.ToolTipText = "Curso: toda la documentación a ""N.r."""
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
        'uxToolStripLlamadas
        '
        Me.uxToolStripLlamadas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripLlamadas.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripLlamadas.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripLlamadas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonNuevaLlamada, Me.uxToolStripButtonTipoLlamadas, Me.uxToolStripButtonControlLlamadas})
        Me.uxToolStripLlamadas.Location = New System.Drawing.Point(416, 0)
        Me.uxToolStripLlamadas.Name = "uxToolStripLlamadas"
        Me.uxToolStripLlamadas.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripLlamadas.Size = New System.Drawing.Size(73, 27)
        Me.uxToolStripLlamadas.TabIndex = 16
        Me.uxToolStripLlamadas.Text = "Llamadas"
        '
        'uxToolStripButtonNuevaLlamada
        '
        Me.uxToolStripButtonNuevaLlamada.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonNuevaLlamada.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonNuevaLlamada.Name = "uxToolStripButtonNuevaLlamada"
        Me.uxToolStripButtonNuevaLlamada.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonNuevaLlamada.Text = "LlamadaNueva16"
        Me.uxToolStripButtonNuevaLlamada.ToolTipText = "Nueva llamada"
        '
        'uxToolStripButtonTipoLlamadas
        '
        Me.uxToolStripButtonTipoLlamadas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonTipoLlamadas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonTipoLlamadas.Name = "uxToolStripButtonTipoLlamadas"
        Me.uxToolStripButtonTipoLlamadas.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonTipoLlamadas.Text = "Llamada16"
        Me.uxToolStripButtonTipoLlamadas.ToolTipText = "Tipos de llamadas"
        '
        'uxToolStripButtonControlLlamadas
        '
        Me.uxToolStripButtonControlLlamadas.AutoSize = False
        Me.uxToolStripButtonControlLlamadas.AutoToolTip = False
        Me.uxToolStripButtonControlLlamadas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonControlLlamadas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonControlLlamadas.Name = "uxToolStripButtonControlLlamadas"
        Me.uxToolStripButtonControlLlamadas.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonControlLlamadas.Text = "Llamada16"
        Me.uxToolStripButtonControlLlamadas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonControlLlamadas.ToolTipText = "Control de llamadas"
        '
        'uxToolStripInspecciones
        '
        Me.uxToolStripInspecciones.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripInspecciones.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripInspecciones.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonInspeccionInem, Me.UXToolStripButtonInspeccionTelrivel})
        Me.uxToolStripInspecciones.Location = New System.Drawing.Point(489, 0)
        Me.uxToolStripInspecciones.Name = "uxToolStripInspecciones"
        Me.uxToolStripInspecciones.Size = New System.Drawing.Size(51, 27)
        Me.uxToolStripInspecciones.TabIndex = 12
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
        'uxToolStripArchivosDocumentacion
        '
        Me.uxToolStripArchivosDocumentacion.BackgroundImage = CType(resources.GetObject("uxToolStripArchivosDocumentacion.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripArchivosDocumentacion.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripArchivosDocumentacion.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripArchivosDocumentacion.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripArchivosDocumentacion.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonNuevoArchivoDocumentacion, Me.uxToolStripButtonVerArchivosDocumentacion, Me.uxToolStripButtonAbrirArchivosDocumentacion})
        Me.uxToolStripArchivosDocumentacion.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripArchivosDocumentacion.Location = New System.Drawing.Point(540, 0)
        Me.uxToolStripArchivosDocumentacion.Name = "uxToolStripArchivosDocumentacion"
        Me.uxToolStripArchivosDocumentacion.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripArchivosDocumentacion.Size = New System.Drawing.Size(75, 27)
        Me.uxToolStripArchivosDocumentacion.TabIndex = 19
        Me.uxToolStripArchivosDocumentacion.Text = "Archivos de documentación"
        '
        'uxToolStripButtonNuevoArchivoDocumentacion
        '
        Me.uxToolStripButtonNuevoArchivoDocumentacion.AutoSize = False
        Me.uxToolStripButtonNuevoArchivoDocumentacion.AutoToolTip = False
        Me.uxToolStripButtonNuevoArchivoDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonNuevoArchivoDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonNuevoArchivoDocumentacion.Name = "uxToolStripButtonNuevoArchivoDocumentacion"
        Me.uxToolStripButtonNuevoArchivoDocumentacion.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonNuevoArchivoDocumentacion.Text = "PresupuestoNuevo16"
        Me.uxToolStripButtonNuevoArchivoDocumentacion.ToolTipText = "Nuevo archivo de documentación"
        '
        'uxToolStripButtonVerArchivosDocumentacion
        '
        Me.uxToolStripButtonVerArchivosDocumentacion.AutoSize = False
        Me.uxToolStripButtonVerArchivosDocumentacion.AutoToolTip = False
        Me.uxToolStripButtonVerArchivosDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonVerArchivosDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonVerArchivosDocumentacion.Name = "uxToolStripButtonVerArchivosDocumentacion"
        Me.uxToolStripButtonVerArchivosDocumentacion.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonVerArchivosDocumentacion.Text = "Presupuesto16"
        Me.uxToolStripButtonVerArchivosDocumentacion.ToolTipText = "Ver archivos de documentación"
        '
        'uxToolStripButtonAbrirArchivosDocumentacion
        '
        Me.uxToolStripButtonAbrirArchivosDocumentacion.AutoSize = False
        Me.uxToolStripButtonAbrirArchivosDocumentacion.AutoToolTip = False
        Me.uxToolStripButtonAbrirArchivosDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAbrirArchivosDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAbrirArchivosDocumentacion.Name = "uxToolStripButtonAbrirArchivosDocumentacion"
        Me.uxToolStripButtonAbrirArchivosDocumentacion.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAbrirArchivosDocumentacion.Text = "Ver16"
        Me.uxToolStripButtonAbrirArchivosDocumentacion.ToolTipText = "Abrir archivos de documentación"
        '
        'uxToolStripArchivos
        '
        Me.uxToolStripArchivos.BackgroundImage = CType(resources.GetObject("uxToolStripArchivos.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripArchivos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripArchivos.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripArchivos.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripArchivos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonArchivosCursosAlumnos})
        Me.uxToolStripArchivos.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripArchivos.Location = New System.Drawing.Point(615, 0)
        Me.uxToolStripArchivos.Name = "uxToolStripArchivos"
        Me.uxToolStripArchivos.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripArchivos.Size = New System.Drawing.Size(27, 27)
        Me.uxToolStripArchivos.TabIndex = 18
        Me.uxToolStripArchivos.Text = "Archivos"
        '
        'uxToolStripButtonArchivosCursosAlumnos
        '
        Me.uxToolStripButtonArchivosCursosAlumnos.AutoSize = False
        Me.uxToolStripButtonArchivosCursosAlumnos.AutoToolTip = False
        Me.uxToolStripButtonArchivosCursosAlumnos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonArchivosCursosAlumnos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonArchivosCursosAlumnos.Name = "uxToolStripButtonArchivosCursosAlumnos"
        Me.uxToolStripButtonArchivosCursosAlumnos.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonArchivosCursosAlumnos.Text = "CarpetaAmarilla16"
        Me.uxToolStripButtonArchivosCursosAlumnos.ToolTipText = "Archivos de alumnos curso"
        '
        'uxToolStripEmpresas
        '
        Me.uxToolStripEmpresas.BackgroundImage = CType(resources.GetObject("uxToolStripEmpresas.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripEmpresas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripEmpresas.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripEmpresas.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripEmpresas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonEmpresasCurso, Me.uxToolStripButtonEmpresasPlan, Me.uxToolStripButtonEmpresasTodoSi, Me.uxToolStripButtonEmpresasTodoNo, Me.uxToolStripButtonEmpresasTodoNR})
        Me.uxToolStripEmpresas.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripEmpresas.Location = New System.Drawing.Point(642, 0)
        Me.uxToolStripEmpresas.Name = "uxToolStripEmpresas"
        Me.uxToolStripEmpresas.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripEmpresas.Size = New System.Drawing.Size(123, 27)
        Me.uxToolStripEmpresas.TabIndex = 11
        Me.uxToolStripEmpresas.Text = sNombreTablaEmpresas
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
        Me.uxToolStripButtonEmpresasTodoSi.ToolTipText = "Empresas: toda la documentación a ""Sí"""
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
        Me.uxToolStripButtonEmpresasTodoNo.ToolTipText = "Empresas: toda la documentación a ""No"""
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
        Me.uxToolStripButtonEmpresasTodoNR.ToolTipText = "Empresas: toda la documentación a ""N.r."""
        '
        'uxToolStripDocentes
        '
        Me.uxToolStripDocentes.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripDocentes.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripDocentes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonAsignarDocente, Me.uxToolStripButtonModificarDocente, Me.uxToolStripButtonDocentesTodoSi, Me.uxToolStripButtonDocentesTodoNo, Me.uxToolStripButtonDocentesTodoNR})
        Me.uxToolStripDocentes.Location = New System.Drawing.Point(765, 0)
        Me.uxToolStripDocentes.Name = "uxToolStripDocentes"
        Me.uxToolStripDocentes.Size = New System.Drawing.Size(123, 27)
        Me.uxToolStripDocentes.TabIndex = 14
        Me.uxToolStripDocentes.Text = sNombreTablaDocentes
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
        Me.uxToolStripButtonDocentesTodoSi.ToolTipText = "Docentes: toda la documentación a ""Sí"""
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
        Me.uxToolStripButtonDocentesTodoNo.ToolTipText = "Docentes: toda la documentación a ""No"""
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
        Me.uxToolStripButtonDocentesTodoNR.ToolTipText = "Docentes toda la documentación a ""N.r."""
        '
        'uxToolStripAlumnos
        '
        Me.uxToolStripAlumnos.BackgroundImage = CType(resources.GetObject("uxToolStripAlumnos.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripAlumnos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripAlumnos.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripAlumnos.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripAlumnos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonAsignarAlumno, Me.uxToolStripButtonModificarAlumno, Me.uxToolStripButtonModificarAlumnoCurso, Me.uxToolStripButtonEliminarAlumnoCurso, Me.uxToolStripButtonEstadoFinalAlumno, Me.uxToolStripButtonEstadoFinalTodosAlumnos, Me.uxToolStripButtonBloqueoTodosAlumnos, Me.uxToolStripButtonBloqueoAlumno, Me.uxToolStripButtonBloqueoAlumnoCurso, Me.uxToolStripButtonEnviosDocumentacionAlumnos, Me.uxToolStripButtonExcelInformeSolicitudVidalaboral, Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados, Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN, Me.uxToolStripButtonAlumnosTodoSi, Me.uxToolStripButtonAlumnosTodoNo, Me.uxToolStripButtonAlumnosTodoNR})
        Me.uxToolStripAlumnos.Location = New System.Drawing.Point(888, 0)
        Me.uxToolStripAlumnos.Name = "uxToolStripAlumnos"
        Me.uxToolStripAlumnos.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripAlumnos.Size = New System.Drawing.Size(206, 27)
        Me.uxToolStripAlumnos.TabIndex = 10
        Me.uxToolStripAlumnos.Text = sNombreTablaAlumnos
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
        Me.uxToolStripButtonEstadoFinalAlumno.ToolTipText = "Estado final de los alumnos seleccionados"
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
        'uxToolStripButtonEnviosDocumentacionAlumnos
        '
        Me.uxToolStripButtonEnviosDocumentacionAlumnos.AutoSize = False
        Me.uxToolStripButtonEnviosDocumentacionAlumnos.AutoToolTip = False
        Me.uxToolStripButtonEnviosDocumentacionAlumnos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEnviosDocumentacionAlumnos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEnviosDocumentacionAlumnos.Name = "uxToolStripButtonEnviosDocumentacionAlumnos"
        Me.uxToolStripButtonEnviosDocumentacionAlumnos.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEnviosDocumentacionAlumnos.Text = "Correo16"
        Me.uxToolStripButtonEnviosDocumentacionAlumnos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonEnviosDocumentacionAlumnos.ToolTipText = "Envíos de documentación de alumno"
        '
        'uxToolStripButtonExcelInformeSolicitudVidalaboral
        '
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.AutoSize = False
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.AutoToolTip = False
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.Name = "uxToolStripButtonExcelInformeSolicitudVidalaboral"
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.Text = "Excel16"
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.ToolTipText = "Informe de solicitud de vida laboral (todos)"
        '
        'uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados
        '
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.AutoSize = False
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.AutoToolTip = False
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.Name = "uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados"
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.Text = "Excel16"
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.ToolTipText = "Informe de solicitud de vida laboral (sólo empleados)"
        '
        'uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN
        '
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.AutoSize = False
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.AutoToolTip = False
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.Name = "uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN"
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.Text = "Excel16"
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.ToolTipText = "Informe de solicitud de vida laboral (CYLAREN)"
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
        Me.uxToolStripButtonAlumnosTodoSi.ToolTipText = "Alumnos: toda la documentación a ""Sí"""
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
        Me.uxToolStripButtonAlumnosTodoNo.ToolTipText = "Alumnos: toda la documentación a ""No"""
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
        Me.uxToolStripButtonAlumnosTodoNR.ToolTipText = "Alumnos: toda la documentación a ""N.r."""
        '
        'uxToolStripGeneral
        '
        Me.uxToolStripGeneral.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripGeneral.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonDocumentacionAlumno, Me.uxToolStripButtonDocumentacionTodosAlumnos, Me.uxToolStripButtonVisualizadorDocumentacionAlumno, Me.uxToolStripButtonDocumentacionDocente, Me.uxToolStripButtonDocumentacionCurso, Me.uxToolStripButtonDocumentacionElearning, Me.uxToolStripButtonDocumentacionEmpresa, Me.uxToolStripButtonDocumentacionTodasEmpresas, Me.uxToolStripButtonGuardar, Me.uxToolStripButtonSalir})
        Me.uxToolStripGeneral.Location = New System.Drawing.Point(1094, 0)
        Me.uxToolStripGeneral.Name = "uxToolStripGeneral"
        Me.uxToolStripGeneral.Size = New System.Drawing.Size(50, 27)
        Me.uxToolStripGeneral.TabIndex = 13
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
        'uxlblInformacionEnvios
        '
        Me.uxlblInformacionEnvios.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblInformacionEnvios.BackColor = System.Drawing.SystemColors.Control
        Me.uxlblInformacionEnvios.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxlblInformacionEnvios.Location = New System.Drawing.Point(331, 151)
        Me.uxlblInformacionEnvios.Name = "uxlblInformacionEnvios"
        Me.uxlblInformacionEnvios.Size = New System.Drawing.Size(483, 16)
        Me.uxlblInformacionEnvios.TabIndex = 4
        Me.uxlblInformacionEnvios.Text = "Información envíos"
        Me.uxlblInformacionEnvios.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.uxlblInformacionEnvios.Visible = False
        '
        'uxProgressBar
        '
        Me.uxProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxProgressBar.Location = New System.Drawing.Point(331, 170)
        Me.uxProgressBar.Name = "uxProgressBar"
        Me.uxProgressBar.Size = New System.Drawing.Size(483, 16)
        Me.uxProgressBar.TabIndex = 5
        Me.uxProgressBar.Value = 1
        Me.uxProgressBar.Visible = False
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
        'uxColumnIdCursoGridAlumnos
        '
        Me.uxColumnIdCursoGridAlumnos.DataPropertyName = "IdCurso"
        Me.uxColumnIdCursoGridAlumnos.HeaderText = "IdCurso"
        Me.uxColumnIdCursoGridAlumnos.Name = "uxColumnIdCursoGridAlumnos"
        Me.uxColumnIdCursoGridAlumnos.ReadOnly = True
        Me.uxColumnIdCursoGridAlumnos.Visible = False
        '
        'uxColumnIdTipoEstadoCertificacionCurso
        '
        Me.uxColumnIdTipoEstadoCertificacionCurso.DataPropertyName = "IdTipoEstadoCertificacionCurso"
        Me.uxColumnIdTipoEstadoCertificacionCurso.HeaderText = "IdTipoEstadoCertificacionCurso"
        Me.uxColumnIdTipoEstadoCertificacionCurso.Name = "uxColumnIdTipoEstadoCertificacionCurso"
        Me.uxColumnIdTipoEstadoCertificacionCurso.ReadOnly = True
        Me.uxColumnIdTipoEstadoCertificacionCurso.Visible = False
        '
        'uxColumnVerDocumentacionAlumno
        '
        Me.uxColumnVerDocumentacionAlumno.DataPropertyName = "VerDocumentacion"
        Me.uxColumnVerDocumentacionAlumno.HeaderText = "Ver"
        Me.uxColumnVerDocumentacionAlumno.Name = "uxColumnVerDocumentacionAlumno"
        Me.uxColumnVerDocumentacionAlumno.ReadOnly = True
        Me.uxColumnVerDocumentacionAlumno.ToolTipText = "Ver documentación del alumno"
        Me.uxColumnVerDocumentacionAlumno.Width = 30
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
        DataGridViewCellStyle1.NullValue = Nothing
        Me.uxColumnDireccionAlumno.DefaultCellStyle = DataGridViewCellStyle1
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
        'uxColumnTelefonoAlumnoCurso
        '
        Me.uxColumnTelefonoAlumnoCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnTelefonoAlumnoCurso.DataPropertyName = "TelefonoAlumnoCurso"
        Me.uxColumnTelefonoAlumnoCurso.HeaderText = "Teléfono"
        Me.uxColumnTelefonoAlumnoCurso.Name = "uxColumnTelefonoAlumnoCurso"
        '
        'uxColumnEmailAlumno
        '
        Me.uxColumnEmailAlumno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEmailAlumno.DataPropertyName = "EmailAlumno"
        Me.uxColumnEmailAlumno.HeaderText = "Email"
        Me.uxColumnEmailAlumno.Name = "uxColumnEmailAlumno"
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
        'uxColumnAluFinalizado
        '
        Me.uxColumnAluFinalizado.DataPropertyName = "AluFinalizado"
        Me.uxColumnAluFinalizado.HeaderText = "AluFinalizado"
        Me.uxColumnAluFinalizado.Name = "uxColumnAluFinalizado"
        Me.uxColumnAluFinalizado.ReadOnly = True
        Me.uxColumnAluFinalizado.Visible = False
        '
        'uxColumnNoValido
        '
        Me.uxColumnNoValido.DataPropertyName = "NoValido"
        Me.uxColumnNoValido.HeaderText = "NoValido"
        Me.uxColumnNoValido.Name = "uxColumnNoValido"
        Me.uxColumnNoValido.ReadOnly = True
        Me.uxColumnNoValido.Visible = False
        '
        'uxColumnEstadoFinalTelrivel
        '
        Me.uxColumnEstadoFinalTelrivel.DataPropertyName = "EstadoFinalTelrivel"
        Me.uxColumnEstadoFinalTelrivel.HeaderText = "EstadoFinalTelrivel"
        Me.uxColumnEstadoFinalTelrivel.Name = "uxColumnEstadoFinalTelrivel"
        Me.uxColumnEstadoFinalTelrivel.ReadOnly = True
        Me.uxColumnEstadoFinalTelrivel.Visible = False
        '
        'uxColumnEstadoFormativoTeoria
        '
        Me.uxColumnEstadoFormativoTeoria.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEstadoFormativoTeoria.DataPropertyName = "EstadoFormativoTeoria"
        Me.uxColumnEstadoFormativoTeoria.HeaderText = "Est. form. teoría"
        Me.uxColumnEstadoFormativoTeoria.Name = "uxColumnEstadoFormativoTeoria"
        Me.uxColumnEstadoFormativoTeoria.ReadOnly = True
        '
        'uxColumnEstadoFinalTeoria
        '
        Me.uxColumnEstadoFinalTeoria.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEstadoFinalTeoria.DataPropertyName = "EstadoFinalTeoria"
        Me.uxColumnEstadoFinalTeoria.HeaderText = "Est. final teoría"
        Me.uxColumnEstadoFinalTeoria.Name = "uxColumnEstadoFinalTeoria"
        Me.uxColumnEstadoFinalTeoria.ReadOnly = True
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
        'uxColumnEstadoFinal
        '
        Me.uxColumnEstadoFinal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEstadoFinal.DataPropertyName = "EstadoFinal"
        Me.uxColumnEstadoFinal.HeaderText = "Est. final"
        Me.uxColumnEstadoFinal.Name = "uxColumnEstadoFinal"
        Me.uxColumnEstadoFinal.ReadOnly = True
        Me.uxColumnEstadoFinal.Width = 70
        '
        'uxColumnExcesoTexto
        '
        Me.uxColumnExcesoTexto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnExcesoTexto.DataPropertyName = "ExcesoTexto"
        Me.uxColumnExcesoTexto.HeaderText = "Exceso"
        Me.uxColumnExcesoTexto.Name = "uxColumnExcesoTexto"
        Me.uxColumnExcesoTexto.ReadOnly = True
        Me.uxColumnExcesoTexto.Width = 60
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
        'uxColumnObservacionesDocumentacion
        '
        Me.uxColumnObservacionesDocumentacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnObservacionesDocumentacion.DataPropertyName = "ObservacionesDocumentacion"
        Me.uxColumnObservacionesDocumentacion.HeaderText = "Observaciones de la  documentación"
        Me.uxColumnObservacionesDocumentacion.Name = "uxColumnObservacionesDocumentacion"
        Me.uxColumnObservacionesDocumentacion.ReadOnly = True
        '
        'uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS
        '
        Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS.DataPropertyName = "FechaEnvioInformeSolicitudVidaLaboralTSS"
        Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS.HeaderText = "Fecha de envío a la TSS"
        Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS.Name = "uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS"
        Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS.ReadOnly = True
        Me.uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS.Width = 120
        '
        'uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS
        '
        Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS.DataPropertyName = "FechaDevolucionInformeSolicitudVidaLaboralTSS"
        Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS.HeaderText = "Fecha de devolución de la TSS"
        Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS.Name = "uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS"
        Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS.ReadOnly = True
        Me.uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS.Width = 130
        '
        'DocumentacionPresencialControlDetalleForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1144, 830)
        Me.Controls.Add(Me.uxlblInformacionEnvios)
        Me.Controls.Add(Me.uxProgressBar)
        Me.Controls.Add(Me.uxToolStripContainer)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionNotificaciones.CampoDescripcionRegistro = Nothing
        Me.InformacionNotificaciones.CampoIdIdentidad = Nothing
        Me.InformacionNotificaciones.CampoIdRegistro = Nothing
        Me.InformacionNotificaciones.CampoIdSociedad = Nothing
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "DocumentacionPresencialControlDetalleForm"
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
        Me.uxToolStripAlumnosSeleccionados.ResumeLayout(False)
        Me.uxToolStripAlumnosSeleccionados.PerformLayout()
        Me.uxToolStripMailSms.ResumeLayout(False)
        Me.uxToolStripMailSms.PerformLayout()
        Me.uxToolStripCurso.ResumeLayout(False)
        Me.uxToolStripCurso.PerformLayout()
        Me.uxToolStripLlamadas.ResumeLayout(False)
        Me.uxToolStripLlamadas.PerformLayout()
        Me.uxToolStripInspecciones.ResumeLayout(False)
        Me.uxToolStripInspecciones.PerformLayout()
        Me.uxToolStripArchivosDocumentacion.ResumeLayout(False)
        Me.uxToolStripArchivosDocumentacion.PerformLayout()
        Me.uxToolStripArchivos.ResumeLayout(False)
        Me.uxToolStripArchivos.PerformLayout()
        Me.uxToolStripEmpresas.ResumeLayout(False)
        Me.uxToolStripEmpresas.PerformLayout()
        Me.uxToolStripDocentes.ResumeLayout(False)
        Me.uxToolStripDocentes.PerformLayout()
        Me.uxToolStripAlumnos.ResumeLayout(False)
        Me.uxToolStripAlumnos.PerformLayout()
        Me.uxToolStripGeneral.ResumeLayout(False)
        Me.uxToolStripGeneral.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
