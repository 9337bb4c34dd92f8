Imports Recursos.ComboBoxI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(True)> _
<System.ComponentModel.DefaultEvent("SelectedValueChanged")> _
Partial Class FiltroCombo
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
        Me.uxcmbFiltro = New Recursos.ComboBoxI
        Me.uxpnlControles.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxpnlControles
        '
        Me.uxpnlControles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.uxpnlControles.BackColor = System.Drawing.Color.Transparent
        Me.uxpnlControles.Controls.Add(Me.uxcmbFiltro)
        '
        'uxchkFiltro
        '
        Me.uxchkFiltro.BackColor = System.Drawing.Color.Transparent
        Me.uxchkFiltro.UseVisualStyleBackColor = False
        '
        'uxcmbFiltro
        '
        Me.uxcmbFiltro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbFiltro.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbFiltro.FormattingEnabled = True
        Me.uxcmbFiltro.Location = New System.Drawing.Point(0, 1)
        Me.uxcmbFiltro.MiembroMostrar = Nothing
        Me.uxcmbFiltro.MiembroValor = Nothing
        Me.uxcmbFiltro.Name = "uxcmbFiltro"
        Me.uxcmbFiltro.ProcSelect = Nothing
        Me.uxcmbFiltro.Size = New System.Drawing.Size(139, 21)
        Me.uxcmbFiltro.TabIndex = 0
        Me.uxcmbFiltro.Visible = False
        '
        'FiltroCombo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "FiltroCombo"
        Me.uxpnlControles.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxcmbFiltro As Recursos.ComboBoxI

End Class
