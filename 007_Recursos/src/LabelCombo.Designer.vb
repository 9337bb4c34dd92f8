<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LabelCombo
    Inherits Recursos.LabelBase

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.uxcmbFiltro = New Recursos.ComboBoxI()
        Me.uxpnlControles.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxpnlControles
        '
        Me.uxpnlControles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpnlControles.BackColor = System.Drawing.Color.Transparent
        Me.uxpnlControles.Controls.Add(Me.uxcmbFiltro)
        '
        'uxlblEtiqueta
        '
        Me.uxlblEtiqueta.BackColor = System.Drawing.Color.Transparent
        '
        'uxcmbFiltro
        '
        Me.uxcmbFiltro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbFiltro.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbFiltro.FormattingEnabled = True
        Me.uxcmbFiltro.IgnorarBorrarValor = True
        Me.uxcmbFiltro.IgnorarMantenerDatos = True
        Me.uxcmbFiltro.Location = New System.Drawing.Point(0, 1)
        Me.uxcmbFiltro.MiembroMostrar = Nothing
        Me.uxcmbFiltro.MiembroValor = Nothing
        Me.uxcmbFiltro.Name = "uxcmbFiltro"
        Me.uxcmbFiltro.ProcSelect = Nothing
        Me.uxcmbFiltro.Size = New System.Drawing.Size(139, 21)
        Me.uxcmbFiltro.TabIndex = 0
        '
        'LabelCombo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "LabelCombo"
        Me.uxpnlControles.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxcmbFiltro As ComboBoxI
End Class
