<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uxLabelCombo
    Inherits Recursos.uxLabel

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmb = New Recursos.ComboBoxI
        Me.SuspendLayout()
        '
        'cmb
        '
        Me.cmb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmb.FormattingEnabled = True
        Me.cmb.Location = New System.Drawing.Point(70, 0)
        Me.cmb.Name = "cmb"
        Me.cmb.Size = New System.Drawing.Size(114, 21)
        Me.cmb.TabIndex = 30
        Me.cmb.UsarCustomTable = False
        '
        'uxLabelCombo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmb)
        Me.Name = "uxlabelcombo"
        Me.Controls.SetChildIndex(Me.label1, 0)
        Me.Controls.SetChildIndex(Me.cmb, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmb As Recursos.ComboBoxI
End Class
