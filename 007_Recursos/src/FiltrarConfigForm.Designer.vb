<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FiltrarConfigForm
    Inherits Recursos.Comun.ControlUX.GalvaraForm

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
        Dim CustomTableRow37 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow38 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FiltrarConfigForm))
        Dim CustomTableRow1 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow2 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow3 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow4 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow7 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow8 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim ToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Me.uxButtonPintar = New System.Windows.Forms.Button
        Me.uxButtonSalir = New System.Windows.Forms.Button
        Me.uxgbxCondicion3 = New System.Windows.Forms.GroupBox
        Me.uxgbxAplicar3 = New System.Windows.Forms.GroupBox
        Me.uxRadioButtonQueNoCumplan3 = New System.Windows.Forms.RadioButton
        Me.uxRadioButtonQueCumplan3 = New System.Windows.Forms.RadioButton
        Me.uxComboBoxValores3 = New System.Windows.Forms.ComboBox
        Me.uxRadioButtonConValor3 = New System.Windows.Forms.RadioButton
        Me.uxTextBoxValor3 = New System.Windows.Forms.TextBox
        Me.uxRadioButtonQueContenga3 = New System.Windows.Forms.RadioButton
        Me.uxgbxCondicion2 = New System.Windows.Forms.GroupBox
        Me.uxgbxAplicar2 = New System.Windows.Forms.GroupBox
        Me.uxRadioButtonQueNoCumplan2 = New System.Windows.Forms.RadioButton
        Me.uxRadioButtonQueCumplan2 = New System.Windows.Forms.RadioButton
        Me.uxComboBoxValores2 = New System.Windows.Forms.ComboBox
        Me.uxRadioButtonConValor2 = New System.Windows.Forms.RadioButton
        Me.uxTextBoxValor2 = New System.Windows.Forms.TextBox
        Me.uxRadioButtonQueContenga2 = New System.Windows.Forms.RadioButton
        Me.uxgbxCondicion1 = New System.Windows.Forms.GroupBox
        Me.uxgbxAplicar1 = New System.Windows.Forms.GroupBox
        Me.uxRadioButtonQueNoCumplan1 = New System.Windows.Forms.RadioButton
        Me.uxRadioButtonQueCumplan1 = New System.Windows.Forms.RadioButton
        Me.uxComboBoxValores1 = New System.Windows.Forms.ComboBox
        Me.uxRadioButtonConValor1 = New System.Windows.Forms.RadioButton
        Me.uxTextBoxValor1 = New System.Windows.Forms.TextBox
        Me.uxRadioButtonQueContenga1 = New System.Windows.Forms.RadioButton
        Me.uxButtonColorLetra = New System.Windows.Forms.Button
        Me.uxLabelColorLetra = New System.Windows.Forms.Label
        Me.uxButtonColorFondo = New System.Windows.Forms.Button
        Me.uxLabelColorFondo = New System.Windows.Forms.Label
        Me.uxButtonFiltrar = New System.Windows.Forms.Button
        Me.uxcmbHabilitado3 = New Recursos.ComboBoxI
        Me.uxcmbHabilitado2 = New Recursos.ComboBoxI
        Me.uxcmbUnionCondicion2 = New Recursos.ComboBoxI
        Me.uxcmbUnionCondicion1 = New Recursos.ComboBoxI
        Me.uxgbxCondicion3.SuspendLayout()
        Me.uxgbxAplicar3.SuspendLayout()
        Me.uxgbxCondicion2.SuspendLayout()
        Me.uxgbxAplicar2.SuspendLayout()
        Me.uxgbxCondicion1.SuspendLayout()
        Me.uxgbxAplicar1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxButtonPintar
        '
        Me.uxButtonPintar.Location = New System.Drawing.Point(186, 476)
        Me.uxButtonPintar.Name = "uxButtonPintar"
        Me.uxButtonPintar.Size = New System.Drawing.Size(60, 55)
        Me.uxButtonPintar.TabIndex = 11
        Me.uxButtonPintar.Tag = "Color"
        Me.uxButtonPintar.Text = "Pintar"
        Me.uxButtonPintar.UseVisualStyleBackColor = True
        '
        'uxButtonSalir
        '
        Me.uxButtonSalir.Location = New System.Drawing.Point(374, 476)
        Me.uxButtonSalir.Name = "uxButtonSalir"
        Me.uxButtonSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxButtonSalir.TabIndex = 13
        Me.uxButtonSalir.Tag = "Salir"
        Me.uxButtonSalir.Text = "Salir"
        Me.uxButtonSalir.UseVisualStyleBackColor = True
        '
        'uxgbxCondicion3
        '
        Me.uxgbxCondicion3.Controls.Add(Me.uxgbxAplicar3)
        Me.uxgbxCondicion3.Controls.Add(Me.uxComboBoxValores3)
        Me.uxgbxCondicion3.Controls.Add(Me.uxRadioButtonConValor3)
        Me.uxgbxCondicion3.Controls.Add(Me.uxTextBoxValor3)
        Me.uxgbxCondicion3.Controls.Add(Me.uxRadioButtonQueContenga3)
        Me.uxgbxCondicion3.Enabled = False
        Me.uxgbxCondicion3.Location = New System.Drawing.Point(12, 337)
        Me.uxgbxCondicion3.Name = "uxgbxCondicion3"
        Me.uxgbxCondicion3.Size = New System.Drawing.Size(422, 129)
        Me.uxgbxCondicion3.TabIndex = 5
        Me.uxgbxCondicion3.TabStop = False
        Me.uxgbxCondicion3.Text = "Condición 3"
        '
        'uxgbxAplicar3
        '
        Me.uxgbxAplicar3.Controls.Add(Me.uxRadioButtonQueNoCumplan3)
        Me.uxgbxAplicar3.Controls.Add(Me.uxRadioButtonQueCumplan3)
        Me.uxgbxAplicar3.Location = New System.Drawing.Point(10, 78)
        Me.uxgbxAplicar3.Name = "uxgbxAplicar3"
        Me.uxgbxAplicar3.Size = New System.Drawing.Size(392, 40)
        Me.uxgbxAplicar3.TabIndex = 4
        Me.uxgbxAplicar3.TabStop = False
        Me.uxgbxAplicar3.Text = "Aplicar a los registros ..."
        '
        'uxRadioButtonQueNoCumplan3
        '
        Me.uxRadioButtonQueNoCumplan3.AutoSize = True
        Me.uxRadioButtonQueNoCumplan3.Location = New System.Drawing.Point(181, 18)
        Me.uxRadioButtonQueNoCumplan3.Name = "uxRadioButtonQueNoCumplan3"
        Me.uxRadioButtonQueNoCumplan3.Size = New System.Drawing.Size(158, 17)
        Me.uxRadioButtonQueNoCumplan3.TabIndex = 1
        Me.uxRadioButtonQueNoCumplan3.Text = "que no cumplan la condición"
        Me.uxRadioButtonQueNoCumplan3.UseVisualStyleBackColor = True
        '
        'uxRadioButtonQueCumplan3
        '
        Me.uxRadioButtonQueCumplan3.AutoSize = True
        Me.uxRadioButtonQueCumplan3.Checked = True
        Me.uxRadioButtonQueCumplan3.Location = New System.Drawing.Point(30, 18)
        Me.uxRadioButtonQueCumplan3.Name = "uxRadioButtonQueCumplan3"
        Me.uxRadioButtonQueCumplan3.Size = New System.Drawing.Size(143, 17)
        Me.uxRadioButtonQueCumplan3.TabIndex = 0
        Me.uxRadioButtonQueCumplan3.TabStop = True
        Me.uxRadioButtonQueCumplan3.Text = "que cumplan la condición"
        Me.uxRadioButtonQueCumplan3.UseVisualStyleBackColor = True
        '
        'uxComboBoxValores3
        '
        Me.uxComboBoxValores3.FormattingEnabled = True
        Me.uxComboBoxValores3.Location = New System.Drawing.Point(101, 20)
        Me.uxComboBoxValores3.Name = "uxComboBoxValores3"
        Me.uxComboBoxValores3.Size = New System.Drawing.Size(301, 21)
        Me.uxComboBoxValores3.TabIndex = 1
        '
        'uxRadioButtonConValor3
        '
        Me.uxRadioButtonConValor3.AutoSize = True
        Me.uxRadioButtonConValor3.Checked = True
        Me.uxRadioButtonConValor3.Location = New System.Drawing.Point(10, 20)
        Me.uxRadioButtonConValor3.Name = "uxRadioButtonConValor3"
        Me.uxRadioButtonConValor3.Size = New System.Drawing.Size(82, 17)
        Me.uxRadioButtonConValor3.TabIndex = 0
        Me.uxRadioButtonConValor3.TabStop = True
        Me.uxRadioButtonConValor3.Text = "Con el valor"
        Me.uxRadioButtonConValor3.UseVisualStyleBackColor = True
        '
        'uxTextBoxValor3
        '
        Me.uxTextBoxValor3.Location = New System.Drawing.Point(101, 45)
        Me.uxTextBoxValor3.Name = "uxTextBoxValor3"
        Me.uxTextBoxValor3.Size = New System.Drawing.Size(301, 21)
        Me.uxTextBoxValor3.TabIndex = 3
        '
        'uxRadioButtonQueContenga3
        '
        Me.uxRadioButtonQueContenga3.AutoSize = True
        Me.uxRadioButtonQueContenga3.Location = New System.Drawing.Point(10, 45)
        Me.uxRadioButtonQueContenga3.Name = "uxRadioButtonQueContenga3"
        Me.uxRadioButtonQueContenga3.Size = New System.Drawing.Size(93, 17)
        Me.uxRadioButtonQueContenga3.TabIndex = 2
        Me.uxRadioButtonQueContenga3.Text = "Que contenga"
        Me.uxRadioButtonQueContenga3.UseVisualStyleBackColor = True
        '
        'uxgbxCondicion2
        '
        Me.uxgbxCondicion2.Controls.Add(Me.uxgbxAplicar2)
        Me.uxgbxCondicion2.Controls.Add(Me.uxComboBoxValores2)
        Me.uxgbxCondicion2.Controls.Add(Me.uxRadioButtonConValor2)
        Me.uxgbxCondicion2.Controls.Add(Me.uxTextBoxValor2)
        Me.uxgbxCondicion2.Controls.Add(Me.uxRadioButtonQueContenga2)
        Me.uxgbxCondicion2.Enabled = False
        Me.uxgbxCondicion2.Location = New System.Drawing.Point(12, 174)
        Me.uxgbxCondicion2.Name = "uxgbxCondicion2"
        Me.uxgbxCondicion2.Size = New System.Drawing.Size(422, 129)
        Me.uxgbxCondicion2.TabIndex = 2
        Me.uxgbxCondicion2.TabStop = False
        Me.uxgbxCondicion2.Text = "Condición 2"
        '
        'uxgbxAplicar2
        '
        Me.uxgbxAplicar2.Controls.Add(Me.uxRadioButtonQueNoCumplan2)
        Me.uxgbxAplicar2.Controls.Add(Me.uxRadioButtonQueCumplan2)
        Me.uxgbxAplicar2.Location = New System.Drawing.Point(10, 78)
        Me.uxgbxAplicar2.Name = "uxgbxAplicar2"
        Me.uxgbxAplicar2.Size = New System.Drawing.Size(392, 40)
        Me.uxgbxAplicar2.TabIndex = 4
        Me.uxgbxAplicar2.TabStop = False
        Me.uxgbxAplicar2.Text = "Aplicar a los registros ..."
        '
        'uxRadioButtonQueNoCumplan2
        '
        Me.uxRadioButtonQueNoCumplan2.AutoSize = True
        Me.uxRadioButtonQueNoCumplan2.Location = New System.Drawing.Point(181, 18)
        Me.uxRadioButtonQueNoCumplan2.Name = "uxRadioButtonQueNoCumplan2"
        Me.uxRadioButtonQueNoCumplan2.Size = New System.Drawing.Size(158, 17)
        Me.uxRadioButtonQueNoCumplan2.TabIndex = 1
        Me.uxRadioButtonQueNoCumplan2.Text = "que no cumplan la condición"
        Me.uxRadioButtonQueNoCumplan2.UseVisualStyleBackColor = True
        '
        'uxRadioButtonQueCumplan2
        '
        Me.uxRadioButtonQueCumplan2.AutoSize = True
        Me.uxRadioButtonQueCumplan2.Checked = True
        Me.uxRadioButtonQueCumplan2.Location = New System.Drawing.Point(30, 18)
        Me.uxRadioButtonQueCumplan2.Name = "uxRadioButtonQueCumplan2"
        Me.uxRadioButtonQueCumplan2.Size = New System.Drawing.Size(143, 17)
        Me.uxRadioButtonQueCumplan2.TabIndex = 0
        Me.uxRadioButtonQueCumplan2.TabStop = True
        Me.uxRadioButtonQueCumplan2.Text = "que cumplan la condición"
        Me.uxRadioButtonQueCumplan2.UseVisualStyleBackColor = True
        '
        'uxComboBoxValores2
        '
        Me.uxComboBoxValores2.FormattingEnabled = True
        Me.uxComboBoxValores2.Location = New System.Drawing.Point(101, 20)
        Me.uxComboBoxValores2.Name = "uxComboBoxValores2"
        Me.uxComboBoxValores2.Size = New System.Drawing.Size(301, 21)
        Me.uxComboBoxValores2.TabIndex = 1
        '
        'uxRadioButtonConValor2
        '
        Me.uxRadioButtonConValor2.AutoSize = True
        Me.uxRadioButtonConValor2.Checked = True
        Me.uxRadioButtonConValor2.Location = New System.Drawing.Point(10, 20)
        Me.uxRadioButtonConValor2.Name = "uxRadioButtonConValor2"
        Me.uxRadioButtonConValor2.Size = New System.Drawing.Size(82, 17)
        Me.uxRadioButtonConValor2.TabIndex = 0
        Me.uxRadioButtonConValor2.TabStop = True
        Me.uxRadioButtonConValor2.Text = "Con el valor"
        Me.uxRadioButtonConValor2.UseVisualStyleBackColor = True
        '
        'uxTextBoxValor2
        '
        Me.uxTextBoxValor2.Location = New System.Drawing.Point(101, 45)
        Me.uxTextBoxValor2.Name = "uxTextBoxValor2"
        Me.uxTextBoxValor2.Size = New System.Drawing.Size(301, 21)
        Me.uxTextBoxValor2.TabIndex = 3
        '
        'uxRadioButtonQueContenga2
        '
        Me.uxRadioButtonQueContenga2.AutoSize = True
        Me.uxRadioButtonQueContenga2.Location = New System.Drawing.Point(10, 45)
        Me.uxRadioButtonQueContenga2.Name = "uxRadioButtonQueContenga2"
        Me.uxRadioButtonQueContenga2.Size = New System.Drawing.Size(93, 17)
        Me.uxRadioButtonQueContenga2.TabIndex = 2
        Me.uxRadioButtonQueContenga2.Text = "Que contenga"
        Me.uxRadioButtonQueContenga2.UseVisualStyleBackColor = True
        '
        'uxgbxCondicion1
        '
        Me.uxgbxCondicion1.Controls.Add(Me.uxgbxAplicar1)
        Me.uxgbxCondicion1.Controls.Add(Me.uxComboBoxValores1)
        Me.uxgbxCondicion1.Controls.Add(Me.uxRadioButtonConValor1)
        Me.uxgbxCondicion1.Controls.Add(Me.uxTextBoxValor1)
        Me.uxgbxCondicion1.Controls.Add(Me.uxRadioButtonQueContenga1)
        Me.uxgbxCondicion1.Location = New System.Drawing.Point(12, 12)
        Me.uxgbxCondicion1.Name = "uxgbxCondicion1"
        Me.uxgbxCondicion1.Size = New System.Drawing.Size(422, 129)
        Me.uxgbxCondicion1.TabIndex = 0
        Me.uxgbxCondicion1.TabStop = False
        Me.uxgbxCondicion1.Text = "Condición 1"
        '
        'uxgbxAplicar1
        '
        Me.uxgbxAplicar1.Controls.Add(Me.uxRadioButtonQueNoCumplan1)
        Me.uxgbxAplicar1.Controls.Add(Me.uxRadioButtonQueCumplan1)
        Me.uxgbxAplicar1.Location = New System.Drawing.Point(10, 78)
        Me.uxgbxAplicar1.Name = "uxgbxAplicar1"
        Me.uxgbxAplicar1.Size = New System.Drawing.Size(392, 40)
        Me.uxgbxAplicar1.TabIndex = 4
        Me.uxgbxAplicar1.TabStop = False
        Me.uxgbxAplicar1.Text = "Aplicar a los registros ..."
        '
        'uxRadioButtonQueNoCumplan1
        '
        Me.uxRadioButtonQueNoCumplan1.AutoSize = True
        Me.uxRadioButtonQueNoCumplan1.Location = New System.Drawing.Point(181, 18)
        Me.uxRadioButtonQueNoCumplan1.Name = "uxRadioButtonQueNoCumplan1"
        Me.uxRadioButtonQueNoCumplan1.Size = New System.Drawing.Size(158, 17)
        Me.uxRadioButtonQueNoCumplan1.TabIndex = 1
        Me.uxRadioButtonQueNoCumplan1.Text = "que no cumplan la condición"
        Me.uxRadioButtonQueNoCumplan1.UseVisualStyleBackColor = True
        '
        'uxRadioButtonQueCumplan1
        '
        Me.uxRadioButtonQueCumplan1.AutoSize = True
        Me.uxRadioButtonQueCumplan1.Checked = True
        Me.uxRadioButtonQueCumplan1.Location = New System.Drawing.Point(30, 18)
        Me.uxRadioButtonQueCumplan1.Name = "uxRadioButtonQueCumplan1"
        Me.uxRadioButtonQueCumplan1.Size = New System.Drawing.Size(143, 17)
        Me.uxRadioButtonQueCumplan1.TabIndex = 0
        Me.uxRadioButtonQueCumplan1.TabStop = True
        Me.uxRadioButtonQueCumplan1.Text = "que cumplan la condición"
        Me.uxRadioButtonQueCumplan1.UseVisualStyleBackColor = True
        '
        'uxComboBoxValores1
        '
        Me.uxComboBoxValores1.FormattingEnabled = True
        Me.uxComboBoxValores1.Location = New System.Drawing.Point(101, 20)
        Me.uxComboBoxValores1.Name = "uxComboBoxValores1"
        Me.uxComboBoxValores1.Size = New System.Drawing.Size(301, 21)
        Me.uxComboBoxValores1.TabIndex = 1
        '
        'uxRadioButtonConValor1
        '
        Me.uxRadioButtonConValor1.AutoSize = True
        Me.uxRadioButtonConValor1.Checked = True
        Me.uxRadioButtonConValor1.Location = New System.Drawing.Point(10, 20)
        Me.uxRadioButtonConValor1.Name = "uxRadioButtonConValor1"
        Me.uxRadioButtonConValor1.Size = New System.Drawing.Size(82, 17)
        Me.uxRadioButtonConValor1.TabIndex = 0
        Me.uxRadioButtonConValor1.TabStop = True
        Me.uxRadioButtonConValor1.Text = "Con el valor"
        Me.uxRadioButtonConValor1.UseVisualStyleBackColor = True
        '
        'uxTextBoxValor1
        '
        Me.uxTextBoxValor1.Location = New System.Drawing.Point(101, 45)
        Me.uxTextBoxValor1.Name = "uxTextBoxValor1"
        Me.uxTextBoxValor1.Size = New System.Drawing.Size(301, 21)
        Me.uxTextBoxValor1.TabIndex = 3
        '
        'uxRadioButtonQueContenga1
        '
        Me.uxRadioButtonQueContenga1.AutoSize = True
        Me.uxRadioButtonQueContenga1.Location = New System.Drawing.Point(10, 45)
        Me.uxRadioButtonQueContenga1.Name = "uxRadioButtonQueContenga1"
        Me.uxRadioButtonQueContenga1.Size = New System.Drawing.Size(93, 17)
        Me.uxRadioButtonQueContenga1.TabIndex = 2
        Me.uxRadioButtonQueContenga1.Text = "Que contenga"
        Me.uxRadioButtonQueContenga1.UseVisualStyleBackColor = True
        '
        'uxButtonColorLetra
        '
        Me.uxButtonColorLetra.Location = New System.Drawing.Point(103, 506)
        Me.uxButtonColorLetra.Name = "uxButtonColorLetra"
        Me.uxButtonColorLetra.Size = New System.Drawing.Size(75, 23)
        Me.uxButtonColorLetra.TabIndex = 10
        Me.uxButtonColorLetra.UseVisualStyleBackColor = True
        '
        'uxLabelColorLetra
        '
        Me.uxLabelColorLetra.AutoSize = True
        Me.uxLabelColorLetra.Location = New System.Drawing.Point(19, 510)
        Me.uxLabelColorLetra.Name = "uxLabelColorLetra"
        Me.uxLabelColorLetra.Size = New System.Drawing.Size(72, 13)
        Me.uxLabelColorLetra.TabIndex = 9
        Me.uxLabelColorLetra.Text = "Color de letra"
        '
        'uxButtonColorFondo
        '
        Me.uxButtonColorFondo.Location = New System.Drawing.Point(103, 478)
        Me.uxButtonColorFondo.Name = "uxButtonColorFondo"
        Me.uxButtonColorFondo.Size = New System.Drawing.Size(75, 23)
        Me.uxButtonColorFondo.TabIndex = 8
        Me.uxButtonColorFondo.UseVisualStyleBackColor = True
        '
        'uxLabelColorFondo
        '
        Me.uxLabelColorFondo.AutoSize = True
        Me.uxLabelColorFondo.Location = New System.Drawing.Point(19, 482)
        Me.uxLabelColorFondo.Name = "uxLabelColorFondo"
        Me.uxLabelColorFondo.Size = New System.Drawing.Size(78, 13)
        Me.uxLabelColorFondo.TabIndex = 7
        Me.uxLabelColorFondo.Text = "Color de fondo"
        '
        'uxButtonFiltrar
        '
        Me.uxButtonFiltrar.Location = New System.Drawing.Point(253, 476)
        Me.uxButtonFiltrar.Name = "uxButtonFiltrar"
        Me.uxButtonFiltrar.Size = New System.Drawing.Size(60, 55)
        Me.uxButtonFiltrar.TabIndex = 12
        Me.uxButtonFiltrar.Tag = "Buscar"
        Me.uxButtonFiltrar.Text = "Filtrar"
        Me.uxButtonFiltrar.UseVisualStyleBackColor = True
        '
        'uxcmbHabilitado3
        '
        Me.uxcmbHabilitado3.ColorFoco = System.Drawing.Color.LightCyan
        CustomTableRow37.Nombre = "Deshabilitado"
        CustomTableRow37.Valor = 0
        CustomTableRow38.Nombre = "Habilitado"
        CustomTableRow38.Valor = 1
        Me.uxcmbHabilitado3.CustomTable.Add(CustomTableRow37)
        Me.uxcmbHabilitado3.CustomTable.Add(CustomTableRow38)
        Me.uxcmbHabilitado3.DisplayMember = "Nombre"
        Me.uxcmbHabilitado3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbHabilitado3.Enabled = False
        Me.uxcmbHabilitado3.FormattingEnabled = True
        Me.uxcmbHabilitado3.Location = New System.Drawing.Point(105, 333)
        Me.uxcmbHabilitado3.MiembroMostrar = Nothing
        Me.uxcmbHabilitado3.MiembroValor = Nothing
        Me.uxcmbHabilitado3.Name = "uxcmbHabilitado3"
        Me.uxcmbHabilitado3.ProcSelect = Nothing
        Me.uxcmbHabilitado3.Size = New System.Drawing.Size(90, 21)
        Me.uxcmbHabilitado3.TabIndex = 6
        Me.uxcmbHabilitado3.UsarCustomTable = True
        Me.uxcmbHabilitado3.ValueMember = "Valor"
        '
        'uxcmbHabilitado2
        '
        Me.uxcmbHabilitado2.ColorFoco = System.Drawing.Color.LightCyan
        CustomTableRow1.Nombre = "Deshabilitado"
        CustomTableRow1.Valor = 0
        CustomTableRow2.Nombre = "Habilitado"
        CustomTableRow2.Valor = 1
        Me.uxcmbHabilitado2.CustomTable.Add(CustomTableRow1)
        Me.uxcmbHabilitado2.CustomTable.Add(CustomTableRow2)
        Me.uxcmbHabilitado2.DisplayMember = "Nombre"
        Me.uxcmbHabilitado2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbHabilitado2.FormattingEnabled = True
        Me.uxcmbHabilitado2.Location = New System.Drawing.Point(105, 170)
        Me.uxcmbHabilitado2.MiembroMostrar = Nothing
        Me.uxcmbHabilitado2.MiembroValor = Nothing
        Me.uxcmbHabilitado2.Name = "uxcmbHabilitado2"
        Me.uxcmbHabilitado2.ProcSelect = Nothing
        Me.uxcmbHabilitado2.Size = New System.Drawing.Size(90, 21)
        Me.uxcmbHabilitado2.TabIndex = 3
        Me.uxcmbHabilitado2.UsarCustomTable = True
        Me.uxcmbHabilitado2.ValueMember = "Valor"
        '
        'uxcmbUnionCondicion2
        '
        Me.uxcmbUnionCondicion2.ColorFoco = System.Drawing.Color.LightCyan
        CustomTableRow3.Nombre = "-- O --"
        CustomTableRow3.Valor = 1
        CustomTableRow4.Nombre = "-- Y --"
        CustomTableRow4.Valor = 0
        Me.uxcmbUnionCondicion2.CustomTable.Add(CustomTableRow3)
        Me.uxcmbUnionCondicion2.CustomTable.Add(CustomTableRow4)
        Me.uxcmbUnionCondicion2.DisplayMember = "Nombre"
        Me.uxcmbUnionCondicion2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbUnionCondicion2.Enabled = False
        Me.uxcmbUnionCondicion2.FormattingEnabled = True
        Me.uxcmbUnionCondicion2.Location = New System.Drawing.Point(33, 309)
        Me.uxcmbUnionCondicion2.MiembroMostrar = Nothing
        Me.uxcmbUnionCondicion2.MiembroValor = Nothing
        Me.uxcmbUnionCondicion2.Name = "uxcmbUnionCondicion2"
        Me.uxcmbUnionCondicion2.ProcSelect = Nothing
        Me.uxcmbUnionCondicion2.Size = New System.Drawing.Size(58, 21)
        Me.uxcmbUnionCondicion2.TabIndex = 4
        Me.uxcmbUnionCondicion2.UsarCustomTable = True
        Me.uxcmbUnionCondicion2.ValueMember = "Valor"
        '
        'uxcmbUnionCondicion1
        '
        Me.uxcmbUnionCondicion1.ColorFoco = System.Drawing.Color.LightCyan
        CustomTableRow7.Nombre = "-- O --"
        CustomTableRow7.Valor = 1
        CustomTableRow8.Nombre = "-- Y --"
        CustomTableRow8.Valor = 0
        Me.uxcmbUnionCondicion1.CustomTable.Add(CustomTableRow7)
        Me.uxcmbUnionCondicion1.CustomTable.Add(CustomTableRow8)
        Me.uxcmbUnionCondicion1.DisplayMember = "Nombre"
        Me.uxcmbUnionCondicion1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbUnionCondicion1.Enabled = False
        Me.uxcmbUnionCondicion1.FormattingEnabled = True
        Me.uxcmbUnionCondicion1.Location = New System.Drawing.Point(33, 147)
        Me.uxcmbUnionCondicion1.MiembroMostrar = Nothing
        Me.uxcmbUnionCondicion1.MiembroValor = Nothing
        Me.uxcmbUnionCondicion1.Name = "uxcmbUnionCondicion1"
        Me.uxcmbUnionCondicion1.ProcSelect = Nothing
        Me.uxcmbUnionCondicion1.Size = New System.Drawing.Size(58, 21)
        Me.uxcmbUnionCondicion1.TabIndex = 1
        Me.uxcmbUnionCondicion1.UsarCustomTable = True
        Me.uxcmbUnionCondicion1.ValueMember = "Valor"
        '
        'FiltrarConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(446, 543)
        Me.Controls.Add(Me.uxcmbHabilitado3)
        Me.Controls.Add(Me.uxcmbHabilitado2)
        Me.Controls.Add(Me.uxcmbUnionCondicion2)
        Me.Controls.Add(Me.uxcmbUnionCondicion1)
        Me.Controls.Add(Me.uxgbxCondicion3)
        Me.Controls.Add(Me.uxgbxCondicion2)
        Me.Controls.Add(Me.uxgbxCondicion1)
        Me.Controls.Add(Me.uxButtonColorLetra)
        Me.Controls.Add(Me.uxLabelColorLetra)
        Me.Controls.Add(Me.uxButtonColorFondo)
        Me.Controls.Add(Me.uxLabelColorFondo)
        Me.Controls.Add(Me.uxButtonPintar)
        Me.Controls.Add(Me.uxButtonFiltrar)
        Me.Controls.Add(Me.uxButtonSalir)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FiltrarConfigForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Filtrar / Pintar"
        ToolTipRow1.Control = Me.uxButtonPintar
        ToolTipRow1.Texto = "Para pintar sólo se tiene en cuenta la CONDICIÓN 1"
        Me.ToolTipColeccion.Add(ToolTipRow1)
        Me.TopMost = True
        Me.uxgbxCondicion3.ResumeLayout(False)
        Me.uxgbxCondicion3.PerformLayout()
        Me.uxgbxAplicar3.ResumeLayout(False)
        Me.uxgbxAplicar3.PerformLayout()
        Me.uxgbxCondicion2.ResumeLayout(False)
        Me.uxgbxCondicion2.PerformLayout()
        Me.uxgbxAplicar2.ResumeLayout(False)
        Me.uxgbxAplicar2.PerformLayout()
        Me.uxgbxCondicion1.ResumeLayout(False)
        Me.uxgbxCondicion1.PerformLayout()
        Me.uxgbxAplicar1.ResumeLayout(False)
        Me.uxgbxAplicar1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxButtonSalir As System.Windows.Forms.Button
    Friend WithEvents uxgbxCondicion3 As System.Windows.Forms.GroupBox
    Friend WithEvents uxgbxAplicar3 As System.Windows.Forms.GroupBox
    Friend WithEvents uxRadioButtonQueNoCumplan3 As System.Windows.Forms.RadioButton
    Friend WithEvents uxRadioButtonQueCumplan3 As System.Windows.Forms.RadioButton
    Friend WithEvents uxComboBoxValores3 As System.Windows.Forms.ComboBox
    Friend WithEvents uxRadioButtonConValor3 As System.Windows.Forms.RadioButton
    Friend WithEvents uxTextBoxValor3 As System.Windows.Forms.TextBox
    Friend WithEvents uxRadioButtonQueContenga3 As System.Windows.Forms.RadioButton
    Friend WithEvents uxgbxCondicion2 As System.Windows.Forms.GroupBox
    Friend WithEvents uxgbxAplicar2 As System.Windows.Forms.GroupBox
    Friend WithEvents uxRadioButtonQueNoCumplan2 As System.Windows.Forms.RadioButton
    Friend WithEvents uxRadioButtonQueCumplan2 As System.Windows.Forms.RadioButton
    Friend WithEvents uxComboBoxValores2 As System.Windows.Forms.ComboBox
    Friend WithEvents uxRadioButtonConValor2 As System.Windows.Forms.RadioButton
    Friend WithEvents uxTextBoxValor2 As System.Windows.Forms.TextBox
    Friend WithEvents uxRadioButtonQueContenga2 As System.Windows.Forms.RadioButton
    Friend WithEvents uxgbxCondicion1 As System.Windows.Forms.GroupBox
    Friend WithEvents uxgbxAplicar1 As System.Windows.Forms.GroupBox
    Friend WithEvents uxRadioButtonQueNoCumplan1 As System.Windows.Forms.RadioButton
    Friend WithEvents uxRadioButtonQueCumplan1 As System.Windows.Forms.RadioButton
    Friend WithEvents uxComboBoxValores1 As System.Windows.Forms.ComboBox
    Friend WithEvents uxRadioButtonConValor1 As System.Windows.Forms.RadioButton
    Friend WithEvents uxTextBoxValor1 As System.Windows.Forms.TextBox
    Friend WithEvents uxRadioButtonQueContenga1 As System.Windows.Forms.RadioButton
    Friend WithEvents uxButtonColorLetra As System.Windows.Forms.Button
    Friend WithEvents uxLabelColorLetra As System.Windows.Forms.Label
    Friend WithEvents uxButtonColorFondo As System.Windows.Forms.Button
    Friend WithEvents uxLabelColorFondo As System.Windows.Forms.Label
    Friend WithEvents uxButtonPintar As System.Windows.Forms.Button
    Friend WithEvents uxButtonFiltrar As System.Windows.Forms.Button
    Friend WithEvents uxcmbUnionCondicion1 As Recursos.ComboBoxI
    Friend WithEvents uxcmbUnionCondicion2 As Recursos.ComboBoxI
    Friend WithEvents uxcmbHabilitado2 As Recursos.ComboBoxI
    Friend WithEvents uxcmbHabilitado3 As Recursos.ComboBoxI
End Class
