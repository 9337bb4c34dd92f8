<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uxFiltroCombo
    Inherits Recursos.uxFiltro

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
        Me.cmb = New Recursos.ComboBoxI()
        Me.SuspendLayout()
        '
        'chk
        '
        Me.chk.Checked = True
        Me.chk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk.Location = New System.Drawing.Point(0, 2)
        '
        'cmb
        '
        Me.cmb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb.CambiarColorEnFoco = True
        Me.cmb.ColorFoco = System.Drawing.Color.LightCyan
        Me.cmb.FormattingEnabled = True
        Me.cmb.Location = New System.Drawing.Point(70, 0)
        Me.cmb.Name = "cmb"
        Me.cmb.CargarConSiNo = False
        Me.cmb.Size = New System.Drawing.Size(120, 21)
        Me.cmb.TabIndex = 29
        Me.cmb.UsarCustomTable = False
        '
        'uxfiltroCombo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Checked = True
        Me.Controls.Add(Me.cmb)
        Me.Name = "uxfiltroCombo"
        Me.Size = New System.Drawing.Size(190, 21)
        Me.Controls.SetChildIndex(Me.chk, 0)
        Me.Controls.SetChildIndex(Me.cmb, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmb As Recursos.ComboBoxI
End Class
