<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LabelNumeric
    Inherits Recursos.LabelBase

    'UserControl1 reemplaza a Dispose para limpiar la lista de componentes.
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
        'uxlblEtiqueta
        '
        Me.uxlblEtiqueta.BackColor = System.Drawing.Color.Transparent
        '
        'uxnudFiltro
        '
        Me.uxnudFiltro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxnudFiltro.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxnudFiltro.IgnorarBorrarValor = True
        Me.uxnudFiltro.IgnorarMantenerDatos = True
        Me.uxnudFiltro.Location = New System.Drawing.Point(0, 1)
        Me.uxnudFiltro.Name = "uxnudFiltro"
        Me.uxnudFiltro.Size = New System.Drawing.Size(139, 20)
        Me.uxnudFiltro.TabIndex = 0
        Me.uxnudFiltro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelNumeric
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "LabelNumeric"
        Me.uxpnlControles.ResumeLayout(False)
        CType(Me.uxnudFiltro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents uxnudFiltro As Recursos.NumericUpDownI 

End Class
