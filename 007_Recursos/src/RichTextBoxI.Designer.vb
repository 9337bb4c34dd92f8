<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RichTextBoxI
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.uxbtnCopiar = New System.Windows.Forms.Button()
        Me.uxcmbTamañoFuente = New System.Windows.Forms.ComboBox()
        Me.uxcmbFuente = New System.Windows.Forms.ComboBox()
        Me.uxbtnCursiva = New System.Windows.Forms.Button()
        Me.uxbtnSubrayado = New System.Windows.Forms.Button()
        Me.uxbtnNegrita = New System.Windows.Forms.Button()
        Me.uxbtnPegar = New System.Windows.Forms.Button()
        Me.uxtxtDescripcionLarga = New System.Windows.Forms.RichTextBox()
        Me.uxbtnColor = New System.Windows.Forms.Button()
        Me.uxColorDialog = New System.Windows.Forms.ColorDialog()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'uxbtnCopiar
        '
        Me.uxbtnCopiar.Location = New System.Drawing.Point(123, 4)
        Me.uxbtnCopiar.Name = "uxbtnCopiar"
        Me.uxbtnCopiar.Size = New System.Drawing.Size(25, 25)
        Me.uxbtnCopiar.TabIndex = 4
        Me.uxbtnCopiar.Tag = "Duplicar16"
        Me.ToolTip.SetToolTip(Me.uxbtnCopiar, "Copiar")
        Me.uxbtnCopiar.UseVisualStyleBackColor = True
        '
        'uxcmbTamañoFuente
        '
        Me.uxcmbTamañoFuente.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbTamañoFuente.FormattingEnabled = True
        Me.uxcmbTamañoFuente.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "76"})
        Me.uxcmbTamañoFuente.Location = New System.Drawing.Point(317, 6)
        Me.uxcmbTamañoFuente.Name = "uxcmbTamañoFuente"
        Me.uxcmbTamañoFuente.Size = New System.Drawing.Size(38, 21)
        Me.uxcmbTamañoFuente.TabIndex = 7
        '
        'uxcmbFuente
        '
        Me.uxcmbFuente.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbFuente.FormattingEnabled = True
        Me.uxcmbFuente.Location = New System.Drawing.Point(184, 6)
        Me.uxcmbFuente.Name = "uxcmbFuente"
        Me.uxcmbFuente.Size = New System.Drawing.Size(127, 21)
        Me.uxcmbFuente.TabIndex = 6
        '
        'uxbtnCursiva
        '
        Me.uxbtnCursiva.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxbtnCursiva.Location = New System.Drawing.Point(63, 4)
        Me.uxbtnCursiva.Name = "uxbtnCursiva"
        Me.uxbtnCursiva.Size = New System.Drawing.Size(25, 25)
        Me.uxbtnCursiva.TabIndex = 2
        Me.uxbtnCursiva.Text = "I"
        Me.ToolTip.SetToolTip(Me.uxbtnCursiva, "Cursiva")
        Me.uxbtnCursiva.UseVisualStyleBackColor = True
        '
        'uxbtnSubrayado
        '
        Me.uxbtnSubrayado.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxbtnSubrayado.Location = New System.Drawing.Point(33, 4)
        Me.uxbtnSubrayado.Name = "uxbtnSubrayado"
        Me.uxbtnSubrayado.Size = New System.Drawing.Size(25, 25)
        Me.uxbtnSubrayado.TabIndex = 1
        Me.uxbtnSubrayado.Text = "S"
        Me.ToolTip.SetToolTip(Me.uxbtnSubrayado, "Subrayado")
        Me.uxbtnSubrayado.UseVisualStyleBackColor = True
        '
        'uxbtnNegrita
        '
        Me.uxbtnNegrita.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxbtnNegrita.Location = New System.Drawing.Point(3, 4)
        Me.uxbtnNegrita.Name = "uxbtnNegrita"
        Me.uxbtnNegrita.Size = New System.Drawing.Size(25, 25)
        Me.uxbtnNegrita.TabIndex = 0
        Me.uxbtnNegrita.Text = "N"
        Me.ToolTip.SetToolTip(Me.uxbtnNegrita, "Negrita")
        Me.uxbtnNegrita.UseVisualStyleBackColor = True
        '
        'uxbtnPegar
        '
        Me.uxbtnPegar.Location = New System.Drawing.Point(153, 4)
        Me.uxbtnPegar.Name = "uxbtnPegar"
        Me.uxbtnPegar.Size = New System.Drawing.Size(25, 25)
        Me.uxbtnPegar.TabIndex = 5
        Me.uxbtnPegar.Tag = "PortapapelesModificar16"
        Me.ToolTip.SetToolTip(Me.uxbtnPegar, "Pegar")
        Me.uxbtnPegar.UseVisualStyleBackColor = True
        '
        'uxtxtDescripcionLarga
        '
        Me.uxtxtDescripcionLarga.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtDescripcionLarga.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.uxtxtDescripcionLarga.EnableAutoDragDrop = True
        Me.uxtxtDescripcionLarga.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxtxtDescripcionLarga.Location = New System.Drawing.Point(3, 32)
        Me.uxtxtDescripcionLarga.Name = "uxtxtDescripcionLarga"
        Me.uxtxtDescripcionLarga.Size = New System.Drawing.Size(352, 64)
        Me.uxtxtDescripcionLarga.TabIndex = 8
        Me.uxtxtDescripcionLarga.Text = ""
        '
        'uxbtnColor
        '
        Me.uxbtnColor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxbtnColor.Location = New System.Drawing.Point(93, 4)
        Me.uxbtnColor.Name = "uxbtnColor"
        Me.uxbtnColor.Size = New System.Drawing.Size(25, 25)
        Me.uxbtnColor.TabIndex = 3
        Me.uxbtnColor.Tag = "Color16"
        Me.ToolTip.SetToolTip(Me.uxbtnColor, "Color")
        Me.uxbtnColor.UseVisualStyleBackColor = True
        '
        'RichTextBoxI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxbtnColor)
        Me.Controls.Add(Me.uxbtnCopiar)
        Me.Controls.Add(Me.uxcmbTamañoFuente)
        Me.Controls.Add(Me.uxcmbFuente)
        Me.Controls.Add(Me.uxbtnCursiva)
        Me.Controls.Add(Me.uxbtnSubrayado)
        Me.Controls.Add(Me.uxbtnNegrita)
        Me.Controls.Add(Me.uxbtnPegar)
        Me.Controls.Add(Me.uxtxtDescripcionLarga)
        Me.MinimumSize = New System.Drawing.Size(329, 100)
        Me.Name = "RichTextBoxI"
        Me.Size = New System.Drawing.Size(359, 100)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents uxtxtDescripcionLarga As System.Windows.Forms.RichTextBox
    Private WithEvents uxbtnCopiar As System.Windows.Forms.Button
    Private WithEvents uxcmbTamañoFuente As System.Windows.Forms.ComboBox
    Private WithEvents uxcmbFuente As System.Windows.Forms.ComboBox
    Private WithEvents uxbtnCursiva As System.Windows.Forms.Button
    Private WithEvents uxbtnSubrayado As System.Windows.Forms.Button
    Private WithEvents uxbtnNegrita As System.Windows.Forms.Button
    Private WithEvents uxbtnPegar As System.Windows.Forms.Button
    Private WithEvents uxbtnColor As System.Windows.Forms.Button
    Friend WithEvents uxColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip

End Class
