<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelDocumento
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.uxlblDocumento = New System.Windows.Forms.Label()
        Me.uxcmbTipoDocumento = New Recursos.ComboBoxI()
        Me.uxlblTipoDocumento = New System.Windows.Forms.Label()
        Me.uxtxtDocumento = New Recursos.TextBoxI()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxlblDocumento
        '
        Me.uxlblDocumento.AutoSize = True
        Me.uxlblDocumento.Location = New System.Drawing.Point(161, 5)
        Me.uxlblDocumento.Name = "uxlblDocumento"
        Me.uxlblDocumento.Size = New System.Drawing.Size(30, 13)
        Me.uxlblDocumento.TabIndex = 2
        Me.uxlblDocumento.Text = "Doc."
        '
        'uxcmbTipoDocumento
        '
        Me.uxcmbTipoDocumento.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbTipoDocumento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbTipoDocumento.FormattingEnabled = True
        Me.uxcmbTipoDocumento.Location = New System.Drawing.Point(62, 1)
        Me.uxcmbTipoDocumento.MiembroMostrar = Nothing
        Me.uxcmbTipoDocumento.MiembroValor = Nothing
        Me.uxcmbTipoDocumento.Name = "uxcmbTipoDocumento"
        Me.uxcmbTipoDocumento.ProcSelect = Nothing
        Me.uxcmbTipoDocumento.SeleccionarSiempre = True
        Me.uxcmbTipoDocumento.Size = New System.Drawing.Size(93, 21)
        Me.uxcmbTipoDocumento.TabIndex = 1
        '
        'uxlblTipoDocumento
        '
        Me.uxlblTipoDocumento.AutoSize = True
        Me.uxlblTipoDocumento.Location = New System.Drawing.Point(0, 5)
        Me.uxlblTipoDocumento.Name = "uxlblTipoDocumento"
        Me.uxlblTipoDocumento.Size = New System.Drawing.Size(52, 13)
        Me.uxlblTipoDocumento.TabIndex = 0
        Me.uxlblTipoDocumento.Text = "Tipo doc."
        '
        'uxtxtDocumento
        '
        Me.uxtxtDocumento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtDocumento.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtDocumento.Location = New System.Drawing.Point(193, 1)
        Me.uxtxtDocumento.MaxLength = 16
        Me.uxtxtDocumento.Name = "uxtxtDocumento"
        Me.uxtxtDocumento.Size = New System.Drawing.Size(117, 20)
        Me.uxtxtDocumento.TabIndex = 3
        Me.uxtxtDocumento.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.uxErrorProvider.ContainerControl = Me
        '
        'PanelDocumento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxcmbTipoDocumento)
        Me.Controls.Add(Me.uxtxtDocumento)
        Me.Controls.Add(Me.uxlblDocumento)
        Me.Controls.Add(Me.uxlblTipoDocumento)
        Me.Name = "PanelDocumento"
        Me.Size = New System.Drawing.Size(310, 22)
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents uxlblDocumento As System.Windows.Forms.Label
    Private WithEvents uxcmbTipoDocumento As Recursos.ComboBoxI
    Private WithEvents uxlblTipoDocumento As System.Windows.Forms.Label
    Private WithEvents uxtxtDocumento As Recursos.TextBoxI
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
End Class
