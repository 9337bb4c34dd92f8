<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentacionFasesModiForm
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
        Me.components = New System.ComponentModel.Container()
        Dim ToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Dim ToolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Me.uxbtnGuardar = New System.Windows.Forms.Button()
        Me.uxbtnSalir = New System.Windows.Forms.Button()
        Me.uxGroupBox = New System.Windows.Forms.GroupBox()
        Me.uxcmbPersonal1 = New System.Windows.Forms.ComboBox()
        Me.uxchkPersonal1 = New System.Windows.Forms.CheckBox()
        Me.uxchkPersonalActivo1 = New System.Windows.Forms.CheckBox()
        Me.uxlblFecha = New System.Windows.Forms.Label()
        Me.uxpckFechaPrimera = New System.Windows.Forms.DateTimePicker()
        Me.uxlblAutor = New System.Windows.Forms.Label()
        Me.uxcmbDepartamento1 = New System.Windows.Forms.ComboBox()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.uxcmbPersonal2 = New System.Windows.Forms.ComboBox()
        Me.uxchkPersonal2 = New System.Windows.Forms.CheckBox()
        Me.uxchkPersonalActivo2 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uxpckFechaSegunda = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.uxcmbDepartamento2 = New System.Windows.Forms.ComboBox()
        Me.uxchkInspeccionInem = New System.Windows.Forms.CheckBox()
        Me.uxchkInspeccionTelrivel = New System.Windows.Forms.CheckBox()
        Me.uxGroupBox.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(291, 347)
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
        Me.uxbtnSalir.Location = New System.Drawing.Point(357, 347)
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
        Me.uxGroupBox.Controls.Add(Me.uxcmbPersonal1)
        Me.uxGroupBox.Controls.Add(Me.uxchkPersonal1)
        Me.uxGroupBox.Controls.Add(Me.uxchkPersonalActivo1)
        Me.uxGroupBox.Controls.Add(Me.uxlblFecha)
        Me.uxGroupBox.Controls.Add(Me.uxpckFechaPrimera)
        Me.uxGroupBox.Controls.Add(Me.uxlblAutor)
        Me.uxGroupBox.Controls.Add(Me.uxcmbDepartamento1)
        Me.uxGroupBox.Location = New System.Drawing.Point(12, 12)
        Me.uxGroupBox.Name = "uxGroupBox"
        Me.uxGroupBox.Size = New System.Drawing.Size(405, 147)
        Me.uxGroupBox.TabIndex = 0
        Me.uxGroupBox.TabStop = False
        Me.uxGroupBox.Text = "Primera fase"
        '
        'uxcmbPersonal1
        '
        Me.uxcmbPersonal1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.uxcmbPersonal1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.uxcmbPersonal1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbPersonal1.FormattingEnabled = True
        Me.uxcmbPersonal1.Location = New System.Drawing.Point(91, 93)
        Me.uxcmbPersonal1.Name = "uxcmbPersonal1"
        Me.uxcmbPersonal1.Size = New System.Drawing.Size(238, 21)
        Me.uxcmbPersonal1.TabIndex = 35
        Me.uxcmbPersonal1.Visible = False
        '
        'uxchkPersonal1
        '
        Me.uxchkPersonal1.AutoSize = True
        Me.uxchkPersonal1.Location = New System.Drawing.Point(6, 95)
        Me.uxchkPersonal1.Name = "uxchkPersonal1"
        Me.uxchkPersonal1.Size = New System.Drawing.Size(67, 17)
        Me.uxchkPersonal1.TabIndex = 34
        Me.uxchkPersonal1.Text = "Personal"
        Me.uxchkPersonal1.UseVisualStyleBackColor = True
        '
        'uxchkPersonalActivo1
        '
        Me.uxchkPersonalActivo1.AutoSize = True
        Me.uxchkPersonalActivo1.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxchkPersonalActivo1.Location = New System.Drawing.Point(335, 97)
        Me.uxchkPersonalActivo1.Name = "uxchkPersonalActivo1"
        Me.uxchkPersonalActivo1.Size = New System.Drawing.Size(51, 15)
        Me.uxchkPersonalActivo1.TabIndex = 36
        Me.uxchkPersonalActivo1.Text = "Activo"
        Me.uxchkPersonalActivo1.UseVisualStyleBackColor = True
        Me.uxchkPersonalActivo1.Visible = False
        '
        'uxlblFecha
        '
        Me.uxlblFecha.AutoSize = True
        Me.uxlblFecha.Location = New System.Drawing.Point(7, 38)
        Me.uxlblFecha.Name = "uxlblFecha"
        Me.uxlblFecha.Size = New System.Drawing.Size(36, 13)
        Me.uxlblFecha.TabIndex = 4
        Me.uxlblFecha.Text = "Fecha"
        '
        'uxpckFechaPrimera
        '
        Me.uxpckFechaPrimera.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaPrimera.Location = New System.Drawing.Point(91, 38)
        Me.uxpckFechaPrimera.Name = "uxpckFechaPrimera"
        Me.uxpckFechaPrimera.ShowCheckBox = True
        Me.uxpckFechaPrimera.ShowUpDown = True
        Me.uxpckFechaPrimera.Size = New System.Drawing.Size(98, 21)
        Me.uxpckFechaPrimera.TabIndex = 5
        Me.uxpckFechaPrimera.Value = New Date(2007, 2, 7, 0, 0, 0, 0)
        '
        'uxlblAutor
        '
        Me.uxlblAutor.AutoSize = True
        Me.uxlblAutor.Location = New System.Drawing.Point(7, 69)
        Me.uxlblAutor.Name = "uxlblAutor"
        Me.uxlblAutor.Size = New System.Drawing.Size(78, 13)
        Me.uxlblAutor.TabIndex = 2
        Me.uxlblAutor.Text = "Dpto. personal"
        '
        'uxcmbDepartamento1
        '
        Me.uxcmbDepartamento1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbDepartamento1.FormattingEnabled = True
        Me.uxcmbDepartamento1.Location = New System.Drawing.Point(91, 66)
        Me.uxcmbDepartamento1.Name = "uxcmbDepartamento1"
        Me.uxcmbDepartamento1.Size = New System.Drawing.Size(295, 21)
        Me.uxcmbDepartamento1.TabIndex = 3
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
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.uxcmbPersonal2)
        Me.GroupBox1.Controls.Add(Me.uxchkPersonal2)
        Me.GroupBox1.Controls.Add(Me.uxchkPersonalActivo2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.uxpckFechaSegunda)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.uxcmbDepartamento2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 162)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(405, 147)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Segunda fase"
        '
        'uxcmbPersonal2
        '
        Me.uxcmbPersonal2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.uxcmbPersonal2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.uxcmbPersonal2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbPersonal2.FormattingEnabled = True
        Me.uxcmbPersonal2.Location = New System.Drawing.Point(91, 93)
        Me.uxcmbPersonal2.Name = "uxcmbPersonal2"
        Me.uxcmbPersonal2.Size = New System.Drawing.Size(238, 21)
        Me.uxcmbPersonal2.TabIndex = 35
        Me.uxcmbPersonal2.Visible = False
        '
        'uxchkPersonal2
        '
        Me.uxchkPersonal2.AutoSize = True
        Me.uxchkPersonal2.Location = New System.Drawing.Point(6, 95)
        Me.uxchkPersonal2.Name = "uxchkPersonal2"
        Me.uxchkPersonal2.Size = New System.Drawing.Size(67, 17)
        Me.uxchkPersonal2.TabIndex = 34
        Me.uxchkPersonal2.Text = "Personal"
        Me.uxchkPersonal2.UseVisualStyleBackColor = True
        '
        'uxchkPersonalActivo2
        '
        Me.uxchkPersonalActivo2.AutoSize = True
        Me.uxchkPersonalActivo2.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxchkPersonalActivo2.Location = New System.Drawing.Point(335, 99)
        Me.uxchkPersonalActivo2.Name = "uxchkPersonalActivo2"
        Me.uxchkPersonalActivo2.Size = New System.Drawing.Size(51, 15)
        Me.uxchkPersonalActivo2.TabIndex = 36
        Me.uxchkPersonalActivo2.Text = "Activo"
        Me.uxchkPersonalActivo2.UseVisualStyleBackColor = True
        Me.uxchkPersonalActivo2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Fecha"
        '
        'uxpckFechaSegunda
        '
        Me.uxpckFechaSegunda.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaSegunda.Location = New System.Drawing.Point(91, 34)
        Me.uxpckFechaSegunda.Name = "uxpckFechaSegunda"
        Me.uxpckFechaSegunda.ShowCheckBox = True
        Me.uxpckFechaSegunda.ShowUpDown = True
        Me.uxpckFechaSegunda.Size = New System.Drawing.Size(98, 21)
        Me.uxpckFechaSegunda.TabIndex = 5
        Me.uxpckFechaSegunda.Value = New Date(2007, 2, 7, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Dpto. personal"
        '
        'uxcmbDepartamento2
        '
        Me.uxcmbDepartamento2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbDepartamento2.FormattingEnabled = True
        Me.uxcmbDepartamento2.Location = New System.Drawing.Point(91, 66)
        Me.uxcmbDepartamento2.Name = "uxcmbDepartamento2"
        Me.uxcmbDepartamento2.Size = New System.Drawing.Size(295, 21)
        Me.uxcmbDepartamento2.TabIndex = 3
        '
        'uxchkInspeccionInem
        '
        Me.uxchkInspeccionInem.AutoSize = True
        Me.uxchkInspeccionInem.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uxchkInspeccionInem.Location = New System.Drawing.Point(22, 347)
        Me.uxchkInspeccionInem.Name = "uxchkInspeccionInem"
        Me.uxchkInspeccionInem.Size = New System.Drawing.Size(160, 17)
        Me.uxchkInspeccionInem.TabIndex = 4
        Me.uxchkInspeccionInem.Text = "Verificación inspección INEM"
        Me.uxchkInspeccionInem.UseVisualStyleBackColor = True
        '
        'uxchkInspeccionTelrivel
        '
        Me.uxchkInspeccionTelrivel.AutoSize = True
        Me.uxchkInspeccionTelrivel.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uxchkInspeccionTelrivel.Location = New System.Drawing.Point(22, 370)
        Me.uxchkInspeccionTelrivel.Name = "uxchkInspeccionTelrivel"
        Me.uxchkInspeccionTelrivel.Size = New System.Drawing.Size(168, 17)
        Me.uxchkInspeccionTelrivel.TabIndex = 5
        Me.uxchkInspeccionTelrivel.Text = "Verificación inspección TELRIVEL"
        Me.uxchkInspeccionTelrivel.UseVisualStyleBackColor = True
        '
        'DocumentacionFasesModiForm
        '
        Me.AcceptButton = Me.uxbtnGuardar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(431, 414)
        Me.Controls.Add(Me.uxchkInspeccionTelrivel)
        Me.Controls.Add(Me.uxchkInspeccionInem)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.uxGroupBox)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "DocumentacionFasesModiForm"
        Me.NombreId = "@IdCurso"
        Me.NombreIdRegistro = "IdCurso"
        Me.ProcDelete = ""
        Me.ProcInsert = ""
        Me.ProcSelect = "up_fx_DocumentacionFases_Select"
        Me.ProcUpdate = "up_fx_DocumentacionFases_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "PortapapelesModificar16"
        Me.Text = "Añadir/Modificar fases de documentación"
        ToolTipRow1.Control = Me.uxbtnGuardar
        ToolTipRow1.Texto = "Guarda los cambios realizados."
        ToolTipRow2.Control = Me.uxbtnSalir
        ToolTipRow2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(ToolTipRow1)
        Me.ToolTipColeccion.Add(ToolTipRow2)
        Me.uxGroupBox.ResumeLayout(False)
        Me.uxGroupBox.PerformLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents uxlblFecha As System.Windows.Forms.Label
    Friend WithEvents uxpckFechaPrimera As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblAutor As System.Windows.Forms.Label
    Friend WithEvents uxcmbDepartamento1 As System.Windows.Forms.ComboBox
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxcmbPersonal1 As System.Windows.Forms.ComboBox
    Friend WithEvents uxchkPersonal1 As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkPersonalActivo1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents uxcmbPersonal2 As System.Windows.Forms.ComboBox
    Friend WithEvents uxchkPersonal2 As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkPersonalActivo2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uxpckFechaSegunda As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents uxcmbDepartamento2 As System.Windows.Forms.ComboBox
    Friend WithEvents uxchkInspeccionTelrivel As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkInspeccionInem As System.Windows.Forms.CheckBox
End Class
