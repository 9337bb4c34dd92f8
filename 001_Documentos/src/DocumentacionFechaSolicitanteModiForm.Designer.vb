<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentacionFechaSolicitanteModiForm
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
        Dim uxToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim uxToolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Me.uxbtnGuardar = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxGroupBox = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.uxpckFechaJustificacion = New System.Windows.Forms.DateTimePicker
        Me.uxlblFecha = New System.Windows.Forms.Label
        Me.uxpckFechaSalida = New System.Windows.Forms.DateTimePicker
        Me.uxlblNumeroAlbaran = New System.Windows.Forms.Label
        Me.uxtxtNumeroAlbaran = New System.Windows.Forms.TextBox
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.uxGroupBox.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(229, 151)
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
        Me.uxbtnSalir.Location = New System.Drawing.Point(295, 151)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 2
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxGroupBox
        '
        Me.uxGroupBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxGroupBox.Controls.Add(Me.Label1)
        Me.uxGroupBox.Controls.Add(Me.uxpckFechaJustificacion)
        Me.uxGroupBox.Controls.Add(Me.uxlblFecha)
        Me.uxGroupBox.Controls.Add(Me.uxpckFechaSalida)
        Me.uxGroupBox.Controls.Add(Me.uxlblNumeroAlbaran)
        Me.uxGroupBox.Controls.Add(Me.uxtxtNumeroAlbaran)
        Me.uxGroupBox.Location = New System.Drawing.Point(12, 12)
        Me.uxGroupBox.Name = "uxGroupBox"
        Me.uxGroupBox.Size = New System.Drawing.Size(343, 133)
        Me.uxGroupBox.TabIndex = 0
        Me.uxGroupBox.TabStop = False
        Me.uxGroupBox.Text = "Datos del curso"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Fecha de justificación *"
        '
        'uxpckFechaJustificacion
        '
        Me.uxpckFechaJustificacion.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxpckFechaJustificacion.Enabled = False
        Me.uxpckFechaJustificacion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaJustificacion.Location = New System.Drawing.Point(228, 30)
        Me.uxpckFechaJustificacion.Name = "uxpckFechaJustificacion"
        Me.uxpckFechaJustificacion.ShowCheckBox = True
        Me.uxpckFechaJustificacion.ShowUpDown = True
        Me.uxpckFechaJustificacion.Size = New System.Drawing.Size(94, 21)
        Me.uxpckFechaJustificacion.TabIndex = 1
        Me.uxpckFechaJustificacion.Value = New Date(2007, 2, 7, 0, 0, 0, 0)
        '
        'uxlblFecha
        '
        Me.uxlblFecha.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxlblFecha.AutoSize = True
        Me.uxlblFecha.Location = New System.Drawing.Point(8, 61)
        Me.uxlblFecha.Name = "uxlblFecha"
        Me.uxlblFecha.Size = New System.Drawing.Size(214, 13)
        Me.uxlblFecha.TabIndex = 2
        Me.uxlblFecha.Text = "F. de salida de documentación al solicitante"
        '
        'uxpckFechaSalida
        '
        Me.uxpckFechaSalida.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxpckFechaSalida.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaSalida.Location = New System.Drawing.Point(228, 57)
        Me.uxpckFechaSalida.Name = "uxpckFechaSalida"
        Me.uxpckFechaSalida.ShowCheckBox = True
        Me.uxpckFechaSalida.ShowUpDown = True
        Me.uxpckFechaSalida.Size = New System.Drawing.Size(94, 21)
        Me.uxpckFechaSalida.TabIndex = 3
        Me.uxpckFechaSalida.Value = New Date(2007, 2, 7, 0, 0, 0, 0)
        '
        'uxlblNumeroAlbaran
        '
        Me.uxlblNumeroAlbaran.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxlblNumeroAlbaran.AutoSize = True
        Me.uxlblNumeroAlbaran.Location = New System.Drawing.Point(8, 87)
        Me.uxlblNumeroAlbaran.Name = "uxlblNumeroAlbaran"
        Me.uxlblNumeroAlbaran.Size = New System.Drawing.Size(144, 13)
        Me.uxlblNumeroAlbaran.TabIndex = 4
        Me.uxlblNumeroAlbaran.Text = "Número del albarán de envío"
        Me.uxlblNumeroAlbaran.Visible = False
        '
        'uxtxtNumeroAlbaran
        '
        Me.uxtxtNumeroAlbaran.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxtxtNumeroAlbaran.Location = New System.Drawing.Point(228, 84)
        Me.uxtxtNumeroAlbaran.Name = "uxtxtNumeroAlbaran"
        Me.uxtxtNumeroAlbaran.Size = New System.Drawing.Size(94, 21)
        Me.uxtxtNumeroAlbaran.TabIndex = 5
        Me.uxtxtNumeroAlbaran.Visible = False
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
        Me.uxMenuGrid.Size = New System.Drawing.Size(199, 220)
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.Location = New System.Drawing.Point(12, 151)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(211, 55)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "* Para modificar la fecha de justificación debe dirigirse a Envíos de documentaci" & _
            "ón."
        '
        'DocumentacionFechaSolicitanteModiForm
        '
        Me.AcceptButton = Me.uxbtnGuardar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(367, 216)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.uxGroupBox)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(375, 250)
        Me.Name = "DocumentacionFechaSolicitanteModiForm"
        Me.NombreId = "@IdCurso"
        Me.NombreIdRegistro = "IdCurso"
        Me.ProcDelete = ""
        Me.ProcInsert = ""
        Me.ProcSelect = "up_fx_DocumentacionConsulta_Select"
        Me.ProcUpdate = "up_fx_DocumentacionFechasSolicitante_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Calendario16"
        Me.Text = "Fecha de salida de documentación al solicitante"
        uxToolTipRow1.Control = Me.uxbtnGuardar
        uxToolTipRow1.Texto = "Guarda los cambios realizados."
        uxToolTipRow2.Control = Me.uxbtnSalir
        uxToolTipRow2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(uxToolTipRow1)
        Me.ToolTipColeccion.Add(uxToolTipRow2)
        Me.uxGroupBox.ResumeLayout(False)
        Me.uxGroupBox.PerformLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents uxlblFecha As System.Windows.Forms.Label
    Friend WithEvents uxpckFechaSalida As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uxpckFechaJustificacion As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblNumeroAlbaran As System.Windows.Forms.Label
    Friend WithEvents uxtxtNumeroAlbaran As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
