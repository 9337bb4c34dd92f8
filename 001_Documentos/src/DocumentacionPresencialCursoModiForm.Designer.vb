<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentacionPresencialCursoModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi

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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim ToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim ToolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim ToolTipRow3 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim ToolTipRow4 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Me.uxbtnGuardar = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxgbxCurso = New System.Windows.Forms.GroupBox
        Me.uxgrdDocumentos = New System.Windows.Forms.DataGridView
        Me.uxColumnIdDocumento = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdCurso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnEstadoDocumentacion = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.uxlblObservaciones = New System.Windows.Forms.Label
        Me.uxtxtObservaciones = New System.Windows.Forms.TextBox
        Me.uxlblFecha = New System.Windows.Forms.Label
        Me.uxpckFechaBonificacion = New System.Windows.Forms.DateTimePicker
        Me.uxlblEncuestas = New System.Windows.Forms.Label
        Me.uxtxtEncuestas = New System.Windows.Forms.TextBox
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxgbxCurso.SuspendLayout()
        CType(Me.uxgrdDocumentos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(654, 501)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnGuardar.TabIndex = 3
        Me.uxbtnGuardar.Tag = "Guardar"
        Me.uxbtnGuardar.Text = "Guardar"
        Me.uxbtnGuardar.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.Location = New System.Drawing.Point(720, 501)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 4
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxgbxCurso
        '
        Me.uxgbxCurso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.uxgbxCurso.Controls.Add(Me.uxgrdDocumentos)
        Me.uxgbxCurso.Controls.Add(Me.uxlblObservaciones)
        Me.uxgbxCurso.Controls.Add(Me.uxtxtObservaciones)
        Me.uxgbxCurso.Controls.Add(Me.uxlblFecha)
        Me.uxgbxCurso.Controls.Add(Me.uxpckFechaBonificacion)
        Me.uxgbxCurso.Controls.Add(Me.uxlblEncuestas)
        Me.uxgbxCurso.Controls.Add(Me.uxtxtEncuestas)
        Me.uxgbxCurso.Location = New System.Drawing.Point(12, 12)
        Me.uxgbxCurso.Name = "uxgbxCurso"
        Me.uxgbxCurso.Size = New System.Drawing.Size(768, 483)
        Me.uxgbxCurso.TabIndex = 0
        Me.uxgbxCurso.TabStop = False
        Me.uxgbxCurso.Text = "Datos de la documentación del curso"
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
        Me.uxgrdDocumentos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdDocumento, Me.uxColumnIdCurso, Me.uxColumnNombre, Me.uxColumnEstadoDocumentacion})
        Me.uxgrdDocumentos.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdDocumentos.Location = New System.Drawing.Point(6, 168)
        Me.uxgrdDocumentos.Name = "uxgrdDocumentos"
        Me.uxgrdDocumentos.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.uxgrdDocumentos.Size = New System.Drawing.Size(756, 309)
        Me.uxgrdDocumentos.TabIndex = 6
        '
        'uxColumnIdDocumento
        '
        Me.uxColumnIdDocumento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdDocumento.DataPropertyName = "iddocumentacionnecesariacurso"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.uxColumnIdDocumento.DefaultCellStyle = DataGridViewCellStyle3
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
        'uxColumnNombre
        '
        Me.uxColumnNombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.uxColumnNombre.DataPropertyName = "nombre"
        Me.uxColumnNombre.FillWeight = 50.0!
        Me.uxColumnNombre.HeaderText = "Documento"
        Me.uxColumnNombre.Name = "uxColumnNombre"
        Me.uxColumnNombre.ReadOnly = True
        Me.uxColumnNombre.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'uxColumnEstadoDocumentacion
        '
        Me.uxColumnEstadoDocumentacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEstadoDocumentacion.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.uxColumnEstadoDocumentacion.HeaderText = "Estado"
        Me.uxColumnEstadoDocumentacion.Name = "uxColumnEstadoDocumentacion"
        Me.uxColumnEstadoDocumentacion.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnEstadoDocumentacion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.uxColumnEstadoDocumentacion.Width = 150
        '
        'uxlblObservaciones
        '
        Me.uxlblObservaciones.AutoSize = True
        Me.uxlblObservaciones.Location = New System.Drawing.Point(3, 48)
        Me.uxlblObservaciones.Name = "uxlblObservaciones"
        Me.uxlblObservaciones.Size = New System.Drawing.Size(78, 13)
        Me.uxlblObservaciones.TabIndex = 4
        Me.uxlblObservaciones.Text = "Observaciones"
        '
        'uxtxtObservaciones
        '
        Me.uxtxtObservaciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtObservaciones.Location = New System.Drawing.Point(6, 64)
        Me.uxtxtObservaciones.Multiline = True
        Me.uxtxtObservaciones.Name = "uxtxtObservaciones"
        Me.uxtxtObservaciones.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.uxtxtObservaciones.Size = New System.Drawing.Size(756, 98)
        Me.uxtxtObservaciones.TabIndex = 5
        '
        'uxlblFecha
        '
        Me.uxlblFecha.AutoSize = True
        Me.uxlblFecha.Location = New System.Drawing.Point(210, 24)
        Me.uxlblFecha.Name = "uxlblFecha"
        Me.uxlblFecha.Size = New System.Drawing.Size(87, 13)
        Me.uxlblFecha.TabIndex = 2
        Me.uxlblFecha.Text = "Curso bonificado"
        '
        'uxpckFechaBonificacion
        '
        Me.uxpckFechaBonificacion.Checked = False
        Me.uxpckFechaBonificacion.Enabled = False
        Me.uxpckFechaBonificacion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaBonificacion.Location = New System.Drawing.Point(303, 20)
        Me.uxpckFechaBonificacion.Name = "uxpckFechaBonificacion"
        Me.uxpckFechaBonificacion.ShowCheckBox = True
        Me.uxpckFechaBonificacion.ShowUpDown = True
        Me.uxpckFechaBonificacion.Size = New System.Drawing.Size(100, 21)
        Me.uxpckFechaBonificacion.TabIndex = 3
        Me.uxpckFechaBonificacion.Value = New Date(2007, 2, 7, 0, 0, 0, 0)
        '
        'uxlblEncuestas
        '
        Me.uxlblEncuestas.AutoSize = True
        Me.uxlblEncuestas.Location = New System.Drawing.Point(6, 23)
        Me.uxlblEncuestas.Name = "uxlblEncuestas"
        Me.uxlblEncuestas.Size = New System.Drawing.Size(86, 13)
        Me.uxlblEncuestas.TabIndex = 0
        Me.uxlblEncuestas.Text = "Nº de encuestas"
        '
        'uxtxtEncuestas
        '
        Me.uxtxtEncuestas.Location = New System.Drawing.Point(98, 20)
        Me.uxtxtEncuestas.Name = "uxtxtEncuestas"
        Me.uxtxtEncuestas.Size = New System.Drawing.Size(66, 21)
        Me.uxtxtEncuestas.TabIndex = 1
        Me.uxtxtEncuestas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'DocumentacionPresencialCursoModiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.uxgbxCurso)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(800, 380)
        Me.Name = "DocumentacionPresencialCursoModiForm"
        Me.NombreId = "@IdCurso"
        Me.NombreIdRegistro = "IdCurso"
        Me.ProcDelete = ""
        Me.ProcInsert = ""
        Me.ProcSelect = "up_fx_documentoscursocontrol"
        Me.ProcUpdate = "up_fx_DocumentacionCurso_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "CarpetaVioleta16"
        Me.Text = "Documentación del curso"
        ToolTipRow1.Control = Me.uxbtnGuardar
        ToolTipRow1.Texto = "Guarda los cambios realizados."
        ToolTipRow2.Control = Me.uxbtnSalir
        ToolTipRow2.Texto = "Cierra el formulario actual."
        ToolTipRow3.Texto = "Alterna los valores de la columna ""Recibido""."
        ToolTipRow4.Texto = "Alterna los valores de la columna ""No requerido""."
        Me.ToolTipColeccion.Add(ToolTipRow1)
        Me.ToolTipColeccion.Add(ToolTipRow2)
        Me.ToolTipColeccion.Add(ToolTipRow3)
        Me.ToolTipColeccion.Add(ToolTipRow4)
        Me.uxgbxCurso.ResumeLayout(False)
        Me.uxgbxCurso.PerformLayout()
        CType(Me.uxgrdDocumentos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbxCurso As System.Windows.Forms.GroupBox
    Friend WithEvents uxlblFecha As System.Windows.Forms.Label
    Friend WithEvents uxpckFechaBonificacion As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblEncuestas As System.Windows.Forms.Label
    Friend WithEvents uxtxtEncuestas As System.Windows.Forms.TextBox
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxlblObservaciones As System.Windows.Forms.Label
    Friend WithEvents uxtxtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents uxgrdDocumentos As System.Windows.Forms.DataGridView
    Friend WithEvents uxColumnIdDocumento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoDocumentacion As System.Windows.Forms.DataGridViewComboBoxColumn
End Class
