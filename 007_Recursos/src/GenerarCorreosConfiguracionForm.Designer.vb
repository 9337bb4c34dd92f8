<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenerarCorreosConfiguracionForm
    Inherits Recursos.Comun.ControlUX.GalvaraForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uxbtnAceptar = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxgbx = New System.Windows.Forms.GroupBox
        Me.uxchkEnviarSinVisualizar = New Recursos.CheckBoxI
        Me.uxchkSolicitudEntrega = New Recursos.CheckBoxI
        Me.uxchkAgruparEmail = New Recursos.CheckBoxI
        Me.uxgbx.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxbtnAceptar
        '
        Me.uxbtnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnAceptar.Location = New System.Drawing.Point(181, 147)
        Me.uxbtnAceptar.Name = "uxbtnAceptar"
        Me.uxbtnAceptar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnAceptar.TabIndex = 3
        Me.uxbtnAceptar.Tag = "CheckSi"
        Me.uxbtnAceptar.Text = "Aceptar"
        Me.uxbtnAceptar.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.Location = New System.Drawing.Point(247, 147)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 4
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxgbx
        '
        Me.uxgbx.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbx.Controls.Add(Me.uxchkEnviarSinVisualizar)
        Me.uxgbx.Controls.Add(Me.uxchkSolicitudEntrega)
        Me.uxgbx.Controls.Add(Me.uxchkAgruparEmail)
        Me.uxgbx.Location = New System.Drawing.Point(3, 10)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(304, 131)
        Me.uxgbx.TabIndex = 5
        Me.uxgbx.TabStop = False
        Me.uxgbx.Text = "Datos de la configuración"
        '
        'uxchkEnviarSinVisualizar
        '
        Me.uxchkEnviarSinVisualizar.AutoSize = True
        Me.uxchkEnviarSinVisualizar.Location = New System.Drawing.Point(21, 98)
        Me.uxchkEnviarSinVisualizar.Name = "uxchkEnviarSinVisualizar"
        Me.uxchkEnviarSinVisualizar.Size = New System.Drawing.Size(118, 17)
        Me.uxchkEnviarSinVisualizar.TabIndex = 2
        Me.uxchkEnviarSinVisualizar.Text = "Enviar sin visualizar"
        Me.uxchkEnviarSinVisualizar.UseVisualStyleBackColor = True
        '
        'uxchkSolicitudEntrega
        '
        Me.uxchkSolicitudEntrega.AutoSize = True
        Me.uxchkSolicitudEntrega.Location = New System.Drawing.Point(21, 63)
        Me.uxchkSolicitudEntrega.Name = "uxchkSolicitudEntrega"
        Me.uxchkSolicitudEntrega.Size = New System.Drawing.Size(168, 17)
        Me.uxchkSolicitudEntrega.TabIndex = 1
        Me.uxchkSolicitudEntrega.Text = "Solicitud confirmación entrega"
        Me.uxchkSolicitudEntrega.UseVisualStyleBackColor = True
        '
        'uxchkAgruparEmail
        '
        Me.uxchkAgruparEmail.AutoSize = True
        Me.uxchkAgruparEmail.Location = New System.Drawing.Point(21, 30)
        Me.uxchkAgruparEmail.Name = "uxchkAgruparEmail"
        Me.uxchkAgruparEmail.Size = New System.Drawing.Size(161, 17)
        Me.uxchkAgruparEmail.TabIndex = 0
        Me.uxchkAgruparEmail.Text = "Agrupar correos electrónicos"
        Me.uxchkAgruparEmail.UseVisualStyleBackColor = True
        '
        'GenerarCorreosConfiguracionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(312, 205)
        Me.Controls.Add(Me.uxgbx)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnAceptar)
        Me.MinimumSize = New System.Drawing.Size(300, 200)
        Me.Name = "GenerarCorreosConfiguracionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Varios16"
        Me.Text = "Configuración correos"
        Me.uxgbx.ResumeLayout(False)
        Me.uxgbx.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxchkAgruparEmail As CheckBoxI
    Friend WithEvents uxchkSolicitudEntrega As CheckBoxI
    Friend WithEvents uxchkEnviarSinVisualizar As CheckBoxI
    Friend WithEvents uxbtnAceptar As System.Windows.Forms.Button
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox

End Class
