<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LabelList
    Inherits LabelBase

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
        Me.uxlstFiltro = New Recursos.ListBoxI()
        Me.uxpnlControles.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxpnlControles
        '
        Me.uxpnlControles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpnlControles.BackColor = System.Drawing.Color.Transparent
        Me.uxpnlControles.Controls.Add(Me.uxlstFiltro)
        Me.uxpnlControles.Location = New System.Drawing.Point(111, 2)
        Me.uxpnlControles.Size = New System.Drawing.Size(139, 56)
        '
        'uxlblEtiqueta
        '
        Me.uxlblEtiqueta.BackColor = System.Drawing.Color.Transparent
        '
        'uxlstFiltro
        '
        Me.uxlstFiltro.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxlstFiltro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxlstFiltro.FormattingEnabled = True
        Me.uxlstFiltro.IgnorarBorrarValor = True
        Me.uxlstFiltro.IgnorarMantenerDatos = True
        Me.uxlstFiltro.IntegralHeight = False
        Me.uxlstFiltro.Location = New System.Drawing.Point(0, 0)
        Me.uxlstFiltro.MiembroMostrar = Nothing
        Me.uxlstFiltro.MiembroValor = Nothing
        Me.uxlstFiltro.Name = "uxlstFiltro"
        Me.uxlstFiltro.ProcSelect = Nothing
        Me.uxlstFiltro.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstFiltro.Size = New System.Drawing.Size(139, 56)
        Me.uxlstFiltro.TabIndex = 0
        '
        'LabelList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "LabelList"
        Me.Size = New System.Drawing.Size(250, 60)
        Me.uxpnlControles.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxlstFiltro As Recursos.ListBoxI

End Class
