<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uxFiltro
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
        Me.chk = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chk
        '
        Me.chk.AutoSize = True
        Me.chk.Location = New System.Drawing.Point(0, 3)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(52, 17)
        Me.chk.TabIndex = 2
        Me.chk.Text = "Label"
        Me.chk.UseVisualStyleBackColor = True
        '
        'uxFiltro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.chk)
        Me.Name = "uxFiltro"
        Me.Size = New System.Drawing.Size(297, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents chk As System.Windows.Forms.CheckBox

End Class
