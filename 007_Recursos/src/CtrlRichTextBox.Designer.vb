<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlRichTextBox
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.uxbtnCopiar = New System.Windows.Forms.Button()
        Me.uxcmbTFuente = New System.Windows.Forms.ComboBox()
        Me.uxcmbFuentes = New System.Windows.Forms.ComboBox()
        Me.uxbtnItalica = New System.Windows.Forms.Button()
        Me.uxbtnSubrayado = New System.Windows.Forms.Button()
        Me.uxbtnNegrita = New System.Windows.Forms.Button()
        Me.uxbtnPegar = New System.Windows.Forms.Button()
        Me.uxrtxtDescripcionLarga = New System.Windows.Forms.RichTextBox()
        Me.uxbtnColor = New System.Windows.Forms.Button()
        Me.uxColorDialog = New System.Windows.Forms.ColorDialog()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'uxbtnCopiar
        '
        Me.uxbtnCopiar.Location = New System.Drawing.Point(123, 2)
        Me.uxbtnCopiar.Name = "uxbtnCopiar"
        Me.uxbtnCopiar.Size = New System.Drawing.Size(25, 25)
        Me.uxbtnCopiar.TabIndex = 15
        Me.uxbtnCopiar.Tag = "Duplicar16"
        Me.ToolTip.SetToolTip(Me.uxbtnCopiar, "Copiar")
        Me.uxbtnCopiar.UseVisualStyleBackColor = True
        '
        'uxcmbTFuente
        '
        Me.uxcmbTFuente.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbTFuente.FormattingEnabled = True
        Me.uxcmbTFuente.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "76"})
        Me.uxcmbTFuente.Location = New System.Drawing.Point(317, 6)
        Me.uxcmbTFuente.Name = "uxcmbTFuente"
        Me.uxcmbTFuente.Size = New System.Drawing.Size(38, 21)
        Me.uxcmbTFuente.TabIndex = 18
        '
        'uxcmbFuentes
        '
        Me.uxcmbFuentes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbFuentes.FormattingEnabled = True
        Me.uxcmbFuentes.Location = New System.Drawing.Point(184, 6)
        Me.uxcmbFuentes.Name = "uxcmbFuentes"
        Me.uxcmbFuentes.Size = New System.Drawing.Size(127, 21)
        Me.uxcmbFuentes.TabIndex = 17
        '
        'uxbtnItalica
        '
        Me.uxbtnItalica.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxbtnItalica.Location = New System.Drawing.Point(62, 2)
        Me.uxbtnItalica.Name = "uxbtnItalica"
        Me.uxbtnItalica.Size = New System.Drawing.Size(25, 25)
        Me.uxbtnItalica.TabIndex = 14
        Me.uxbtnItalica.Text = "I"
        Me.ToolTip.SetToolTip(Me.uxbtnItalica, "Cursiva")
        Me.uxbtnItalica.UseVisualStyleBackColor = True
        '
        'uxbtnSubrayado
        '
        Me.uxbtnSubrayado.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxbtnSubrayado.Location = New System.Drawing.Point(32, 2)
        Me.uxbtnSubrayado.Name = "uxbtnSubrayado"
        Me.uxbtnSubrayado.Size = New System.Drawing.Size(25, 25)
        Me.uxbtnSubrayado.TabIndex = 13
        Me.uxbtnSubrayado.Text = "S"
        Me.ToolTip.SetToolTip(Me.uxbtnSubrayado, "Subrayado")
        Me.uxbtnSubrayado.UseVisualStyleBackColor = True
        '
        'uxbtnNegrita
        '
        Me.uxbtnNegrita.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxbtnNegrita.Location = New System.Drawing.Point(3, 2)
        Me.uxbtnNegrita.Name = "uxbtnNegrita"
        Me.uxbtnNegrita.Size = New System.Drawing.Size(25, 25)
        Me.uxbtnNegrita.TabIndex = 12
        Me.uxbtnNegrita.Text = "N"
        Me.ToolTip.SetToolTip(Me.uxbtnNegrita, "Negrita")
        Me.uxbtnNegrita.UseVisualStyleBackColor = True
        '
        'uxbtnPegar
        '
        Me.uxbtnPegar.Location = New System.Drawing.Point(153, 2)
        Me.uxbtnPegar.Name = "uxbtnPegar"
        Me.uxbtnPegar.Size = New System.Drawing.Size(25, 25)
        Me.uxbtnPegar.TabIndex = 16
        Me.uxbtnPegar.Tag = "PortapapelesModificar16"
        Me.ToolTip.SetToolTip(Me.uxbtnPegar, "Pegar")
        Me.uxbtnPegar.UseVisualStyleBackColor = True
        '
        'uxrtxtDescripcionLarga
        '
        Me.uxrtxtDescripcionLarga.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxrtxtDescripcionLarga.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.uxrtxtDescripcionLarga.EnableAutoDragDrop = True
        Me.uxrtxtDescripcionLarga.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxrtxtDescripcionLarga.Location = New System.Drawing.Point(3, 32)
        Me.uxrtxtDescripcionLarga.Name = "uxrtxtDescripcionLarga"
        Me.uxrtxtDescripcionLarga.Size = New System.Drawing.Size(352, 64)
        Me.uxrtxtDescripcionLarga.TabIndex = 19
        Me.uxrtxtDescripcionLarga.Text = ""
        '
        'uxbtnColor
        '
        Me.uxbtnColor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxbtnColor.Location = New System.Drawing.Point(92, 2)
        Me.uxbtnColor.Name = "uxbtnColor"
        Me.uxbtnColor.Size = New System.Drawing.Size(25, 25)
        Me.uxbtnColor.TabIndex = 20
        Me.uxbtnColor.Tag = "Color16"
        Me.ToolTip.SetToolTip(Me.uxbtnColor, "Color")
        Me.uxbtnColor.UseVisualStyleBackColor = True
        '
        'CtrlRichTextBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxbtnColor)
        Me.Controls.Add(Me.uxbtnCopiar)
        Me.Controls.Add(Me.uxcmbTFuente)
        Me.Controls.Add(Me.uxcmbFuentes)
        Me.Controls.Add(Me.uxbtnItalica)
        Me.Controls.Add(Me.uxbtnSubrayado)
        Me.Controls.Add(Me.uxbtnNegrita)
        Me.Controls.Add(Me.uxbtnPegar)
        Me.Controls.Add(Me.uxrtxtDescripcionLarga)
        Me.MinimumSize = New System.Drawing.Size(329, 100)
        Me.Name = "CtrlRichTextBox"
        Me.Size = New System.Drawing.Size(359, 100)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents uxrtxtDescripcionLarga As System.Windows.Forms.RichTextBox
    Private WithEvents uxbtnCopiar As System.Windows.Forms.Button
    Private WithEvents uxcmbTFuente As System.Windows.Forms.ComboBox
    Private WithEvents uxcmbFuentes As System.Windows.Forms.ComboBox
    Private WithEvents uxbtnItalica As System.Windows.Forms.Button
    Private WithEvents uxbtnSubrayado As System.Windows.Forms.Button
    Private WithEvents uxbtnNegrita As System.Windows.Forms.Button
    Private WithEvents uxbtnPegar As System.Windows.Forms.Button
    Private WithEvents uxbtnColor As System.Windows.Forms.Button
    Friend WithEvents uxColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip

End Class
