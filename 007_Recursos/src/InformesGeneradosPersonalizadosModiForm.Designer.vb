<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InformesGeneradosPersonalizadosModiForm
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
        Dim ToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim ToolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Me.uxbtnGuardar = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.components = New System.ComponentModel.Container
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid
        Me.components.Add(Me.uxMenuGrid)
        Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer
        Me.uxchkMostrarSoloSeleccionados = New System.Windows.Forms.CheckBox
        Me.uxtxtTitulo = New Recursos.LabelText
        Me.uxtxtFormularioOrigen = New Recursos.LabelText
        Me.uxcmbAgrupadoOrigen = New Recursos.LabelCombo
        Me.uxtxtInformeGenerado = New Recursos.LabelText
        Me.uxchkRefrescar = New Recursos.CheckBoxI
        Me.uxDesigner = New DataDynamics.ActiveReports.Design.Designer
        Me.uxlstAgrupamiento = New System.Windows.Forms.ListView
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxToolStripContainer.ContentPanel.SuspendLayout()
        Me.uxToolStripContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(877, 668)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnGuardar.TabIndex = 1
        Me.uxbtnGuardar.Tag = "Guardar"
        Me.uxbtnGuardar.Text = "Guardar"
        Me.uxbtnGuardar.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.Location = New System.Drawing.Point(943, 668)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 2
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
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
        'uxToolStripContainer
        '
        '
        'uxToolStripContainer.ContentPanel
        '
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxchkMostrarSoloSeleccionados)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxtxtTitulo)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxtxtFormularioOrigen)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxcmbAgrupadoOrigen)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxtxtInformeGenerado)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxchkRefrescar)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxDesigner)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxlstAgrupamiento)
        Me.uxToolStripContainer.ContentPanel.Size = New System.Drawing.Size(1008, 701)
        Me.uxToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.uxToolStripContainer.Name = "uxToolStripContainer"
        Me.uxToolStripContainer.Size = New System.Drawing.Size(1008, 726)
        Me.uxToolStripContainer.TabIndex = 3
        Me.uxToolStripContainer.Text = "ToolStripContainer1"
        '
        'uxchkMostrarSoloSeleccionados
        '
        Me.uxchkMostrarSoloSeleccionados.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkMostrarSoloSeleccionados.AutoSize = True
        Me.uxchkMostrarSoloSeleccionados.Location = New System.Drawing.Point(3, 661)
        Me.uxchkMostrarSoloSeleccionados.Name = "uxchkMostrarSoloSeleccionados"
        Me.uxchkMostrarSoloSeleccionados.Size = New System.Drawing.Size(154, 17)
        Me.uxchkMostrarSoloSeleccionados.TabIndex = 24
        Me.uxchkMostrarSoloSeleccionados.Text = "Mostrar solo seleccionados"
        Me.uxchkMostrarSoloSeleccionados.UseVisualStyleBackColor = True
        '
        'uxtxtTitulo
        '
        Me.uxtxtTitulo.AutoCubrir = False
        Me.uxtxtTitulo.AutoGuardar = False
        Me.uxtxtTitulo.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtTitulo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtTitulo.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtTitulo.Estilo = Recursos.LabelBase.EstiloControl.Vertical
        Me.uxtxtTitulo.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtTitulo.Formato = Nothing
        Me.uxtxtTitulo.Label.AutoSize = True
        Me.uxtxtTitulo.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtTitulo.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxtxtTitulo.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtTitulo.Label.Name = "uxlblEtiqueta"
        Me.uxtxtTitulo.Label.Size = New System.Drawing.Size(33, 13)
        Me.uxtxtTitulo.Label.TabIndex = 0
        Me.uxtxtTitulo.Label.Text = "Título"
        Me.uxtxtTitulo.Location = New System.Drawing.Point(3, 0)
        Me.uxtxtTitulo.MargenPanelControles = 0
        Me.uxtxtTitulo.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtTitulo.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtTitulo.Multiline = True
        Me.uxtxtTitulo.Name = "uxtxtTitulo"
        Me.uxtxtTitulo.NombreCampo = Nothing
        Me.uxtxtTitulo.NombreParametro = Nothing
        Me.uxtxtTitulo.Size = New System.Drawing.Size(178, 95)
        Me.uxtxtTitulo.TabIndex = 23
        Me.uxtxtTitulo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtTitulo.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtFormularioOrigen
        '
        Me.uxtxtFormularioOrigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxtxtFormularioOrigen.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtFormularioOrigen.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtFormularioOrigen.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtFormularioOrigen.Enabled = False
        Me.uxtxtFormularioOrigen.Estilo = Recursos.LabelBase.EstiloControl.Vertical
        Me.uxtxtFormularioOrigen.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtFormularioOrigen.Formato = Nothing
        Me.uxtxtFormularioOrigen.Label.AutoSize = True
        Me.uxtxtFormularioOrigen.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtFormularioOrigen.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxtxtFormularioOrigen.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtFormularioOrigen.Label.Name = "uxlblEtiqueta"
        Me.uxtxtFormularioOrigen.Label.Size = New System.Drawing.Size(105, 13)
        Me.uxtxtFormularioOrigen.Label.TabIndex = 0
        Me.uxtxtFormularioOrigen.Label.Text = "Formulario de origen"
        Me.uxtxtFormularioOrigen.Location = New System.Drawing.Point(3, 138)
        Me.uxtxtFormularioOrigen.MargenPanelControles = 0
        Me.uxtxtFormularioOrigen.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtFormularioOrigen.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtFormularioOrigen.Name = "uxtxtFormularioOrigen"
        Me.uxtxtFormularioOrigen.NombreCampo = "Formulario"
        Me.uxtxtFormularioOrigen.NombreParametro = "@Formulario"
        Me.uxtxtFormularioOrigen.Size = New System.Drawing.Size(178, 44)
        Me.uxtxtFormularioOrigen.TabIndex = 22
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
        Me.uxcmbAgrupadoOrigen.Estilo = Recursos.LabelBase.EstiloControl.Vertical
        Me.uxcmbAgrupadoOrigen.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbAgrupadoOrigen.FormularioLink = Nothing
        Me.uxcmbAgrupadoOrigen.Label.AutoSize = True
        Me.uxcmbAgrupadoOrigen.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbAgrupadoOrigen.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxcmbAgrupadoOrigen.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbAgrupadoOrigen.Label.Name = "uxlblEtiqueta"
        Me.uxcmbAgrupadoOrigen.Label.Size = New System.Drawing.Size(102, 13)
        Me.uxcmbAgrupadoOrigen.Label.TabIndex = 0
        Me.uxcmbAgrupadoOrigen.Label.Text = "Agrupado de origen"
        Me.uxcmbAgrupadoOrigen.Location = New System.Drawing.Point(0, 138)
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
        Me.uxcmbAgrupadoOrigen.Size = New System.Drawing.Size(178, 44)
        Me.uxcmbAgrupadoOrigen.TabIndex = 21
        '
        'uxtxtInformeGenerado
        '
        Me.uxtxtInformeGenerado.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxtxtInformeGenerado.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtInformeGenerado.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtInformeGenerado.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtInformeGenerado.Estilo = Recursos.LabelBase.EstiloControl.Vertical
        Me.uxtxtInformeGenerado.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtInformeGenerado.Formato = Nothing
        Me.uxtxtInformeGenerado.Label.AutoSize = True
        Me.uxtxtInformeGenerado.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtInformeGenerado.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxtxtInformeGenerado.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtInformeGenerado.Label.Name = "uxlblEtiqueta"
        Me.uxtxtInformeGenerado.Label.Size = New System.Drawing.Size(94, 13)
        Me.uxtxtInformeGenerado.Label.TabIndex = 0
        Me.uxtxtInformeGenerado.Label.Text = "Informe generado"
        Me.uxtxtInformeGenerado.Location = New System.Drawing.Point(3, 95)
        Me.uxtxtInformeGenerado.MargenPanelControles = 0
        Me.uxtxtInformeGenerado.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtInformeGenerado.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtInformeGenerado.Name = "uxtxtInformeGenerado"
        Me.uxtxtInformeGenerado.NombreCampo = "Nombre"
        Me.uxtxtInformeGenerado.NombreParametro = "@Nombre"
        Me.uxtxtInformeGenerado.Size = New System.Drawing.Size(178, 43)
        Me.uxtxtInformeGenerado.TabIndex = 20
        Me.uxtxtInformeGenerado.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtInformeGenerado.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxchkRefrescar
        '
        Me.uxchkRefrescar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkRefrescar.AutoSize = True
        Me.uxchkRefrescar.Checked = True
        Me.uxchkRefrescar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxchkRefrescar.Location = New System.Drawing.Point(3, 661)
        Me.uxchkRefrescar.Name = "uxchkRefrescar"
        Me.uxchkRefrescar.Size = New System.Drawing.Size(149, 17)
        Me.uxchkRefrescar.TabIndex = 19
        Me.uxchkRefrescar.Text = "Actualizar si cambia datos"
        Me.uxchkRefrescar.UseVisualStyleBackColor = True
        Me.uxchkRefrescar.Visible = False
        '
        'uxDesigner
        '
        Me.uxDesigner.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxDesigner.EnableScripting = False
        Me.uxDesigner.IsDirty = True
        Me.uxDesigner.Location = New System.Drawing.Point(187, 14)
        Me.uxDesigner.LockControls = False
        Me.uxDesigner.Margin = New System.Windows.Forms.Padding(1)
        Me.uxDesigner.Name = "uxDesigner"
        Me.uxDesigner.PropertyGrid = Nothing
        Me.uxDesigner.ReportTabsVisible = True
        Me.uxDesigner.ShowDataSourceIcon = False
        Me.uxDesigner.Size = New System.Drawing.Size(802, 664)
        Me.uxDesigner.TabIndex = 18
        Me.uxDesigner.Toolbox = Nothing
        Me.uxDesigner.ToolBoxItem = Nothing
        '
        'uxlstAgrupamiento
        '
        Me.uxlstAgrupamiento.AllowDrop = True
        Me.uxlstAgrupamiento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlstAgrupamiento.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.uxlstAgrupamiento.Location = New System.Drawing.Point(3, 185)
        Me.uxlstAgrupamiento.MultiSelect = False
        Me.uxlstAgrupamiento.Name = "uxlstAgrupamiento"
        Me.uxlstAgrupamiento.Size = New System.Drawing.Size(178, 470)
        Me.uxlstAgrupamiento.TabIndex = 16
        Me.uxlstAgrupamiento.UseCompatibleStateImageBehavior = False
        Me.uxlstAgrupamiento.View = System.Windows.Forms.View.List
        '
        'InformesGeneradosPersonalizadosModiForm
        '
        Me.AcceptButton = Me.uxbtnGuardar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(1008, 726)
        Me.Controls.Add(Me.uxToolStripContainer)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionInformes.CampoEmail = Nothing
        Me.InformacionInformes.CampoIdentificador = Nothing
        Me.InformacionInformes.FiltroComboSociedad = Nothing
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "InformesGeneradosPersonalizadosModiForm"
        Me.NombreId = "@IdInformeGenerado"
        Me.NombreIdRegistro = "IdInformeGenerado"
        Me.ProcDelete = "up_InformesGenerados_Delete"
        Me.ProcInsert = "up_InformesGenerados_Insert"
        Me.ProcSelect = "up_InformesGenerados_Select"
        Me.ProcUpdate = "up_InformesGenerados_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "ActiveReport16"
        Me.Text = "Añadir / modificar informe"
        ToolTipRow1.Control = Me.uxbtnGuardar
        ToolTipRow1.Texto = "Guarda los cambios realizados."
        ToolTipRow2.Control = Me.uxbtnSalir
        ToolTipRow2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(ToolTipRow1)
        Me.ToolTipColeccion.Add(ToolTipRow2)
        Me.UsarNuevaBarra = True
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.uxToolStripContainer.ContentPanel.PerformLayout()
        Me.uxToolStripContainer.ResumeLayout(False)
        Me.uxToolStripContainer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents uxDesigner As DataDynamics.ActiveReports.Design.Designer
    Friend WithEvents uxlstAgrupamiento As System.Windows.Forms.ListView
    Friend WithEvents uxchkRefrescar As Recursos.CheckBoxI
    Friend WithEvents uxcmbAgrupadoOrigen As Recursos.LabelCombo
    Friend WithEvents uxtxtInformeGenerado As Recursos.LabelText
    Friend WithEvents uxtxtFormularioOrigen As Recursos.LabelText
    Friend WithEvents uxtxtTitulo As Recursos.LabelText
    Friend WithEvents uxchkMostrarSoloSeleccionados As System.Windows.Forms.CheckBox

End Class
