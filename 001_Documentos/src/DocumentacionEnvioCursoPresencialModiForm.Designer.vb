<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentacionEnvioCursoPresencialModiForm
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
        Dim CustomTableRow1 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow2 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow3 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow4 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentacionEnvioCursoPresencialModiForm))
        Dim ToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim ToolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Me.uxbtnGuardar = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxgbxDatos = New System.Windows.Forms.GroupBox
        Me.uxcmbResultado = New Recursos.ComboBoxI
        Me.uxpckFechaJustificado = New System.Windows.Forms.DateTimePicker
        Me.uxpckFechaIncompleta = New System.Windows.Forms.DateTimePicker
        Me.uxpckFechaRecepcion = New System.Windows.Forms.DateTimePicker
        Me.uxlblFechaJustificacion = New System.Windows.Forms.Label
        Me.uxlblFechaIncompleta = New System.Windows.Forms.Label
        Me.uxlblResultado = New System.Windows.Forms.Label
        Me.uxlblFechaComprobacion = New System.Windows.Forms.Label
        Me.uxpckFechaVerificacion = New System.Windows.Forms.DateTimePicker
        Me.uxlblFechaRecepcion = New System.Windows.Forms.Label
        Me.uxlblRecepcion = New System.Windows.Forms.Label
        Me.uxtxtNumRecepcion = New System.Windows.Forms.TextBox
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxgbxDatos.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(255, 210)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnGuardar.TabIndex = 1
        Me.uxbtnGuardar.Tag = "Guardar"
        Me.uxbtnGuardar.Text = "Guardar"
        Me.uxbtnGuardar.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.Location = New System.Drawing.Point(321, 210)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 2
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxgbxDatos
        '
        Me.uxgbxDatos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxDatos.Controls.Add(Me.uxcmbResultado)
        Me.uxgbxDatos.Controls.Add(Me.uxpckFechaJustificado)
        Me.uxgbxDatos.Controls.Add(Me.uxpckFechaIncompleta)
        Me.uxgbxDatos.Controls.Add(Me.uxpckFechaRecepcion)
        Me.uxgbxDatos.Controls.Add(Me.uxlblFechaJustificacion)
        Me.uxgbxDatos.Controls.Add(Me.uxlblFechaIncompleta)
        Me.uxgbxDatos.Controls.Add(Me.uxlblResultado)
        Me.uxgbxDatos.Controls.Add(Me.uxlblFechaComprobacion)
        Me.uxgbxDatos.Controls.Add(Me.uxpckFechaVerificacion)
        Me.uxgbxDatos.Controls.Add(Me.uxlblFechaRecepcion)
        Me.uxgbxDatos.Controls.Add(Me.uxlblRecepcion)
        Me.uxgbxDatos.Controls.Add(Me.uxtxtNumRecepcion)
        Me.uxgbxDatos.Location = New System.Drawing.Point(12, 12)
        Me.uxgbxDatos.Name = "uxgbxDatos"
        Me.uxgbxDatos.Size = New System.Drawing.Size(369, 192)
        Me.uxgbxDatos.TabIndex = 0
        Me.uxgbxDatos.TabStop = False
        Me.uxgbxDatos.Tag = "Correo16"
        Me.uxgbxDatos.Text = "Datos del envío"
        '
        'uxcmbResultado
        '
        Me.uxcmbResultado.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbResultado.ColorFoco = System.Drawing.Color.LightCyan
        CustomTableRow1.Nombre = "Completa"
        CustomTableRow1.Valor = 0
        CustomTableRow2.Nombre = "Mal (devolución)"
        CustomTableRow2.Valor = 1
        CustomTableRow3.Nombre = "Incompleta"
        CustomTableRow3.Valor = 2
        CustomTableRow4.Nombre = "Cerrada con deficiencia"
        CustomTableRow4.Valor = 3
        Me.uxcmbResultado.CustomTable.Add(CustomTableRow1)
        Me.uxcmbResultado.CustomTable.Add(CustomTableRow2)
        Me.uxcmbResultado.CustomTable.Add(CustomTableRow3)
        Me.uxcmbResultado.CustomTable.Add(CustomTableRow4)
        Me.uxcmbResultado.DisplayMember = "Nombre"
        Me.uxcmbResultado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbResultado.FormattingEnabled = True
        Me.uxcmbResultado.Location = New System.Drawing.Point(227, 101)
        Me.uxcmbResultado.MiembroMostrar = Nothing
        Me.uxcmbResultado.MiembroValor = Nothing
        Me.uxcmbResultado.Name = "uxcmbResultado"
        Me.uxcmbResultado.ProcSelect = Nothing
        Me.uxcmbResultado.Size = New System.Drawing.Size(129, 21)
        Me.uxcmbResultado.TabIndex = 12
        Me.uxcmbResultado.UsarCustomTable = True
        Me.uxcmbResultado.ValueMember = "Valor"
        '
        'uxpckFechaJustificado
        '
        Me.uxpckFechaJustificado.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaJustificado.Checked = False
        Me.uxpckFechaJustificado.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaJustificado.Location = New System.Drawing.Point(227, 155)
        Me.uxpckFechaJustificado.Name = "uxpckFechaJustificado"
        Me.uxpckFechaJustificado.ShowCheckBox = True
        Me.uxpckFechaJustificado.ShowUpDown = True
        Me.uxpckFechaJustificado.Size = New System.Drawing.Size(129, 21)
        Me.uxpckFechaJustificado.TabIndex = 11
        Me.uxpckFechaJustificado.Value = New Date(2007, 2, 7, 0, 0, 0, 0)
        '
        'uxpckFechaIncompleta
        '
        Me.uxpckFechaIncompleta.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaIncompleta.Checked = False
        Me.uxpckFechaIncompleta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaIncompleta.Location = New System.Drawing.Point(227, 128)
        Me.uxpckFechaIncompleta.Name = "uxpckFechaIncompleta"
        Me.uxpckFechaIncompleta.ShowCheckBox = True
        Me.uxpckFechaIncompleta.ShowUpDown = True
        Me.uxpckFechaIncompleta.Size = New System.Drawing.Size(129, 21)
        Me.uxpckFechaIncompleta.TabIndex = 9
        Me.uxpckFechaIncompleta.Value = New Date(2007, 2, 7, 0, 0, 0, 0)
        '
        'uxpckFechaRecepcion
        '
        Me.uxpckFechaRecepcion.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaRecepcion.Checked = False
        Me.uxpckFechaRecepcion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaRecepcion.Location = New System.Drawing.Point(227, 47)
        Me.uxpckFechaRecepcion.Name = "uxpckFechaRecepcion"
        Me.uxpckFechaRecepcion.ShowCheckBox = True
        Me.uxpckFechaRecepcion.ShowUpDown = True
        Me.uxpckFechaRecepcion.Size = New System.Drawing.Size(129, 21)
        Me.uxpckFechaRecepcion.TabIndex = 3
        Me.uxpckFechaRecepcion.Value = New Date(2007, 2, 7, 0, 0, 0, 0)
        '
        'uxlblFechaJustificacion
        '
        Me.uxlblFechaJustificacion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uxlblFechaJustificacion.AutoSize = True
        Me.uxlblFechaJustificacion.Location = New System.Drawing.Point(18, 159)
        Me.uxlblFechaJustificacion.Name = "uxlblFechaJustificacion"
        Me.uxlblFechaJustificacion.Size = New System.Drawing.Size(91, 13)
        Me.uxlblFechaJustificacion.TabIndex = 10
        Me.uxlblFechaJustificacion.Text = "F. de justificación"
        '
        'uxlblFechaIncompleta
        '
        Me.uxlblFechaIncompleta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uxlblFechaIncompleta.AutoSize = True
        Me.uxlblFechaIncompleta.Location = New System.Drawing.Point(18, 132)
        Me.uxlblFechaIncompleta.Name = "uxlblFechaIncompleta"
        Me.uxlblFechaIncompleta.Size = New System.Drawing.Size(205, 13)
        Me.uxlblFechaIncompleta.TabIndex = 8
        Me.uxlblFechaIncompleta.Text = "F. de envío de documentación incompleta"
        '
        'uxlblResultado
        '
        Me.uxlblResultado.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uxlblResultado.AutoSize = True
        Me.uxlblResultado.Location = New System.Drawing.Point(18, 104)
        Me.uxlblResultado.Name = "uxlblResultado"
        Me.uxlblResultado.Size = New System.Drawing.Size(138, 13)
        Me.uxlblResultado.TabIndex = 6
        Me.uxlblResultado.Text = "Resultado de la verificación"
        '
        'uxlblFechaComprobacion
        '
        Me.uxlblFechaComprobacion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uxlblFechaComprobacion.AutoSize = True
        Me.uxlblFechaComprobacion.Location = New System.Drawing.Point(18, 78)
        Me.uxlblFechaComprobacion.Name = "uxlblFechaComprobacion"
        Me.uxlblFechaComprobacion.Size = New System.Drawing.Size(179, 13)
        Me.uxlblFechaComprobacion.TabIndex = 4
        Me.uxlblFechaComprobacion.Text = "F. de verificación de documentación"
        '
        'uxpckFechaVerificacion
        '
        Me.uxpckFechaVerificacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaVerificacion.Checked = False
        Me.uxpckFechaVerificacion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaVerificacion.Location = New System.Drawing.Point(227, 74)
        Me.uxpckFechaVerificacion.Name = "uxpckFechaVerificacion"
        Me.uxpckFechaVerificacion.ShowCheckBox = True
        Me.uxpckFechaVerificacion.ShowUpDown = True
        Me.uxpckFechaVerificacion.Size = New System.Drawing.Size(129, 21)
        Me.uxpckFechaVerificacion.TabIndex = 5
        Me.uxpckFechaVerificacion.Value = New Date(2007, 2, 7, 0, 0, 0, 0)
        '
        'uxlblFechaRecepcion
        '
        Me.uxlblFechaRecepcion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uxlblFechaRecepcion.AutoSize = True
        Me.uxlblFechaRecepcion.Location = New System.Drawing.Point(18, 51)
        Me.uxlblFechaRecepcion.Name = "uxlblFechaRecepcion"
        Me.uxlblFechaRecepcion.Size = New System.Drawing.Size(171, 13)
        Me.uxlblFechaRecepcion.TabIndex = 2
        Me.uxlblFechaRecepcion.Text = "F. de recepción de documentación"
        '
        'uxlblRecepcion
        '
        Me.uxlblRecepcion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uxlblRecepcion.AutoSize = True
        Me.uxlblRecepcion.Location = New System.Drawing.Point(18, 23)
        Me.uxlblRecepcion.Name = "uxlblRecepcion"
        Me.uxlblRecepcion.Size = New System.Drawing.Size(83, 13)
        Me.uxlblRecepcion.TabIndex = 0
        Me.uxlblRecepcion.Text = "Nº de recepción"
        '
        'uxtxtNumRecepcion
        '
        Me.uxtxtNumRecepcion.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtNumRecepcion.Enabled = False
        Me.uxtxtNumRecepcion.Location = New System.Drawing.Point(227, 20)
        Me.uxtxtNumRecepcion.Name = "uxtxtNumRecepcion"
        Me.uxtxtNumRecepcion.Size = New System.Drawing.Size(129, 21)
        Me.uxtxtNumRecepcion.TabIndex = 1
        Me.uxtxtNumRecepcion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.AllowMerge = False
        Me.uxMenuGrid.Grid = Nothing
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(61, 4)
        '
        'DocumentacionEnvioCursoPresencialModiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(393, 275)
        Me.Controls.Add(Me.uxgbxDatos)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "DocumentacionEnvioCursoPresencialModiForm"
        Me.NombreId = "@IdDocumentacionEnvio"
        Me.NombreIdRegistro = "IdDocumentacionEnvio"
        Me.ProcDelete = ""
        Me.ProcInsert = "up_fx_DocumentacionEnvioCurso_Insert"
        Me.ProcSelect = "up_fx_DocumentacionEnvioCurso_Select"
        Me.ProcUpdate = "up_fx_DocumentacionEnvioCurso_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Correo16"
        Me.Text = "Añadir / modificar envíos"
        ToolTipRow1.Control = Me.uxbtnGuardar
        ToolTipRow1.Texto = "Guarda los cambios realizados."
        ToolTipRow2.Control = Me.uxbtnSalir
        ToolTipRow2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(ToolTipRow1)
        Me.ToolTipColeccion.Add(ToolTipRow2)
        Me.uxgbxDatos.ResumeLayout(False)
        Me.uxgbxDatos.PerformLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbxDatos As System.Windows.Forms.GroupBox
    Friend WithEvents uxlblFechaComprobacion As System.Windows.Forms.Label
    Friend WithEvents uxpckFechaVerificacion As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblFechaRecepcion As System.Windows.Forms.Label
    Friend WithEvents uxlblRecepcion As System.Windows.Forms.Label
    Friend WithEvents uxtxtNumRecepcion As System.Windows.Forms.TextBox
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxpckFechaJustificado As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxpckFechaIncompleta As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxpckFechaRecepcion As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblFechaJustificacion As System.Windows.Forms.Label
    Friend WithEvents uxlblFechaIncompleta As System.Windows.Forms.Label
    Friend WithEvents uxlblResultado As System.Windows.Forms.Label
    Friend WithEvents uxcmbResultado As Recursos.ComboBoxI
End Class
