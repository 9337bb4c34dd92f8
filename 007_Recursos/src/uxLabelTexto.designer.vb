<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uxLabelTexto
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
        Me.txtnumero = New Recursos.TextBoxI
        Me.SuspendLayout()
        '
        'txtnumero
        '
        Me.txtnumero.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtnumero.ForzarCero = False
        Me.txtnumero.Decimales = 0
        Me.txtnumero.Enteros = 0
        Me.txtnumero.CambiarColorEnFoco = True
        Me.txtnumero.ColorFoco = System.Drawing.Color.LightCyan
        Me.txtnumero.Location = New System.Drawing.Point(70, 0)
        Me.txtnumero.Name = "txtnumero"
        Me.txtnumero.Size = New System.Drawing.Size(114, 20)
        Me.txtnumero.TabIndex = 29
        Me.txtnumero.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxLabelTexto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtnumero)
        Me.Name = "uxlabeltexto"
        Me.Controls.SetChildIndex(Me.label1, 0)
        Me.Controls.SetChildIndex(Me.txtnumero, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents txtnumero As Recursos.TextBoxI
End Class
