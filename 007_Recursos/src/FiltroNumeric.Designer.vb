<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FiltroNumeric
    Inherits Recursos.FiltroBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uxnudFiltro = New Recursos.NumericUpDownI
        Me.uxpnlControles.SuspendLayout()
        CType(Me.uxnudFiltro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxpnlControles
        '
        Me.uxpnlControles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpnlControles.BackColor = System.Drawing.Color.Transparent
        Me.uxpnlControles.Controls.Add(Me.uxnudFiltro)
        '
        'uxchkFiltro
        '
        Me.uxchkFiltro.BackColor = System.Drawing.Color.Transparent
        Me.uxchkFiltro.UseVisualStyleBackColor = False
        '
        'uxnudFiltro
        '
        Me.uxnudFiltro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxnudFiltro.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxnudFiltro.Location = New System.Drawing.Point(0, 1)
        Me.uxnudFiltro.Name = "uxnudFiltro"
        Me.uxnudFiltro.Size = New System.Drawing.Size(139, 20)
        Me.uxnudFiltro.TabIndex = 0
        Me.uxnudFiltro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uxnudFiltro.Visible = False
        '
        'FiltroNumeric
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "FiltroNumeric"
        Me.uxpnlControles.ResumeLayout(False)
        CType(Me.uxnudFiltro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxnudFiltro As Recursos.NumericUpDownI

End Class
