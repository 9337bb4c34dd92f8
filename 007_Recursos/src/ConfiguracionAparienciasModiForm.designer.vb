<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfiguracionAparienciasModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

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
        Me.components = New System.ComponentModel.Container()
        Dim ToolTipRow4 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Dim ToolTipRow5 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxgbx = New System.Windows.Forms.GroupBox()
        Me.uxchkAjustarGrid = New Recursos.CheckBoxI()
        Me.uxchkOcultarMenus = New Recursos.CheckBoxI()
        Me.uxchkOcultarBarra = New Recursos.CheckBoxI()
        Me.uxtxtNombre = New Recursos.LabelText()
        Me.uxchkPredeterminada = New Recursos.CheckBoxI()
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbx.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.Grid = Nothing
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(61, 4)
        '
        'uxgbx
        '
        Me.uxgbx.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbx.Controls.Add(Me.uxchkAjustarGrid)
        Me.uxgbx.Controls.Add(Me.uxchkOcultarMenus)
        Me.uxgbx.Controls.Add(Me.uxchkOcultarBarra)
        Me.uxgbx.Controls.Add(Me.uxtxtNombre)
        Me.uxgbx.Controls.Add(Me.uxchkPredeterminada)
        Me.uxgbx.Location = New System.Drawing.Point(6, 9)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(281, 248)
        Me.uxgbx.TabIndex = 2
        Me.uxgbx.TabStop = False
        Me.uxgbx.Text = "Datos de la apariencia"
        '
        'uxchkAjustarGrid
        '
        Me.uxchkAjustarGrid.AutoSize = True
        Me.uxchkAjustarGrid.Location = New System.Drawing.Point(76, 122)
        Me.uxchkAjustarGrid.Name = "uxchkAjustarGrid"
        Me.uxchkAjustarGrid.Size = New System.Drawing.Size(201, 17)
        Me.uxchkAjustarGrid.TabIndex = 9
        Me.uxchkAjustarGrid.Text = "Ajustar grid al tamaño de la ventana"
        Me.uxchkAjustarGrid.UseVisualStyleBackColor = True
        '
        'uxchkOcultarMenus
        '
        Me.uxchkOcultarMenus.AutoSize = True
        Me.uxchkOcultarMenus.Location = New System.Drawing.Point(76, 76)
        Me.uxchkOcultarMenus.Name = "uxchkOcultarMenus"
        Me.uxchkOcultarMenus.Size = New System.Drawing.Size(95, 17)
        Me.uxchkOcultarMenus.TabIndex = 8
        Me.uxchkOcultarMenus.Text = "Ocultar menús"
        Me.uxchkOcultarMenus.UseVisualStyleBackColor = True
        '
        'uxchkOcultarBarra
        '
        Me.uxchkOcultarBarra.AutoSize = True
        Me.uxchkOcultarBarra.Location = New System.Drawing.Point(76, 99)
        Me.uxchkOcultarBarra.Name = "uxchkOcultarBarra"
        Me.uxchkOcultarBarra.Size = New System.Drawing.Size(147, 17)
        Me.uxchkOcultarBarra.TabIndex = 7
        Me.uxchkOcultarBarra.Text = "Ocultar barra de botones"
        Me.uxchkOcultarBarra.UseVisualStyleBackColor = True
        '
        'uxtxtNombre
        '
        Me.uxtxtNombre.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtNombre.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtNombre.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtNombre.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtNombre.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtNombre.Formato = Nothing
        Me.uxtxtNombre.Label.AutoSize = True
        Me.uxtxtNombre.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtNombre.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtNombre.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtNombre.Label.Name = "uxlblEtiqueta"
        Me.uxtxtNombre.Label.Size = New System.Drawing.Size(44, 13)
        Me.uxtxtNombre.Label.TabIndex = 0
        Me.uxtxtNombre.Label.Text = "Nombre"
        Me.uxtxtNombre.Location = New System.Drawing.Point(14, 25)
        Me.uxtxtNombre.MargenPanelControles = -50
        Me.uxtxtNombre.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtNombre.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtNombre.Name = "uxtxtNombre"
        Me.uxtxtNombre.NombreCampo = "Nombre"
        Me.uxtxtNombre.NombreParametro = "@Nombre"
        Me.uxtxtNombre.Size = New System.Drawing.Size(250, 24)
        Me.uxtxtNombre.TabIndex = 0
        Me.uxtxtNombre.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtNombre.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxchkPredeterminada
        '
        Me.uxchkPredeterminada.AutoSize = True
        Me.uxchkPredeterminada.Location = New System.Drawing.Point(76, 53)
        Me.uxchkPredeterminada.Name = "uxchkPredeterminada"
        Me.uxchkPredeterminada.Size = New System.Drawing.Size(102, 17)
        Me.uxchkPredeterminada.TabIndex = 1
        Me.uxchkPredeterminada.Text = "Predeterminada"
        Me.uxchkPredeterminada.UseVisualStyleBackColor = True
        '
        'ConfiguracionAparienciasModiForm
        '
        Me.AutoCubrir = False
        Me.AutoGuardar = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.uxgbx)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionInformes.CampoEmail = Nothing
        Me.InformacionInformes.CampoIdentificador = Nothing
        Me.InformacionInformes.FiltroComboSociedad = Nothing
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "ConfiguracionAparienciasModiForm"
        Me.NombreId = "@IdConfiguracionGrid"
        Me.NombreIdRegistro = "IdConfiguracionGrid"
        Me.ProcDelete = ""
        Me.ProcInsert = "up_ConfiguracionGridsNet_Insert_Apariencia"
        Me.ProcSelect = "up_ConfiguracionGridsNet_Select_Apariencia"
        Me.ProcUpdate = "up_ConfiguracionGridsNet_Update_Apariencia"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "PuntoAzul16"
        Me.Text = "Añadir / modificar apariencia"
        Me.TipoAccesoDatos = Recursos.Comun.ControlUX.TipoAccesoDatosFormulario.Personalizado
        ToolTipRow4.Control = Nothing
        ToolTipRow4.Texto = "Guarda los cambios realizados."
        ToolTipRow5.Control = Nothing
        ToolTipRow5.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(ToolTipRow4)
        Me.ToolTipColeccion.Add(ToolTipRow5)
        Me.UsarNuevaBarra = True
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbx.ResumeLayout(False)
        Me.uxgbx.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxtxtNombre As Recursos.LabelText
    Friend WithEvents uxchkPredeterminada As Recursos.CheckBoxI
    Friend WithEvents uxchkAjustarGrid As Recursos.CheckBoxI
    Friend WithEvents uxchkOcultarMenus As Recursos.CheckBoxI
    Friend WithEvents uxchkOcultarBarra As Recursos.CheckBoxI
End Class
