<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LabelText
    Inherits Recursos.LabelBase

    'Descartar reemplazos de UserControl para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents uxtxtFiltro As Recursos.TextBoxI

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uxtxtFiltro = New Recursos.TextBoxI
        Me.uxpnlControles.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxpnlControles
        '
        Me.uxpnlControles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpnlControles.BackColor = System.Drawing.Color.Transparent
        Me.uxpnlControles.Controls.Add(Me.uxtxtFiltro)
        '
        'uxlblEtiqueta
        '
        Me.uxlblEtiqueta.BackColor = System.Drawing.Color.Transparent
        '
        'uxtxtFiltro
        '
        Me.uxtxtFiltro.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtFiltro.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtFiltro.IgnorarBorrarValor = True
        Me.uxtxtFiltro.IgnorarMantenerDatos = True
        Me.uxtxtFiltro.Location = New System.Drawing.Point(0, 1)
        Me.uxtxtFiltro.Name = "uxtxtFiltro"
        Me.uxtxtFiltro.Size = New System.Drawing.Size(139, 20)
        Me.uxtxtFiltro.TabIndex = 0
        Me.uxtxtFiltro.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'LabelText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "LabelText"
        Me.uxpnlControles.ResumeLayout(False)
        Me.uxpnlControles.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
