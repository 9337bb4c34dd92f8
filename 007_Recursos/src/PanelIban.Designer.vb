<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelIban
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
        Me.components = New System.ComponentModel.Container()
        Me.uxtxtIban1 = New Recursos.TextBoxI()
        Me.uxlblIban = New System.Windows.Forms.Label()
        Me.uxtxtIban2 = New Recursos.TextBoxI()
        Me.uxtxtIban3 = New Recursos.TextBoxI()
        Me.uxtxtIban4 = New Recursos.TextBoxI()
        Me.uxtxtIban5 = New Recursos.TextBoxI()
        Me.uxtxtIban6 = New Recursos.TextBoxI()
        Me.uxtxtIban7 = New Recursos.TextBoxI()
        Me.uxtxtIban8 = New Recursos.TextBoxI()
        Me.uxtxtIban9 = New Recursos.TextBoxI()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxtxtIban1
        '
        Me.uxtxtIban1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtIban1.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtIban1.Location = New System.Drawing.Point(47, 1)
        Me.uxtxtIban1.MaxLength = 4
        Me.uxtxtIban1.Name = "uxtxtIban1"
        Me.uxtxtIban1.Size = New System.Drawing.Size(50, 20)
        Me.uxtxtIban1.TabIndex = 5
        Me.uxtxtIban1.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxlblIban
        '
        Me.uxlblIban.AutoSize = True
        Me.uxlblIban.Location = New System.Drawing.Point(0, 5)
        Me.uxlblIban.Name = "uxlblIban"
        Me.uxlblIban.Size = New System.Drawing.Size(32, 13)
        Me.uxlblIban.TabIndex = 4
        Me.uxlblIban.Text = "IBAN"
        '
        'uxtxtIban2
        '
        Me.uxtxtIban2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtIban2.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtIban2.Location = New System.Drawing.Point(98, 1)
        Me.uxtxtIban2.MaxLength = 4
        Me.uxtxtIban2.Name = "uxtxtIban2"
        Me.uxtxtIban2.Size = New System.Drawing.Size(50, 20)
        Me.uxtxtIban2.TabIndex = 6
        Me.uxtxtIban2.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtIban3
        '
        Me.uxtxtIban3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtIban3.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtIban3.Location = New System.Drawing.Point(149, 1)
        Me.uxtxtIban3.MaxLength = 4
        Me.uxtxtIban3.Name = "uxtxtIban3"
        Me.uxtxtIban3.Size = New System.Drawing.Size(50, 20)
        Me.uxtxtIban3.TabIndex = 7
        Me.uxtxtIban3.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtIban4
        '
        Me.uxtxtIban4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtIban4.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtIban4.Location = New System.Drawing.Point(200, 1)
        Me.uxtxtIban4.MaxLength = 4
        Me.uxtxtIban4.Name = "uxtxtIban4"
        Me.uxtxtIban4.Size = New System.Drawing.Size(50, 20)
        Me.uxtxtIban4.TabIndex = 8
        Me.uxtxtIban4.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtIban5
        '
        Me.uxtxtIban5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtIban5.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtIban5.Location = New System.Drawing.Point(251, 1)
        Me.uxtxtIban5.MaxLength = 4
        Me.uxtxtIban5.Name = "uxtxtIban5"
        Me.uxtxtIban5.Size = New System.Drawing.Size(50, 20)
        Me.uxtxtIban5.TabIndex = 9
        Me.uxtxtIban5.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtIban6
        '
        Me.uxtxtIban6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtIban6.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtIban6.Location = New System.Drawing.Point(302, 1)
        Me.uxtxtIban6.MaxLength = 4
        Me.uxtxtIban6.Name = "uxtxtIban6"
        Me.uxtxtIban6.Size = New System.Drawing.Size(50, 20)
        Me.uxtxtIban6.TabIndex = 10
        Me.uxtxtIban6.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtIban7
        '
        Me.uxtxtIban7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtIban7.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtIban7.Location = New System.Drawing.Point(353, 1)
        Me.uxtxtIban7.MaxLength = 4
        Me.uxtxtIban7.Name = "uxtxtIban7"
        Me.uxtxtIban7.Size = New System.Drawing.Size(50, 20)
        Me.uxtxtIban7.TabIndex = 11
        Me.uxtxtIban7.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtIban8
        '
        Me.uxtxtIban8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtIban8.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtIban8.Location = New System.Drawing.Point(404, 1)
        Me.uxtxtIban8.MaxLength = 4
        Me.uxtxtIban8.Name = "uxtxtIban8"
        Me.uxtxtIban8.Size = New System.Drawing.Size(50, 20)
        Me.uxtxtIban8.TabIndex = 12
        Me.uxtxtIban8.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtIban9
        '
        Me.uxtxtIban9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtIban9.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtIban9.Location = New System.Drawing.Point(455, 1)
        Me.uxtxtIban9.MaxLength = 2
        Me.uxtxtIban9.Name = "uxtxtIban9"
        Me.uxtxtIban9.Size = New System.Drawing.Size(28, 20)
        Me.uxtxtIban9.TabIndex = 13
        Me.uxtxtIban9.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.uxErrorProvider.ContainerControl = Me
        '
        'PanelIban
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxtxtIban9)
        Me.Controls.Add(Me.uxtxtIban8)
        Me.Controls.Add(Me.uxtxtIban7)
        Me.Controls.Add(Me.uxtxtIban6)
        Me.Controls.Add(Me.uxtxtIban5)
        Me.Controls.Add(Me.uxtxtIban4)
        Me.Controls.Add(Me.uxtxtIban3)
        Me.Controls.Add(Me.uxtxtIban2)
        Me.Controls.Add(Me.uxtxtIban1)
        Me.Controls.Add(Me.uxlblIban)
        Me.Name = "PanelIban"
        Me.Size = New System.Drawing.Size(483, 22)
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents uxtxtIban1 As Recursos.TextBoxI
    Private WithEvents uxlblIban As System.Windows.Forms.Label
    Private WithEvents uxtxtIban2 As Recursos.TextBoxI
    Private WithEvents uxtxtIban3 As Recursos.TextBoxI
    Private WithEvents uxtxtIban4 As Recursos.TextBoxI
    Private WithEvents uxtxtIban5 As Recursos.TextBoxI
    Private WithEvents uxtxtIban6 As Recursos.TextBoxI
    Private WithEvents uxtxtIban7 As Recursos.TextBoxI
    Private WithEvents uxtxtIban8 As Recursos.TextBoxI
    Private WithEvents uxtxtIban9 As Recursos.TextBoxI
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider

End Class
