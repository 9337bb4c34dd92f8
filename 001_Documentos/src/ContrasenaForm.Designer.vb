<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContrasenaForm
    Inherits System.Windows.Forms.Form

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uxlblContrasena = New System.Windows.Forms.Label()
        Me.uxtxtContrasena = New System.Windows.Forms.TextBox()
        Me.uxButtonAceptar = New System.Windows.Forms.Button()
        Me.uxButtonCancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'uxlblContrasena
        '
        Me.uxlblContrasena.AutoSize = True
        Me.uxlblContrasena.Location = New System.Drawing.Point(12, 15)
        Me.uxlblContrasena.Name = "uxlblContrasena"
        Me.uxlblContrasena.Size = New System.Drawing.Size(64, 13)
        Me.uxlblContrasena.TabIndex = 0
        Me.uxlblContrasena.Text = "Contraseña:"
        '
        'uxtxtContrasena
        '
        Me.uxtxtContrasena.Location = New System.Drawing.Point(82, 12)
        Me.uxtxtContrasena.Name = "uxtxtContrasena"
        Me.uxtxtContrasena.Size = New System.Drawing.Size(180, 20)
        Me.uxtxtContrasena.TabIndex = 1
        Me.uxtxtContrasena.UseSystemPasswordChar = True
        '
        'uxButtonAceptar
        '
        Me.uxButtonAceptar.Location = New System.Drawing.Point(106, 44)
        Me.uxButtonAceptar.Name = "uxButtonAceptar"
        Me.uxButtonAceptar.Size = New System.Drawing.Size(75, 23)
        Me.uxButtonAceptar.TabIndex = 2
        Me.uxButtonAceptar.Text = "Aceptar"
        Me.uxButtonAceptar.UseVisualStyleBackColor = True
        '
        'uxButtonCancelar
        '
        Me.uxButtonCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxButtonCancelar.Location = New System.Drawing.Point(187, 44)
        Me.uxButtonCancelar.Name = "uxButtonCancelar"
        Me.uxButtonCancelar.Size = New System.Drawing.Size(75, 23)
        Me.uxButtonCancelar.TabIndex = 3
        Me.uxButtonCancelar.Text = "Cancelar"
        Me.uxButtonCancelar.UseVisualStyleBackColor = True
        '
        'ContrasenaForm
        '
        Me.AcceptButton = Me.uxButtonAceptar
        Me.CancelButton = Me.uxButtonCancelar
        Me.ClientSize = New System.Drawing.Size(274, 79)
        Me.Controls.Add(Me.uxButtonCancelar)
        Me.Controls.Add(Me.uxButtonAceptar)
        Me.Controls.Add(Me.uxtxtContrasena)
        Me.Controls.Add(Me.uxlblContrasena)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ContrasenaForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contraseña"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxlblContrasena As System.Windows.Forms.Label
    Friend WithEvents uxtxtContrasena As System.Windows.Forms.TextBox
    Friend WithEvents uxButtonAceptar As System.Windows.Forms.Button
    Friend WithEvents uxButtonCancelar As System.Windows.Forms.Button
End Class
