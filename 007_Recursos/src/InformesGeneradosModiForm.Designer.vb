<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InformesGeneradosModiForm
    Inherits Comun.ControlUX.GalvaraFormModi20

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
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.uxDesigner = New DataDynamics.ActiveReports.Design.Designer()
        Me.uxPropertyGrid = New System.Windows.Forms.PropertyGrid()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Splitter3 = New System.Windows.Forms.Splitter()
        Me.uxReportExplorer = New DataDynamics.ActiveReports.Design.ReportExplorer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.uxToolbox = New DataDynamics.ActiveReports.Design.Toolbox.Toolbox()
        Me.uxbtnSalir = New System.Windows.Forms.Button()
        Me.uxbtnGuardar = New System.Windows.Forms.Button()
        Me.uxtxtInformeGenerado = New Recursos.LabelText()
        Me.uxtxtFormularioOrigen = New Recursos.LabelText()
        Me.uxcmbAgrupadoOrigen = New Recursos.LabelCombo()
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxToolStripContainer.ContentPanel.SuspendLayout()
        Me.uxToolStripContainer.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.uxToolbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxToolStripContainer
        '
        Me.uxToolStripContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'uxToolStripContainer.ContentPanel
        '
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.Splitter2)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.Splitter1)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.Panel2)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.Panel3)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.Panel1)
        Me.uxToolStripContainer.ContentPanel.Size = New System.Drawing.Size(1015, 640)
        Me.uxToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.uxToolStripContainer.Name = "uxToolStripContainer"
        Me.uxToolStripContainer.Size = New System.Drawing.Size(1015, 665)
        Me.uxToolStripContainer.TabIndex = 0
        Me.uxToolStripContainer.Text = "ToolStripContainer1"
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter2.Location = New System.Drawing.Point(812, 0)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(3, 640)
        Me.Splitter2.TabIndex = 1
        Me.Splitter2.TabStop = False
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(141, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 640)
        Me.Splitter1.TabIndex = 0
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.uxDesigner)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(141, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(674, 640)
        Me.Panel2.TabIndex = 1
        '
        'uxDesigner
        '
        Me.uxDesigner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.uxDesigner.EnableScripting = False
        Me.uxDesigner.IsDirty = True
        Me.uxDesigner.Location = New System.Drawing.Point(0, 0)
        Me.uxDesigner.LockControls = False
        Me.uxDesigner.Name = "uxDesigner"
        Me.uxDesigner.PropertyGrid = Me.uxPropertyGrid
        Me.uxDesigner.ReportTabsVisible = True
        Me.uxDesigner.ShowDataSourceIcon = False
        Me.uxDesigner.Size = New System.Drawing.Size(674, 640)
        Me.uxDesigner.TabIndex = 0
        Me.uxDesigner.Toolbox = Nothing
        Me.uxDesigner.ToolBoxItem = Nothing
        '
        'uxPropertyGrid
        '
        Me.uxPropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxPropertyGrid.Location = New System.Drawing.Point(0, 329)
        Me.uxPropertyGrid.Name = "uxPropertyGrid"
        Me.uxPropertyGrid.Size = New System.Drawing.Size(200, 311)
        Me.uxPropertyGrid.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.uxPropertyGrid)
        Me.Panel3.Controls.Add(Me.Splitter3)
        Me.Panel3.Controls.Add(Me.uxReportExplorer)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(815, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(200, 640)
        Me.Panel3.TabIndex = 2
        '
        'Splitter3
        '
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter3.Location = New System.Drawing.Point(0, 326)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(200, 3)
        Me.Splitter3.TabIndex = 2
        Me.Splitter3.TabStop = False
        '
        'uxReportExplorer
        '
        Me.uxReportExplorer.Dock = System.Windows.Forms.DockStyle.Top
        Me.uxReportExplorer.Location = New System.Drawing.Point(0, 0)
        Me.uxReportExplorer.ModifyParameters = False
        Me.uxReportExplorer.Name = "uxReportExplorer"
        Me.uxReportExplorer.ParametersVisible = False
        Me.uxReportExplorer.ReportDesigner = Me.uxDesigner
        Me.uxReportExplorer.Size = New System.Drawing.Size(200, 326)
        Me.uxReportExplorer.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.uxToolbox)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(141, 640)
        Me.Panel1.TabIndex = 0
        '
        'uxToolbox
        '
        Me.uxToolbox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxToolbox.Location = New System.Drawing.Point(0, 0)
        Me.uxToolbox.Name = "uxToolbox"
        Me.uxToolbox.Size = New System.Drawing.Size(141, 640)
        Me.uxToolbox.TabIndex = 0
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.Location = New System.Drawing.Point(948, 671)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 4
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        Me.uxbtnSalir.Visible = False
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(882, 671)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnGuardar.TabIndex = 3
        Me.uxbtnGuardar.Tag = "Guardar"
        Me.uxbtnGuardar.Text = "Guardar"
        Me.uxbtnGuardar.UseVisualStyleBackColor = True
        Me.uxbtnGuardar.Visible = False
        '
        'uxtxtInformeGenerado
        '
        Me.uxtxtInformeGenerado.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxtxtInformeGenerado.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtInformeGenerado.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtInformeGenerado.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtInformeGenerado.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtInformeGenerado.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtInformeGenerado.Formato = Nothing
        '
        'uxtxtInformeGenerado.Label
        '
        Me.uxtxtInformeGenerado.Label.AutoSize = True
        Me.uxtxtInformeGenerado.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtInformeGenerado.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxtxtInformeGenerado.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtInformeGenerado.Label.Name = "uxlblEtiqueta"
        Me.uxtxtInformeGenerado.Label.Size = New System.Drawing.Size(94, 13)
        Me.uxtxtInformeGenerado.Label.TabIndex = 0
        Me.uxtxtInformeGenerado.Label.Text = "Informe generado"
        Me.uxtxtInformeGenerado.Location = New System.Drawing.Point(9, 671)
        Me.uxtxtInformeGenerado.MargenPanelControles = 0
        Me.uxtxtInformeGenerado.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtInformeGenerado.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtInformeGenerado.Name = "uxtxtInformeGenerado"
        Me.uxtxtInformeGenerado.NombreCampo = "Nombre"
        Me.uxtxtInformeGenerado.NombreParametro = "@Nombre"
        Me.uxtxtInformeGenerado.Size = New System.Drawing.Size(464, 24)
        Me.uxtxtInformeGenerado.TabIndex = 1
        Me.uxtxtInformeGenerado.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtInformeGenerado.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtFormularioOrigen
        '
        Me.uxtxtFormularioOrigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxtxtFormularioOrigen.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtFormularioOrigen.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtFormularioOrigen.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtFormularioOrigen.Enabled = False
        Me.uxtxtFormularioOrigen.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtFormularioOrigen.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtFormularioOrigen.Formato = Nothing
        '
        'uxtxtFormularioOrigen.Label
        '
        Me.uxtxtFormularioOrigen.Label.AutoSize = True
        Me.uxtxtFormularioOrigen.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtFormularioOrigen.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxtxtFormularioOrigen.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtFormularioOrigen.Label.Name = "uxlblEtiqueta"
        Me.uxtxtFormularioOrigen.Label.Size = New System.Drawing.Size(105, 13)
        Me.uxtxtFormularioOrigen.Label.TabIndex = 0
        Me.uxtxtFormularioOrigen.Label.Text = "Formulario de origen"
        Me.uxtxtFormularioOrigen.Location = New System.Drawing.Point(484, 671)
        Me.uxtxtFormularioOrigen.MargenPanelControles = 0
        Me.uxtxtFormularioOrigen.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtFormularioOrigen.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtFormularioOrigen.Name = "uxtxtFormularioOrigen"
        Me.uxtxtFormularioOrigen.NombreCampo = "Formulario"
        Me.uxtxtFormularioOrigen.NombreParametro = "@Formulario"
        Me.uxtxtFormularioOrigen.Size = New System.Drawing.Size(367, 24)
        Me.uxtxtFormularioOrigen.TabIndex = 2
        Me.uxtxtFormularioOrigen.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtFormularioOrigen.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxcmbAgrupadoOrigen
        '
        Me.uxcmbAgrupadoOrigen.AnadirElementoSinAsignar = True
        Me.uxcmbAgrupadoOrigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxcmbAgrupadoOrigen.AutoCargarDatos = True
        Me.uxcmbAgrupadoOrigen.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbAgrupadoOrigen.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbAgrupadoOrigen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbAgrupadoOrigen.Enabled = False
        Me.uxcmbAgrupadoOrigen.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbAgrupadoOrigen.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbAgrupadoOrigen.FormularioLink = Nothing
        '
        'uxcmbAgrupadoOrigen.Label
        '
        Me.uxcmbAgrupadoOrigen.Label.AutoSize = True
        Me.uxcmbAgrupadoOrigen.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbAgrupadoOrigen.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxcmbAgrupadoOrigen.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbAgrupadoOrigen.Label.Name = "uxlblEtiqueta"
        Me.uxcmbAgrupadoOrigen.Label.Size = New System.Drawing.Size(102, 13)
        Me.uxcmbAgrupadoOrigen.Label.TabIndex = 0
        Me.uxcmbAgrupadoOrigen.Label.Text = "Agrupado de origen"
        Me.uxcmbAgrupadoOrigen.Location = New System.Drawing.Point(484, 671)
        Me.uxcmbAgrupadoOrigen.MargenPanelControles = 0
        Me.uxcmbAgrupadoOrigen.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbAgrupadoOrigen.MiembroMostrar = "Nombre"
        Me.uxcmbAgrupadoOrigen.MiembroValor = "IdAgrupado"
        Me.uxcmbAgrupadoOrigen.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbAgrupadoOrigen.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbAgrupadoOrigen.Name = "uxcmbAgrupadoOrigen"
        Me.uxcmbAgrupadoOrigen.NombreCampo = "IdAgrupado"
        Me.uxcmbAgrupadoOrigen.NombreParametro = "@IdAgrupado"
        Me.uxcmbAgrupadoOrigen.ProcSelect = "up_Agrupados_Select"
        Me.uxcmbAgrupadoOrigen.SeleccionarSiempre = True
        Me.uxcmbAgrupadoOrigen.Size = New System.Drawing.Size(367, 24)
        Me.uxcmbAgrupadoOrigen.TabIndex = 6
        '
        'InformesGeneradosModiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.uxtxtInformeGenerado)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.Controls.Add(Me.uxToolStripContainer)
        Me.Controls.Add(Me.uxcmbAgrupadoOrigen)
        Me.Controls.Add(Me.uxtxtFormularioOrigen)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.InformacionInformes.CampoEmail = Nothing
        Me.InformacionInformes.CampoIdentificador = Nothing
        Me.InformacionInformes.FiltroComboSociedad = Nothing
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "InformesGeneradosModiForm"
        Me.NombreId = "@IdInformeGenerado"
        Me.NombreIdRegistro = "IdInformeGenerado"
        Me.ProcDelete = "up_InformesGenerados_Delete"
        Me.ProcInsert = "up_InformesGenerados_Insert"
        Me.ProcSelect = "up_InformesGenerados_Select"
        Me.ProcUpdate = "up_InformesGenerados_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "ActiveReport16"
        Me.Text = "Diseñador informe generado"
        Me.UsarNuevaBarra = True
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.uxToolStripContainer.ResumeLayout(False)
        Me.uxToolStripContainer.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.uxToolbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents uxPropertyGrid As System.Windows.Forms.PropertyGrid
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents uxReportExplorer As DataDynamics.ActiveReports.Design.ReportExplorer
    Friend WithEvents uxDesigner As DataDynamics.ActiveReports.Design.Designer
    Friend WithEvents uxToolbox As DataDynamics.ActiveReports.Design.Toolbox.Toolbox
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxtxtInformeGenerado As Recursos.LabelText
    Friend WithEvents uxtxtFormularioOrigen As Recursos.LabelText
    Friend WithEvents uxcmbAgrupadoOrigen As Recursos.LabelCombo
End Class
