<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uxFiltroTexto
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
        Me.txtnumero = New Recursos.TextBoxI()
        Me.SuspendLayout()
        '
        'chk
        '
        Me.chk.Checked = True
        Me.chk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk.Location = New System.Drawing.Point(0, 2)
        '
        'txtnumero
        '
        Me.txtnumero.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtnumero.ForzarCero = False
        Me.txtnumero.Decimales = 0
        Me.txtnumero.Enteros = 0
        Me.txtnumero.CambiarColorEnFoco = True
        Me.txtnumero.ColorFoco = System.Drawing.Color.LightCyan
        Me.txtnumero.Location = New System.Drawing.Point(70, 0)
        Me.txtnumero.Name = "txtnumero"
        Me.txtnumero.Size = New System.Drawing.Size(120, 20)
        Me.txtnumero.TabIndex = 27
        Me.txtnumero.Text = "0"
        Me.txtnumero.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtnumero.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxfiltrotexto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Checked = True
        Me.Controls.Add(Me.txtnumero)
        Me.Name = "uxfiltrotexto"
        Me.Size = New System.Drawing.Size(190, 20)
        Me.Controls.SetChildIndex(Me.chk, 0)
        Me.Controls.SetChildIndex(Me.txtnumero, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents txtnumero As Recursos.TextBoxI

End Class
