<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelDatosPersonales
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
        Me.uxlblNuss = New System.Windows.Forms.Label()
        Me.uxtxtNuss = New Recursos.TextBoxI()
        Me.uxlblSegundoApellido = New System.Windows.Forms.Label()
        Me.uxtxtSegundoApellido = New Recursos.TextBoxI()
        Me.uxlblPrimerApellido = New System.Windows.Forms.Label()
        Me.uxtxtPrimerApellido = New Recursos.TextBoxI()
        Me.uxlblFechaNacimiento = New System.Windows.Forms.Label()
        Me.uxpckFechaNacimiento = New Recursos.DateTimePickerI()
        Me.uxlblSexo = New System.Windows.Forms.Label()
        Me.uxlblNombre = New System.Windows.Forms.Label()
        Me.uxtxtNombre = New Recursos.TextBoxI()
        Me.uxcmbSexo = New Recursos.ComboBoxI()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxlblNuss
        '
        Me.uxlblNuss.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblNuss.AutoSize = True
        Me.uxlblNuss.Location = New System.Drawing.Point(192, 50)
        Me.uxlblNuss.Name = "uxlblNuss"
        Me.uxlblNuss.Size = New System.Drawing.Size(37, 13)
        Me.uxlblNuss.TabIndex = 10
        Me.uxlblNuss.Text = "NUSS"
        '
        'uxtxtNuss
        '
        Me.uxtxtNuss.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtNuss.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtNuss.Location = New System.Drawing.Point(237, 47)
        Me.uxtxtNuss.Name = "uxtxtNuss"
        Me.uxtxtNuss.Size = New System.Drawing.Size(95, 20)
        Me.uxtxtNuss.TabIndex = 11
        Me.uxtxtNuss.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxlblSegundoApellido
        '
        Me.uxlblSegundoApellido.AutoSize = True
        Me.uxlblSegundoApellido.Location = New System.Drawing.Point(0, 50)
        Me.uxlblSegundoApellido.Name = "uxlblSegundoApellido"
        Me.uxlblSegundoApellido.Size = New System.Drawing.Size(64, 13)
        Me.uxlblSegundoApellido.TabIndex = 4
        Me.uxlblSegundoApellido.Text = "2do apellido"
        '
        'uxtxtSegundoApellido
        '
        Me.uxtxtSegundoApellido.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtSegundoApellido.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtSegundoApellido.Location = New System.Drawing.Point(62, 47)
        Me.uxtxtSegundoApellido.Name = "uxtxtSegundoApellido"
        Me.uxtxtSegundoApellido.Size = New System.Drawing.Size(124, 20)
        Me.uxtxtSegundoApellido.TabIndex = 5
        Me.uxtxtSegundoApellido.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxlblPrimerApellido
        '
        Me.uxlblPrimerApellido.AutoSize = True
        Me.uxlblPrimerApellido.Location = New System.Drawing.Point(0, 27)
        Me.uxlblPrimerApellido.Name = "uxlblPrimerApellido"
        Me.uxlblPrimerApellido.Size = New System.Drawing.Size(61, 13)
        Me.uxlblPrimerApellido.TabIndex = 2
        Me.uxlblPrimerApellido.Text = "1er apellido"
        '
        'uxtxtPrimerApellido
        '
        Me.uxtxtPrimerApellido.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtPrimerApellido.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtPrimerApellido.Location = New System.Drawing.Point(62, 24)
        Me.uxtxtPrimerApellido.Name = "uxtxtPrimerApellido"
        Me.uxtxtPrimerApellido.Size = New System.Drawing.Size(124, 20)
        Me.uxtxtPrimerApellido.TabIndex = 3
        Me.uxtxtPrimerApellido.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxlblFechaNacimiento
        '
        Me.uxlblFechaNacimiento.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblFechaNacimiento.AutoSize = True
        Me.uxlblFechaNacimiento.Location = New System.Drawing.Point(192, 4)
        Me.uxlblFechaNacimiento.Name = "uxlblFechaNacimiento"
        Me.uxlblFechaNacimiento.Size = New System.Drawing.Size(50, 13)
        Me.uxlblFechaNacimiento.TabIndex = 6
        Me.uxlblFechaNacimiento.Text = "F. nacim."
        '
        'uxpckFechaNacimiento
        '
        Me.uxpckFechaNacimiento.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaNacimiento.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxpckFechaNacimiento.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.Hoy
        Me.uxpckFechaNacimiento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaNacimiento.Location = New System.Drawing.Point(237, 0)
        Me.uxpckFechaNacimiento.Name = "uxpckFechaNacimiento"
        Me.uxpckFechaNacimiento.Size = New System.Drawing.Size(95, 20)
        Me.uxpckFechaNacimiento.TabIndex = 7
        Me.uxpckFechaNacimiento.Value = New Date(2007, 2, 7, 0, 0, 0, 0)
        '
        'uxlblSexo
        '
        Me.uxlblSexo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblSexo.AutoSize = True
        Me.uxlblSexo.Location = New System.Drawing.Point(192, 27)
        Me.uxlblSexo.Name = "uxlblSexo"
        Me.uxlblSexo.Size = New System.Drawing.Size(31, 13)
        Me.uxlblSexo.TabIndex = 8
        Me.uxlblSexo.Text = "Sexo"
        '
        'uxlblNombre
        '
        Me.uxlblNombre.AutoSize = True
        Me.uxlblNombre.Location = New System.Drawing.Point(0, 4)
        Me.uxlblNombre.Name = "uxlblNombre"
        Me.uxlblNombre.Size = New System.Drawing.Size(44, 13)
        Me.uxlblNombre.TabIndex = 0
        Me.uxlblNombre.Text = "Nombre"
        '
        'uxtxtNombre
        '
        Me.uxtxtNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtNombre.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtNombre.Location = New System.Drawing.Point(62, 1)
        Me.uxtxtNombre.Name = "uxtxtNombre"
        Me.uxtxtNombre.Size = New System.Drawing.Size(124, 20)
        Me.uxtxtNombre.TabIndex = 1
        Me.uxtxtNombre.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxcmbSexo
        '
        Me.uxcmbSexo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbSexo.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbSexo.FormattingEnabled = True
        Me.uxcmbSexo.Location = New System.Drawing.Point(237, 23)
        Me.uxcmbSexo.MiembroMostrar = Nothing
        Me.uxcmbSexo.MiembroValor = Nothing
        Me.uxcmbSexo.Name = "uxcmbSexo"
        Me.uxcmbSexo.ProcSelect = Nothing
        Me.uxcmbSexo.Size = New System.Drawing.Size(95, 21)
        Me.uxcmbSexo.TabIndex = 9
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.uxErrorProvider.ContainerControl = Me
        '
        'PanelDatosPersonales
        '
        Me.Controls.Add(Me.uxcmbSexo)
        Me.Controls.Add(Me.uxpckFechaNacimiento)
        Me.Controls.Add(Me.uxtxtSegundoApellido)
        Me.Controls.Add(Me.uxtxtPrimerApellido)
        Me.Controls.Add(Me.uxtxtNuss)
        Me.Controls.Add(Me.uxlblNuss)
        Me.Controls.Add(Me.uxlblSegundoApellido)
        Me.Controls.Add(Me.uxlblPrimerApellido)
        Me.Controls.Add(Me.uxlblFechaNacimiento)
        Me.Controls.Add(Me.uxlblSexo)
        Me.Controls.Add(Me.uxlblNombre)
        Me.Controls.Add(Me.uxtxtNombre)
        Me.Name = "PanelDatosPersonales"
        Me.Size = New System.Drawing.Size(332, 68)
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents uxlblNuss As System.Windows.Forms.Label
    Private WithEvents uxtxtNuss As Recursos.TextBoxI
    Private WithEvents uxlblSegundoApellido As System.Windows.Forms.Label
    Private WithEvents uxtxtSegundoApellido As Recursos.TextBoxI
    Private WithEvents uxlblPrimerApellido As System.Windows.Forms.Label
    Private WithEvents uxtxtPrimerApellido As Recursos.TextBoxI
    Private WithEvents uxlblFechaNacimiento As System.Windows.Forms.Label
    Private WithEvents uxpckFechaNacimiento As Recursos.DateTimePickerI
    Private WithEvents uxlblSexo As System.Windows.Forms.Label
    Private WithEvents uxlblNombre As System.Windows.Forms.Label
    Private WithEvents uxtxtNombre As Recursos.TextBoxI
    Private WithEvents uxcmbSexo As Recursos.ComboBoxI
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider

End Class
