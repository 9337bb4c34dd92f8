<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LabelBase
    Inherits UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.uxlblEtiqueta = New System.Windows.Forms.Label()
        Me.uxpnlControles = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'uxlblEtiqueta
        '
        Me.uxlblEtiqueta.AutoSize = True
        Me.uxlblEtiqueta.Location = New System.Drawing.Point(0, 3)
        Me.uxlblEtiqueta.Name = "uxlblEtiqueta"
        Me.uxlblEtiqueta.Size = New System.Drawing.Size(104, 13)
        Me.uxlblEtiqueta.TabIndex = 0
        Me.uxlblEtiqueta.Text = "(Nombre descriptivo)"
        '
        'uxpnlControles
        '
        Me.uxpnlControles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpnlControles.BackColor = System.Drawing.SystemColors.Control
        Me.uxpnlControles.Location = New System.Drawing.Point(111, 0)
        Me.uxpnlControles.Name = "uxpnlControles"
        Me.uxpnlControles.Size = New System.Drawing.Size(139, 23)
        Me.uxpnlControles.TabIndex = 1
        '
        'LabelBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxpnlControles)
        Me.Controls.Add(Me.uxlblEtiqueta)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "LabelBase"
        Me.Size = New System.Drawing.Size(250, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents uxpnlControles As System.Windows.Forms.Panel
    Protected WithEvents uxlblEtiqueta As System.Windows.Forms.Label

End Class
