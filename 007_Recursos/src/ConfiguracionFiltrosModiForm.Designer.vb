<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfiguracionFiltrosModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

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
        Me.components = New System.ComponentModel.Container()
        Dim MenuGridRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Dim MenuGridRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Me.uxgbx = New System.Windows.Forms.GroupBox()
        Me.uxchkAjustarGrid = New CheckBoxI()
        Me.uxchkOcultarMenus = New CheckBoxI()
        Me.uxchkOcultarBarra = New CheckBoxI()
        Me.uxchkPredeterminado = New CheckBoxI()
        Me.uxchkBuscarAlIniciar = New CheckBoxI()
        Me.uxchkVisualizarFiltro = New CheckBoxI()
        Me.uxtxtNombre = New LabelText()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New MenuGrid(Me.components)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbx.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxgbx
        '
        Me.uxgbx.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbx.Controls.Add(Me.uxchkAjustarGrid)
        Me.uxgbx.Controls.Add(Me.uxchkOcultarMenus)
        Me.uxgbx.Controls.Add(Me.uxchkOcultarBarra)
        Me.uxgbx.Controls.Add(Me.uxchkPredeterminado)
        Me.uxgbx.Controls.Add(Me.uxchkBuscarAlIniciar)
        Me.uxgbx.Controls.Add(Me.uxchkVisualizarFiltro)
        Me.uxgbx.Controls.Add(Me.uxtxtNombre)
        Me.uxgbx.Location = New System.Drawing.Point(6, 6)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(281, 232)
        Me.uxgbx.TabIndex = 0
        Me.uxgbx.TabStop = False
        Me.uxgbx.Text = "Datos de la configuración"
        '
        'uxchkAjustarGrid
        '
        Me.uxchkAjustarGrid.AutoSize = True
        Me.uxchkAjustarGrid.Location = New System.Drawing.Point(78, 173)
        Me.uxchkAjustarGrid.Name = "uxchkAjustarGrid"
        Me.uxchkAjustarGrid.Size = New System.Drawing.Size(201, 17)
        Me.uxchkAjustarGrid.TabIndex = 6
        Me.uxchkAjustarGrid.Text = "Ajustar grid al tamaño de la ventana"
        Me.uxchkAjustarGrid.UseVisualStyleBackColor = True
        Me.uxchkAjustarGrid.Visible = False
        '
        'uxchkOcultarMenus
        '
        Me.uxchkOcultarMenus.AutoSize = True
        Me.uxchkOcultarMenus.Location = New System.Drawing.Point(78, 127)
        Me.uxchkOcultarMenus.Name = "uxchkOcultarMenus"
        Me.uxchkOcultarMenus.Size = New System.Drawing.Size(95, 17)
        Me.uxchkOcultarMenus.TabIndex = 5
        Me.uxchkOcultarMenus.Text = "Ocultar menús"
        Me.uxchkOcultarMenus.UseVisualStyleBackColor = True
        Me.uxchkOcultarMenus.Visible = False
        '
        'uxchkOcultarBarra
        '
        Me.uxchkOcultarBarra.AutoSize = True
        Me.uxchkOcultarBarra.Location = New System.Drawing.Point(78, 150)
        Me.uxchkOcultarBarra.Name = "uxchkOcultarBarra"
        Me.uxchkOcultarBarra.Size = New System.Drawing.Size(147, 17)
        Me.uxchkOcultarBarra.TabIndex = 4
        Me.uxchkOcultarBarra.Text = "Ocultar barra de botones"
        Me.uxchkOcultarBarra.UseVisualStyleBackColor = True
        Me.uxchkOcultarBarra.Visible = False
        '
        'uxchkPredeterminado
        '
        Me.uxchkPredeterminado.AutoSize = True
        Me.uxchkPredeterminado.Location = New System.Drawing.Point(78, 104)
        Me.uxchkPredeterminado.Name = "uxchkPredeterminado"
        Me.uxchkPredeterminado.Size = New System.Drawing.Size(183, 17)
        Me.uxchkPredeterminado.TabIndex = 3
        Me.uxchkPredeterminado.Text = "Establecer como predeterminado"
        Me.uxchkPredeterminado.UseVisualStyleBackColor = True
        '
        'uxchkBuscarAlIniciar
        '
        Me.uxchkBuscarAlIniciar.AutoSize = True
        Me.uxchkBuscarAlIniciar.Location = New System.Drawing.Point(78, 81)
        Me.uxchkBuscarAlIniciar.Name = "uxchkBuscarAlIniciar"
        Me.uxchkBuscarAlIniciar.Size = New System.Drawing.Size(99, 17)
        Me.uxchkBuscarAlIniciar.TabIndex = 2
        Me.uxchkBuscarAlIniciar.Text = "Buscar al iniciar"
        Me.uxchkBuscarAlIniciar.UseVisualStyleBackColor = True
        '
        'uxchkVisualizarFiltro
        '
        Me.uxchkVisualizarFiltro.AutoSize = True
        Me.uxchkVisualizarFiltro.Location = New System.Drawing.Point(78, 58)
        Me.uxchkVisualizarFiltro.Name = "uxchkVisualizarFiltro"
        Me.uxchkVisualizarFiltro.Size = New System.Drawing.Size(132, 17)
        Me.uxchkVisualizarFiltro.TabIndex = 1
        Me.uxchkVisualizarFiltro.Text = "Ocultar filtros al iniciar"
        Me.uxchkVisualizarFiltro.UseVisualStyleBackColor = True
        '
        'uxtxtNombre
        '
        Me.uxtxtNombre.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtNombre.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtNombre.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtNombre.Estilo = LabelBase.EstiloControl.Horizontal
        Me.uxtxtNombre.EstiloEtiqueta = LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtNombre.Formato = Nothing
        Me.uxtxtNombre.Label.AutoSize = True
        Me.uxtxtNombre.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtNombre.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtNombre.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtNombre.Label.Name = "uxlblEtiqueta"
        Me.uxtxtNombre.Label.Size = New System.Drawing.Size(44, 13)
        Me.uxtxtNombre.Label.TabIndex = 0
        Me.uxtxtNombre.Label.Text = "Nombre"
        Me.uxtxtNombre.Location = New System.Drawing.Point(15, 31)
        Me.uxtxtNombre.MargenPanelControles = -50
        Me.uxtxtNombre.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtNombre.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtNombre.Name = "uxtxtNombre"
        Me.uxtxtNombre.NombreCampo = "Nombre"
        Me.uxtxtNombre.NombreParametro = "@Nombre"
        Me.uxtxtNombre.Size = New System.Drawing.Size(250, 24)
        Me.uxtxtNombre.TabIndex = 0
        Me.uxtxtNombre.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtNombre.TipoDatosValidacion = TextBoxI.TipoDatos.Caracter
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.DataTableTodo = Nothing
        Me.uxMenuGrid.Grid = Nothing
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(61, 4)
        '
        'ConfiguracionFiltrosModiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 262)
        Me.Controls.Add(Me.uxgbx)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionInformes.CampoEmail = Nothing
        Me.InformacionInformes.CampoIdentificador = Nothing
        Me.InformacionInformes.FiltroComboSociedad = Nothing
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "ConfiguracionFiltrosModiForm"
        Me.NombreId = "@IdConfiguracionFiltroCabecera"
        Me.NombreIdRegistro = "IdConfiguracionFiltroCabecera"
        Me.ProcDelete = "up_ConfiguracionFiltrosCabecera_Delete"
        Me.ProcInsert = "up_ConfiguracionFiltrosCabecera_Insert"
        Me.ProcSelect = "up_ConfiguracionFiltrosCabecera_Select"
        Me.ProcUpdate = "up_ConfiguracionFiltrosCabecera_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "CarpetaAzulLupa16"
        Me.Text = "Añadir / modificar configuración filtros"
        MenuGridRow1.Control = Nothing
        MenuGridRow1.Texto = "Guarda los cambios realizados."
        MenuGridRow2.Control = Nothing
        MenuGridRow2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(MenuGridRow1)
        Me.ToolTipColeccion.Add(MenuGridRow2)
        Me.UsarNuevaBarra = True
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbx.ResumeLayout(False)
        Me.uxgbx.PerformLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As MenuGrid
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxtxtNombre As LabelText
    Friend WithEvents uxchkBuscarAlIniciar As CheckBoxI
    Friend WithEvents uxchkVisualizarFiltro As CheckBoxI
    Friend WithEvents uxchkPredeterminado As CheckBoxI
    Friend WithEvents uxchkAjustarGrid As CheckBoxI
    Friend WithEvents uxchkOcultarMenus As CheckBoxI
    Friend WithEvents uxchkOcultarBarra As CheckBoxI
End Class
