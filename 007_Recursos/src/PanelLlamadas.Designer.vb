<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelLlamadas
    Inherits System.Windows.Forms.UserControl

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
        Me.uxbtnLlamar = New System.Windows.Forms.Button()
        Me.uxbtnColgar = New System.Windows.Forms.Button()
        Me.uxchkMarcar0 = New System.Windows.Forms.CheckBox()
        Me.uxoptModem = New System.Windows.Forms.RadioButton()
        Me.uxoptLync = New System.Windows.Forms.RadioButton()
        Me.uxoptCentralita = New System.Windows.Forms.RadioButton()
        Me.uxtxtTelefono = New Recursos.TextBoxI()
        Me.uxcmbTelefonos = New Recursos.ComboBoxI()
        Me.SuspendLayout()
        '
        'uxbtnLlamar
        '
        Me.uxbtnLlamar.Location = New System.Drawing.Point(2, 3)
        Me.uxbtnLlamar.Name = "uxbtnLlamar"
        Me.uxbtnLlamar.Size = New System.Drawing.Size(60, 60)
        Me.uxbtnLlamar.TabIndex = 0
        Me.uxbtnLlamar.Tag = "TelefonoVerde"
        Me.uxbtnLlamar.Text = "Llamar"
        Me.uxbtnLlamar.UseVisualStyleBackColor = True
        '
        'uxbtnColgar
        '
        Me.uxbtnColgar.Location = New System.Drawing.Point(61, 3)
        Me.uxbtnColgar.Name = "uxbtnColgar"
        Me.uxbtnColgar.Size = New System.Drawing.Size(60, 60)
        Me.uxbtnColgar.TabIndex = 1
        Me.uxbtnColgar.Tag = "TelefonoRojo"
        Me.uxbtnColgar.Text = "Colgar"
        Me.uxbtnColgar.UseVisualStyleBackColor = True
        '
        'uxchkMarcar0
        '
        Me.uxchkMarcar0.Checked = True
        Me.uxchkMarcar0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxchkMarcar0.Location = New System.Drawing.Point(125, 28)
        Me.uxchkMarcar0.Name = "uxchkMarcar0"
        Me.uxchkMarcar0.Size = New System.Drawing.Size(68, 30)
        Me.uxchkMarcar0.TabIndex = 3
        Me.uxchkMarcar0.Text = "Marcar 0 de inicio"
        Me.uxchkMarcar0.UseVisualStyleBackColor = True
        '
        'uxoptModem
        '
        Me.uxoptModem.Location = New System.Drawing.Point(191, 5)
        Me.uxoptModem.Name = "uxoptModem"
        Me.uxoptModem.Size = New System.Drawing.Size(61, 17)
        Me.uxoptModem.TabIndex = 5
        Me.uxoptModem.Text = "Módem"
        Me.uxoptModem.UseVisualStyleBackColor = True
        '
        'uxoptLync
        '
        Me.uxoptLync.Location = New System.Drawing.Point(191, 25)
        Me.uxoptLync.Name = "uxoptLync"
        Me.uxoptLync.Size = New System.Drawing.Size(48, 17)
        Me.uxoptLync.TabIndex = 6
        Me.uxoptLync.Text = "Lync"
        Me.uxoptLync.UseVisualStyleBackColor = True
        '
        'uxoptCentralita
        '
        Me.uxoptCentralita.Checked = True
        Me.uxoptCentralita.Location = New System.Drawing.Point(191, 45)
        Me.uxoptCentralita.Name = "uxoptCentralita"
        Me.uxoptCentralita.Size = New System.Drawing.Size(79, 17)
        Me.uxoptCentralita.TabIndex = 7
        Me.uxoptCentralita.TabStop = True
        Me.uxoptCentralita.Text = "Centralita"
        Me.uxoptCentralita.UseVisualStyleBackColor = True
        '
        'uxtxtTelefono
        '
        Me.uxtxtTelefono.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtTelefono.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtTelefono.Decimales = 0
        Me.uxtxtTelefono.IgnorarMantenerDatos = True
        Me.uxtxtTelefono.Location = New System.Drawing.Point(124, 4)
        Me.uxtxtTelefono.MaxLength = 25
        Me.uxtxtTelefono.Name = "uxtxtTelefono"
        Me.uxtxtTelefono.Size = New System.Drawing.Size(64, 20)
        Me.uxtxtTelefono.TabIndex = 2
        Me.uxtxtTelefono.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.CaracterNumerico
        '
        'uxcmbTelefonos
        '
        Me.uxcmbTelefonos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbTelefonos.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbTelefonos.FormattingEnabled = True
        Me.uxcmbTelefonos.Location = New System.Drawing.Point(124, 4)
        Me.uxcmbTelefonos.MiembroMostrar = Nothing
        Me.uxcmbTelefonos.MiembroValor = Nothing
        Me.uxcmbTelefonos.Name = "uxcmbTelefonos"
        Me.uxcmbTelefonos.ProcSelect = Nothing
        Me.uxcmbTelefonos.Size = New System.Drawing.Size(64, 21)
        Me.uxcmbTelefonos.TabIndex = 3
        '
        'PanelLlamadas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxoptCentralita)
        Me.Controls.Add(Me.uxoptLync)
        Me.Controls.Add(Me.uxoptModem)
        Me.Controls.Add(Me.uxtxtTelefono)
        Me.Controls.Add(Me.uxcmbTelefonos)
        Me.Controls.Add(Me.uxbtnColgar)
        Me.Controls.Add(Me.uxbtnLlamar)
        Me.Controls.Add(Me.uxchkMarcar0)
        Me.MaximumSize = New System.Drawing.Size(500, 65)
        Me.MinimumSize = New System.Drawing.Size(220, 65)
        Me.Name = "PanelLlamadas"
        Me.Size = New System.Drawing.Size(262, 65)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxbtnLlamar As System.Windows.Forms.Button
    Friend WithEvents uxbtnColgar As System.Windows.Forms.Button
    Friend WithEvents uxchkMarcar0 As System.Windows.Forms.CheckBox
    Friend WithEvents uxcmbTelefonos As Recursos.ComboBoxI
    Friend WithEvents uxtxtTelefono As TextBoxI
    Friend WithEvents uxoptModem As System.Windows.Forms.RadioButton
    Friend WithEvents uxoptLync As System.Windows.Forms.RadioButton
    Friend WithEvents uxoptCentralita As System.Windows.Forms.RadioButton

End Class
