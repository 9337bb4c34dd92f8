<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LabelVerticalImagen
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            ' A hover timer still running stops with the control.
            If disposing AndAlso myTimer IsNot Nothing Then
                myTimer.Dispose()
                myTimer = Nothing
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
        Me.uxgbx = New System.Windows.Forms.GroupBox()
        Me.uxPictureBox = New Recursos.PictureBoxI()
        Me.uxlbl = New Recursos.LabelVertical()
        Me.uxgbx.SuspendLayout()
        CType(Me.uxPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxgbx
        '
        Me.uxgbx.AutoSize = True
        Me.uxgbx.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uxgbx.Controls.Add(Me.uxPictureBox)
        Me.uxgbx.Controls.Add(Me.uxlbl)
        Me.uxgbx.Location = New System.Drawing.Point(0, -6)
        Me.uxgbx.Margin = New System.Windows.Forms.Padding(0)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Padding = New System.Windows.Forms.Padding(0)
        Me.uxgbx.Size = New System.Drawing.Size(22, 73)
        Me.uxgbx.TabIndex = 0
        Me.uxgbx.TabStop = False
        '
        'uxPictureBox
        '
        Me.uxPictureBox.Image = Nothing
        Me.uxPictureBox.Location = New System.Drawing.Point(3, 10)
        Me.uxPictureBox.Name = "uxPictureBox"
        Me.uxPictureBox.Rotacion = Recursos.PictureBoxI.TipoRotacion.Ninguna
        Me.uxPictureBox.Size = New System.Drawing.Size(16, 16)
        Me.uxPictureBox.TabIndex = 0
        Me.uxPictureBox.TabStop = False
        Me.uxPictureBox.Volteado = Recursos.PictureBoxI.TipoVolteado.Ninguno
        '
        'uxlbl
        '
        Me.uxlbl.Location = New System.Drawing.Point(5, 26)
        Me.uxlbl.Name = "uxlbl"
        Me.uxlbl.Size = New System.Drawing.Size(13, 34)
        Me.uxlbl.TabIndex = 0
        Me.uxlbl.Text = "Texto"
        '
        'LabelVerticalImagen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.uxgbx)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "LabelVerticalImagen"
        Me.Size = New System.Drawing.Size(22, 67)
        Me.uxgbx.ResumeLayout(False)
        CType(Me.uxPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxlbl As Recursos.LabelVertical
    Friend WithEvents uxPictureBox As PictureBoxI

End Class
