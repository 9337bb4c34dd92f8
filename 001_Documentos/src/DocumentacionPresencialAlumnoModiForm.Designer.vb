<global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentacionPresencialAlumnoModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi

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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim ToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim ToolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim ToolTipRow3 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim ToolTipRow4 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim ToolTipRow5 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Me.uxbtnGuardar = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxbtnModificarFechasTSS = New System.Windows.Forms.Button
        Me.uxgbxDocumentos = New System.Windows.Forms.GroupBox
        Me.uxgrdDocumentos = New System.Windows.Forms.DataGridView
        Me.uxColumnIdDocumento = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnRecibido = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDocumentacionPnl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDocumentacionPnlTexto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoDocumentacion = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.uxColumnHistorico = New System.Windows.Forms.DataGridViewImageColumn
        Me.uxColumnDesconexion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxcmbCausaRetraso = New System.Windows.Forms.ComboBox
        Me.uxgbxDiplomas = New System.Windows.Forms.GroupBox
        Me.uxlblFechaDescargaDiploma = New System.Windows.Forms.Label
        Me.uxpckFechaDescargaDiploma = New System.Windows.Forms.DateTimePicker
        Me.uxlblFechaOrden = New System.Windows.Forms.Label
        Me.uxlblCausaRetrasoDiploma = New System.Windows.Forms.Label
        Me.uxpckFechaOrden = New System.Windows.Forms.DateTimePicker
        Me.uxlblObservaciones = New System.Windows.Forms.Label
        Me.uxtxtObservaciones = New System.Windows.Forms.TextBox
        Me.uxgbxEntrega = New System.Windows.Forms.GroupBox
        Me.uxgbxComprobacionEntrega = New System.Windows.Forms.GroupBox
        Me.uxlblValoracion = New System.Windows.Forms.Label
        Me.uxchkDocumentacionComprobada = New System.Windows.Forms.CheckBox
        Me.uxblbUltimaComprobacion = New System.Windows.Forms.Label
        Me.uxcmbValoracion = New System.Windows.Forms.ComboBox
        Me.uxpckUltimaComprobacion = New System.Windows.Forms.DateTimePicker
        Me.uxpckUltimaEntrega = New System.Windows.Forms.DateTimePicker
        Me.uxlblCausaRetrasoDocumentacion = New System.Windows.Forms.Label
        Me.uxbtnEnvios = New System.Windows.Forms.Button
        Me.uxgbxSolicitudVidaLaboral = New System.Windows.Forms.GroupBox
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS = New Recursos.LabelDate
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS = New Recursos.LabelDate
        Me.uxgbxDocumentos.SuspendLayout()
        CType(Me.uxgrdDocumentos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbxDiplomas.SuspendLayout()
        Me.uxgbxEntrega.SuspendLayout()
        Me.uxgbxComprobacionEntrega.SuspendLayout()
        Me.uxgbxSolicitudVidaLaboral.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(617, 692)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnGuardar.TabIndex = 8
        Me.uxbtnGuardar.Tag = "Guardar"
        Me.uxbtnGuardar.Text = "Guardar"
        Me.uxbtnGuardar.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.Location = New System.Drawing.Point(683, 692)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 9
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxbtnModificarFechasTSS
        '
        Me.uxbtnModificarFechasTSS.Location = New System.Drawing.Point(230, 12)
        Me.uxbtnModificarFechasTSS.Name = "uxbtnModificarFechasTSS"
        Me.uxbtnModificarFechasTSS.Size = New System.Drawing.Size(30, 26)
        Me.uxbtnModificarFechasTSS.TabIndex = 6
        Me.uxbtnModificarFechasTSS.Tag = "CambiarContrasena16"
        Me.uxbtnModificarFechasTSS.UseVisualStyleBackColor = True
        '
        'uxgbxDocumentos
        '
        Me.uxgbxDocumentos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxDocumentos.Controls.Add(Me.uxgrdDocumentos)
        Me.uxgbxDocumentos.Location = New System.Drawing.Point(12, 12)
        Me.uxgbxDocumentos.Name = "uxgbxDocumentos"
        Me.uxgbxDocumentos.Size = New System.Drawing.Size(731, 463)
        Me.uxgbxDocumentos.TabIndex = 0
        Me.uxgbxDocumentos.TabStop = False
        Me.uxgbxDocumentos.Text = "Datos de la documentación"
        '
        'uxgrdDocumentos
        '
        Me.uxgrdDocumentos.AllowUserToAddRows = False
        Me.uxgrdDocumentos.AllowUserToDeleteRows = False
        Me.uxgrdDocumentos.AllowUserToResizeRows = False
        Me.uxgrdDocumentos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdDocumentos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.uxgrdDocumentos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrdDocumentos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdDocumento, Me.uxColumnIdCurso, Me.uxColumnRecibido, Me.uxColumnDocumentacionPnl, Me.uxColumnDocumentacionPnlTexto, Me.uxColumnNombre, Me.uxColumnEstadoDocumentacion, Me.uxColumnHistorico, Me.uxColumnDesconexion})
        Me.uxgrdDocumentos.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdDocumentos.Location = New System.Drawing.Point(6, 20)
        Me.uxgrdDocumentos.Name = "uxgrdDocumentos"
        Me.uxgrdDocumentos.Size = New System.Drawing.Size(719, 437)
        Me.uxgrdDocumentos.TabIndex = 0
        '
        'uxColumnIdDocumento
        '
        Me.uxColumnIdDocumento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdDocumento.DataPropertyName = "iddocumentacionnecesariacurso"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.uxColumnIdDocumento.DefaultCellStyle = DataGridViewCellStyle1
        Me.uxColumnIdDocumento.HeaderText = "IdDocumento"
        Me.uxColumnIdDocumento.Name = "uxColumnIdDocumento"
        Me.uxColumnIdDocumento.Visible = False
        '
        'uxColumnIdCurso
        '
        Me.uxColumnIdCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdCurso.DataPropertyName = "IdCurso"
        Me.uxColumnIdCurso.HeaderText = "IdCurso"
        Me.uxColumnIdCurso.Name = "uxColumnIdCurso"
        Me.uxColumnIdCurso.Visible = False
        '
        'uxColumnRecibido
        '
        Me.uxColumnRecibido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnRecibido.DataPropertyName = "recibido"
        Me.uxColumnRecibido.HeaderText = "Recibido"
        Me.uxColumnRecibido.Name = "uxColumnRecibido"
        Me.uxColumnRecibido.Visible = False
        '
        'uxColumnDocumentacionPnl
        '
        Me.uxColumnDocumentacionPnl.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDocumentacionPnl.DataPropertyName = "DocumentacionPnl"
        Me.uxColumnDocumentacionPnl.HeaderText = "DocumentacionPnl"
        Me.uxColumnDocumentacionPnl.Name = "uxColumnDocumentacionPnl"
        Me.uxColumnDocumentacionPnl.ReadOnly = True
        Me.uxColumnDocumentacionPnl.Visible = False
        Me.uxColumnDocumentacionPnl.Width = 40
        '
        'uxColumnDocumentacionPnlTexto
        '
        Me.uxColumnDocumentacionPnlTexto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDocumentacionPnlTexto.DataPropertyName = "DocumentacionPnlTexto"
        Me.uxColumnDocumentacionPnlTexto.HeaderText = "De PNL"
        Me.uxColumnDocumentacionPnlTexto.Name = "uxColumnDocumentacionPnlTexto"
        Me.uxColumnDocumentacionPnlTexto.Width = 65
        '
        'uxColumnNombre
        '
        Me.uxColumnNombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombre.DataPropertyName = "nombre"
        Me.uxColumnNombre.FillWeight = 50.0!
        Me.uxColumnNombre.HeaderText = "Documento"
        Me.uxColumnNombre.Name = "uxColumnNombre"
        Me.uxColumnNombre.ReadOnly = True
        Me.uxColumnNombre.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnNombre.Width = 385
        '
        'uxColumnEstadoDocumentacion
        '
        Me.uxColumnEstadoDocumentacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEstadoDocumentacion.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.uxColumnEstadoDocumentacion.HeaderText = "Estado"
        Me.uxColumnEstadoDocumentacion.Name = "uxColumnEstadoDocumentacion"
        Me.uxColumnEstadoDocumentacion.Width = 150
        '
        'uxColumnHistorico
        '
        Me.uxColumnHistorico.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnHistorico.HeaderText = "Histórico"
        Me.uxColumnHistorico.Name = "uxColumnHistorico"
        Me.uxColumnHistorico.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnHistorico.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.uxColumnHistorico.Width = 55
        '
        'uxColumnDesconexion
        '
        Me.uxColumnDesconexion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDesconexion.DataPropertyName = "Desconexion"
        Me.uxColumnDesconexion.HeaderText = "Desconexion"
        Me.uxColumnDesconexion.Name = "uxColumnDesconexion"
        Me.uxColumnDesconexion.Visible = False
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxcmbCausaRetraso
        '
        Me.uxcmbCausaRetraso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbCausaRetraso.DropDownWidth = 500
        Me.uxcmbCausaRetraso.FormattingEnabled = True
        Me.uxErrorProvider.SetIconAlignment(Me.uxcmbCausaRetraso, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.uxcmbCausaRetraso.Location = New System.Drawing.Point(140, 42)
        Me.uxcmbCausaRetraso.Name = "uxcmbCausaRetraso"
        Me.uxcmbCausaRetraso.Size = New System.Drawing.Size(371, 21)
        Me.uxcmbCausaRetraso.TabIndex = 5
        Me.uxcmbCausaRetraso.Visible = False
        '
        'uxgbxDiplomas
        '
        Me.uxgbxDiplomas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxDiplomas.Controls.Add(Me.uxlblFechaDescargaDiploma)
        Me.uxgbxDiplomas.Controls.Add(Me.uxpckFechaDescargaDiploma)
        Me.uxgbxDiplomas.Controls.Add(Me.uxlblFechaOrden)
        Me.uxgbxDiplomas.Controls.Add(Me.uxlblCausaRetrasoDiploma)
        Me.uxgbxDiplomas.Controls.Add(Me.uxcmbCausaRetraso)
        Me.uxgbxDiplomas.Controls.Add(Me.uxpckFechaOrden)
        Me.uxgbxDiplomas.Location = New System.Drawing.Point(12, 477)
        Me.uxgbxDiplomas.Name = "uxgbxDiplomas"
        Me.uxgbxDiplomas.Size = New System.Drawing.Size(517, 71)
        Me.uxgbxDiplomas.TabIndex = 1
        Me.uxgbxDiplomas.TabStop = False
        Me.uxgbxDiplomas.Text = "Diplomas "
        '
        'uxlblFechaDescargaDiploma
        '
        Me.uxlblFechaDescargaDiploma.AutoSize = True
        Me.uxlblFechaDescargaDiploma.Location = New System.Drawing.Point(240, 19)
        Me.uxlblFechaDescargaDiploma.Name = "uxlblFechaDescargaDiploma"
        Me.uxlblFechaDescargaDiploma.Size = New System.Drawing.Size(103, 13)
        Me.uxlblFechaDescargaDiploma.TabIndex = 2
        Me.uxlblFechaDescargaDiploma.Text = "F. descarga diploma"
        '
        'uxpckFechaDescargaDiploma
        '
        Me.uxpckFechaDescargaDiploma.Checked = False
        Me.uxpckFechaDescargaDiploma.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaDescargaDiploma.Location = New System.Drawing.Point(349, 15)
        Me.uxpckFechaDescargaDiploma.Name = "uxpckFechaDescargaDiploma"
        Me.uxpckFechaDescargaDiploma.ShowCheckBox = True
        Me.uxpckFechaDescargaDiploma.Size = New System.Drawing.Size(94, 21)
        Me.uxpckFechaDescargaDiploma.TabIndex = 3
        '
        'uxlblFechaOrden
        '
        Me.uxlblFechaOrden.AutoSize = True
        Me.uxlblFechaOrden.Location = New System.Drawing.Point(6, 19)
        Me.uxlblFechaOrden.Name = "uxlblFechaOrden"
        Me.uxlblFechaOrden.Size = New System.Drawing.Size(128, 13)
        Me.uxlblFechaOrden.TabIndex = 0
        Me.uxlblFechaOrden.Text = "F. orden entrega diploma"
        '
        'uxlblCausaRetrasoDiploma
        '
        Me.uxlblCausaRetrasoDiploma.AutoSize = True
        Me.uxlblCausaRetrasoDiploma.Location = New System.Drawing.Point(6, 45)
        Me.uxlblCausaRetrasoDiploma.Name = "uxlblCausaRetrasoDiploma"
        Me.uxlblCausaRetrasoDiploma.Size = New System.Drawing.Size(75, 13)
        Me.uxlblCausaRetrasoDiploma.TabIndex = 4
        Me.uxlblCausaRetrasoDiploma.Text = "Causa retraso"
        Me.uxlblCausaRetrasoDiploma.Visible = False
        '
        'uxpckFechaOrden
        '
        Me.uxpckFechaOrden.Checked = False
        Me.uxpckFechaOrden.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaOrden.Location = New System.Drawing.Point(140, 15)
        Me.uxpckFechaOrden.Name = "uxpckFechaOrden"
        Me.uxpckFechaOrden.ShowCheckBox = True
        Me.uxpckFechaOrden.Size = New System.Drawing.Size(94, 21)
        Me.uxpckFechaOrden.TabIndex = 1
        '
        'uxlblObservaciones
        '
        Me.uxlblObservaciones.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlblObservaciones.AutoSize = True
        Me.uxlblObservaciones.Location = New System.Drawing.Point(12, 597)
        Me.uxlblObservaciones.Name = "uxlblObservaciones"
        Me.uxlblObservaciones.Size = New System.Drawing.Size(179, 13)
        Me.uxlblObservaciones.TabIndex = 2
        Me.uxlblObservaciones.Text = "Observaciones de la documentación"
        '
        'uxtxtObservaciones
        '
        Me.uxtxtObservaciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtObservaciones.Location = New System.Drawing.Point(12, 613)
        Me.uxtxtObservaciones.Multiline = True
        Me.uxtxtObservaciones.Name = "uxtxtObservaciones"
        Me.uxtxtObservaciones.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.uxtxtObservaciones.Size = New System.Drawing.Size(517, 74)
        Me.uxtxtObservaciones.TabIndex = 3
        '
        'uxgbxEntrega
        '
        Me.uxgbxEntrega.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxEntrega.Controls.Add(Me.uxgbxComprobacionEntrega)
        Me.uxgbxEntrega.Controls.Add(Me.uxpckUltimaEntrega)
        Me.uxgbxEntrega.Controls.Add(Me.uxlblCausaRetrasoDocumentacion)
        Me.uxgbxEntrega.Enabled = False
        Me.uxgbxEntrega.Location = New System.Drawing.Point(535, 477)
        Me.uxgbxEntrega.Name = "uxgbxEntrega"
        Me.uxgbxEntrega.Size = New System.Drawing.Size(208, 208)
        Me.uxgbxEntrega.TabIndex = 4
        Me.uxgbxEntrega.TabStop = False
        Me.uxgbxEntrega.Text = "Última entrega de documentación"
        '
        'uxgbxComprobacionEntrega
        '
        Me.uxgbxComprobacionEntrega.Controls.Add(Me.uxlblValoracion)
        Me.uxgbxComprobacionEntrega.Controls.Add(Me.uxchkDocumentacionComprobada)
        Me.uxgbxComprobacionEntrega.Controls.Add(Me.uxblbUltimaComprobacion)
        Me.uxgbxComprobacionEntrega.Controls.Add(Me.uxcmbValoracion)
        Me.uxgbxComprobacionEntrega.Controls.Add(Me.uxpckUltimaComprobacion)
        Me.uxgbxComprobacionEntrega.Location = New System.Drawing.Point(6, 60)
        Me.uxgbxComprobacionEntrega.Name = "uxgbxComprobacionEntrega"
        Me.uxgbxComprobacionEntrega.Size = New System.Drawing.Size(197, 83)
        Me.uxgbxComprobacionEntrega.TabIndex = 2
        Me.uxgbxComprobacionEntrega.TabStop = False
        Me.uxgbxComprobacionEntrega.Visible = False
        '
        'uxlblValoracion
        '
        Me.uxlblValoracion.AutoSize = True
        Me.uxlblValoracion.Location = New System.Drawing.Point(6, 52)
        Me.uxlblValoracion.Name = "uxlblValoracion"
        Me.uxlblValoracion.Size = New System.Drawing.Size(56, 13)
        Me.uxlblValoracion.TabIndex = 3
        Me.uxlblValoracion.Text = "Valoración"
        '
        'uxchkDocumentacionComprobada
        '
        Me.uxchkDocumentacionComprobada.AutoSize = True
        Me.uxchkDocumentacionComprobada.Location = New System.Drawing.Point(9, 0)
        Me.uxchkDocumentacionComprobada.Name = "uxchkDocumentacionComprobada"
        Me.uxchkDocumentacionComprobada.Size = New System.Drawing.Size(161, 17)
        Me.uxchkDocumentacionComprobada.TabIndex = 0
        Me.uxchkDocumentacionComprobada.Text = "Documentación comprobada"
        Me.uxchkDocumentacionComprobada.UseVisualStyleBackColor = True
        '
        'uxblbUltimaComprobacion
        '
        Me.uxblbUltimaComprobacion.AutoSize = True
        Me.uxblbUltimaComprobacion.Location = New System.Drawing.Point(6, 27)
        Me.uxblbUltimaComprobacion.Name = "uxblbUltimaComprobacion"
        Me.uxblbUltimaComprobacion.Size = New System.Drawing.Size(84, 13)
        Me.uxblbUltimaComprobacion.TabIndex = 1
        Me.uxblbUltimaComprobacion.Text = "Última comprob."
        '
        'uxcmbValoracion
        '
        Me.uxcmbValoracion.DropDownWidth = 150
        Me.uxcmbValoracion.FormattingEnabled = True
        Me.uxcmbValoracion.Location = New System.Drawing.Point(96, 49)
        Me.uxcmbValoracion.Name = "uxcmbValoracion"
        Me.uxcmbValoracion.Size = New System.Drawing.Size(94, 21)
        Me.uxcmbValoracion.TabIndex = 4
        '
        'uxpckUltimaComprobacion
        '
        Me.uxpckUltimaComprobacion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckUltimaComprobacion.Location = New System.Drawing.Point(96, 23)
        Me.uxpckUltimaComprobacion.Name = "uxpckUltimaComprobacion"
        Me.uxpckUltimaComprobacion.ShowCheckBox = True
        Me.uxpckUltimaComprobacion.Size = New System.Drawing.Size(94, 21)
        Me.uxpckUltimaComprobacion.TabIndex = 2
        '
        'uxpckUltimaEntrega
        '
        Me.uxpckUltimaEntrega.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckUltimaEntrega.Location = New System.Drawing.Point(87, 20)
        Me.uxpckUltimaEntrega.Name = "uxpckUltimaEntrega"
        Me.uxpckUltimaEntrega.ShowCheckBox = True
        Me.uxpckUltimaEntrega.Size = New System.Drawing.Size(94, 21)
        Me.uxpckUltimaEntrega.TabIndex = 1
        '
        'uxlblCausaRetrasoDocumentacion
        '
        Me.uxlblCausaRetrasoDocumentacion.AutoSize = True
        Me.uxlblCausaRetrasoDocumentacion.Location = New System.Drawing.Point(6, 24)
        Me.uxlblCausaRetrasoDocumentacion.Name = "uxlblCausaRetrasoDocumentacion"
        Me.uxlblCausaRetrasoDocumentacion.Size = New System.Drawing.Size(75, 13)
        Me.uxlblCausaRetrasoDocumentacion.TabIndex = 0
        Me.uxlblCausaRetrasoDocumentacion.Text = "Causa retraso"
        '
        'uxbtnEnvios
        '
        Me.uxbtnEnvios.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnEnvios.Location = New System.Drawing.Point(551, 692)
        Me.uxbtnEnvios.Name = "uxbtnEnvios"
        Me.uxbtnEnvios.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnEnvios.TabIndex = 5
        Me.uxbtnEnvios.Tag = "Correo"
        Me.uxbtnEnvios.Text = "Envíos"
        Me.uxbtnEnvios.UseVisualStyleBackColor = True
        Me.uxbtnEnvios.Visible = False
        '
        'uxgbxSolicitudVidaLaboral
        '
        Me.uxgbxSolicitudVidaLaboral.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxSolicitudVidaLaboral.Controls.Add(Me.uxbtnModificarFechasTSS)
        Me.uxgbxSolicitudVidaLaboral.Controls.Add(Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS)
        Me.uxgbxSolicitudVidaLaboral.Controls.Add(Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS)
        Me.uxgbxSolicitudVidaLaboral.Location = New System.Drawing.Point(12, 551)
        Me.uxgbxSolicitudVidaLaboral.Name = "uxgbxSolicitudVidaLaboral"
        Me.uxgbxSolicitudVidaLaboral.Size = New System.Drawing.Size(517, 42)
        Me.uxgbxSolicitudVidaLaboral.TabIndex = 10
        Me.uxgbxSolicitudVidaLaboral.TabStop = False
        Me.uxgbxSolicitudVidaLaboral.Text = "Solicitud de vida laboral"
        '
        'uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS
        '
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.AutoCubrir = False
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.AutoGuardar = False
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.DateChecked = False
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.None
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Label.AutoSize = True
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Label.Name = "uxlblEtiqueta"
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Label.Size = New System.Drawing.Size(118, 13)
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Label.TabIndex = 0
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Label.Text = "F. devolución de la TSS"
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Location = New System.Drawing.Point(263, 14)
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.MargenPanelControles = 10
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Margin = New System.Windows.Forms.Padding(0)
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Name = "uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS"
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.NombreCampo = Nothing
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.NombreParametro = Nothing
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.Size = New System.Drawing.Size(214, 24)
        Me.uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS.TabIndex = 1
        '
        'uxpckFechaEnvioInformeSolicitudVidaLaboralTSS
        '
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.AutoCubrir = False
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.AutoGuardar = False
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.DateChecked = False
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.None
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Enabled = False
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Label.AutoSize = True
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Label.Name = "uxlblEtiqueta"
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Label.Size = New System.Drawing.Size(121, 13)
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Label.TabIndex = 0
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Label.Text = "Fecha de envío a la TSS"
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Location = New System.Drawing.Point(6, 14)
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.MargenPanelControles = 10
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Margin = New System.Windows.Forms.Padding(0)
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Name = "uxpckFechaEnvioInformeSolicitudVidaLaboralTSS"
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.NombreCampo = Nothing
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.NombreParametro = Nothing
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.Size = New System.Drawing.Size(221, 24)
        Me.uxpckFechaEnvioInformeSolicitudVidaLaboralTSS.TabIndex = 0
        '
        'DocumentacionPresencialAlumnoModiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(755, 757)
        Me.Controls.Add(Me.uxgbxSolicitudVidaLaboral)
        Me.Controls.Add(Me.uxbtnEnvios)
        Me.Controls.Add(Me.uxlblObservaciones)
        Me.Controls.Add(Me.uxtxtObservaciones)
        Me.Controls.Add(Me.uxgbxEntrega)
        Me.Controls.Add(Me.uxgbxDiplomas)
        Me.Controls.Add(Me.uxgbxDocumentos)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(666, 500)
        Me.Name = "DocumentacionPresencialAlumnoModiForm"
        Me.NombreId = "@IdCurso"
        Me.NombreIdRegistro = "IdCurso"
        Me.ProcDelete = ""
        Me.ProcInsert = ""
        Me.ProcSelect = "up_fx_documentoscursocontrol"
        Me.ProcUpdate = "up_fx_DocumentacionRegistro_AlumnoCurso_InsertYUpdate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "CarpetaAmarilla16"
        Me.Text = "Documentación del alumno"
        ToolTipRow1.Control = Me.uxbtnGuardar
        ToolTipRow1.Texto = "Guarda los cambios realizados."
        ToolTipRow2.Control = Me.uxbtnSalir
        ToolTipRow2.Texto = "Cierra el formulario actual."
        ToolTipRow3.Control = Nothing
        ToolTipRow3.Texto = "Alterna los valores de la columna ""Recibido""."
        ToolTipRow4.Control = Nothing
        ToolTipRow4.Texto = "Alterna los valores de la columna ""No requerido""."
        ToolTipRow5.Control = Me.uxbtnModificarFechasTSS
        ToolTipRow5.Texto = "Modificar fechas de la TSS"
        Me.ToolTipColeccion.Add(ToolTipRow1)
        Me.ToolTipColeccion.Add(ToolTipRow2)
        Me.ToolTipColeccion.Add(ToolTipRow3)
        Me.ToolTipColeccion.Add(ToolTipRow4)
        Me.ToolTipColeccion.Add(ToolTipRow5)
        Me.uxgbxDocumentos.ResumeLayout(False)
        CType(Me.uxgrdDocumentos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbxDiplomas.ResumeLayout(False)
        Me.uxgbxDiplomas.PerformLayout()
        Me.uxgbxEntrega.ResumeLayout(False)
        Me.uxgbxEntrega.PerformLayout()
        Me.uxgbxComprobacionEntrega.ResumeLayout(False)
        Me.uxgbxComprobacionEntrega.PerformLayout()
        Me.uxgbxSolicitudVidaLaboral.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbxDocumentos As System.Windows.Forms.GroupBox
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxgrdDocumentos As System.Windows.Forms.DataGridView
    Friend WithEvents uxgbxDiplomas As System.Windows.Forms.GroupBox
    Friend WithEvents uxtxtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents uxcmbCausaRetraso As System.Windows.Forms.ComboBox
    Friend WithEvents uxpckFechaOrden As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblObservaciones As System.Windows.Forms.Label
    Friend WithEvents uxlblCausaRetrasoDiploma As System.Windows.Forms.Label
    Friend WithEvents uxgbxEntrega As System.Windows.Forms.GroupBox
    Friend WithEvents uxchkDocumentacionComprobada As System.Windows.Forms.CheckBox
    Friend WithEvents uxpckUltimaEntrega As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblCausaRetrasoDocumentacion As System.Windows.Forms.Label
    Friend WithEvents uxgbxComprobacionEntrega As System.Windows.Forms.GroupBox
    Friend WithEvents uxlblValoracion As System.Windows.Forms.Label
    Friend WithEvents uxblbUltimaComprobacion As System.Windows.Forms.Label
    Friend WithEvents uxcmbValoracion As System.Windows.Forms.ComboBox
    Friend WithEvents uxpckUltimaComprobacion As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxbtnEnvios As System.Windows.Forms.Button
    Friend WithEvents uxlblFechaOrden As System.Windows.Forms.Label
    Friend WithEvents uxlblFechaDescargaDiploma As System.Windows.Forms.Label
    Friend WithEvents uxpckFechaDescargaDiploma As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxgbxSolicitudVidaLaboral As System.Windows.Forms.GroupBox
    Friend WithEvents uxpckFechaDevolucionInformeSolicitudVidaLaboralTSS As Recursos.LabelDate
    Friend WithEvents uxpckFechaEnvioInformeSolicitudVidaLaboralTSS As Recursos.LabelDate
    Friend WithEvents uxbtnModificarFechasTSS As System.Windows.Forms.Button
    Friend WithEvents uxColumnIdDocumento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnRecibido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDocumentacionPnl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDocumentacionPnlTexto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoDocumentacion As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents uxColumnHistorico As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents uxColumnDesconexion As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
