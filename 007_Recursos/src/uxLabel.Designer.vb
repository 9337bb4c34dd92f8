<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uxLabel
    Inherits System.Windows.Forms.UserControl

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
        Me.label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(-2, 4)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(28, 13)
        Me.label1.TabIndex = 0
        Me.label1.Text = "Text"
        '
        'uxLabel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.label1)
        Me.Name = "uxLabel"
        Me.Size = New System.Drawing.Size(184, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents label1 As System.Windows.Forms.Label

End Class
