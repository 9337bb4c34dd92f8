<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraficasForm
    Inherits Comun.ControlUX.GalvaraFormModi20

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
        Dim CustomTableRow1 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow2 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow3 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim ToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Dim ToolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Me.uxgbxColumnas = New System.Windows.Forms.GroupBox()
        Me.uxlstCampos = New System.Windows.Forms.ListBox()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxbtnSalir = New System.Windows.Forms.Button()
        Me.uxbtnGuardar = New System.Windows.Forms.Button()
        Me.uxgbxGrafico = New System.Windows.Forms.GroupBox()
        Me.uxPlot = New NPlot.Windows.PlotSurface2D()
        Me.uxgbxFormato = New System.Windows.Forms.GroupBox()
        Me.uxpcbColorGrafico = New System.Windows.Forms.PictureBox()
        Me.uxlblColorGrafico = New System.Windows.Forms.Label()
        Me.uxcmbTipoGrafico = New Recursos.LabelCombo()
        Me.uxContextMenuStripEje = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OrdenadasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbscisasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxcmbVerGrid = New Recursos.LabelCombo()
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbxColumnas.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbxGrafico.SuspendLayout()
        Me.uxgbxFormato.SuspendLayout()
        CType(Me.uxpcbColorGrafico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxContextMenuStripEje.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxgbxColumnas
        '
        Me.uxgbxColumnas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxColumnas.Controls.Add(Me.uxlstCampos)
        Me.uxgbxColumnas.Location = New System.Drawing.Point(6, 6)
        Me.uxgbxColumnas.Name = "uxgbxColumnas"
        Me.uxgbxColumnas.Size = New System.Drawing.Size(193, 641)
        Me.uxgbxColumnas.TabIndex = 0
        Me.uxgbxColumnas.TabStop = False
        Me.uxgbxColumnas.Text = "Columnas de datos"
        '
        'uxlstCampos
        '
        Me.uxlstCampos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxlstCampos.FormattingEnabled = True
        Me.uxlstCampos.Location = New System.Drawing.Point(3, 17)
        Me.uxlstCampos.Name = "uxlstCampos"
        Me.uxlstCampos.Size = New System.Drawing.Size(187, 621)
        Me.uxlstCampos.TabIndex = 0
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.Location = New System.Drawing.Point(951, 670)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 2
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        Me.uxbtnSalir.Visible = False
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(951, 670)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnGuardar.TabIndex = 1
        Me.uxbtnGuardar.Tag = "Guardar"
        Me.uxbtnGuardar.Text = "Guardar"
        Me.uxbtnGuardar.UseVisualStyleBackColor = True
        Me.uxbtnGuardar.Visible = False
        '
        'uxgbxGrafico
        '
        Me.uxgbxGrafico.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxGrafico.Controls.Add(Me.uxPlot)
        Me.uxgbxGrafico.Location = New System.Drawing.Point(205, 6)
        Me.uxgbxGrafico.Name = "uxgbxGrafico"
        Me.uxgbxGrafico.Size = New System.Drawing.Size(806, 641)
        Me.uxgbxGrafico.TabIndex = 3
        Me.uxgbxGrafico.TabStop = False
        Me.uxgbxGrafico.Text = "Gráfico"
        '
        'uxPlot
        '
        Me.uxPlot.AllowDrop = True
        Me.uxPlot.AutoScaleAutoGeneratedAxes = False
        Me.uxPlot.AutoScaleTitle = False
        Me.uxPlot.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.uxPlot.DateTimeToolTip = False
        Me.uxPlot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxPlot.Legend = Nothing
        Me.uxPlot.LegendZOrder = -1
        Me.uxPlot.Location = New System.Drawing.Point(3, 17)
        Me.uxPlot.Name = "uxPlot"
        Me.uxPlot.RightMenu = Nothing
        Me.uxPlot.ShowCoordinates = True
        Me.uxPlot.Size = New System.Drawing.Size(800, 621)
        Me.uxPlot.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None
        Me.uxPlot.TabIndex = 0
        Me.uxPlot.Text = "PlotSurface2D1"
        Me.uxPlot.Title = ""
        Me.uxPlot.TitleFont = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.uxPlot.XAxis1 = Nothing
        Me.uxPlot.XAxis2 = Nothing
        Me.uxPlot.YAxis1 = Nothing
        Me.uxPlot.YAxis2 = Nothing
        '
        'uxgbxFormato
        '
        Me.uxgbxFormato.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxFormato.Controls.Add(Me.uxcmbVerGrid)
        Me.uxgbxFormato.Controls.Add(Me.uxpcbColorGrafico)
        Me.uxgbxFormato.Controls.Add(Me.uxlblColorGrafico)
        Me.uxgbxFormato.Controls.Add(Me.uxcmbTipoGrafico)
        Me.uxgbxFormato.Location = New System.Drawing.Point(6, 653)
        Me.uxgbxFormato.Name = "uxgbxFormato"
        Me.uxgbxFormato.Size = New System.Drawing.Size(1005, 72)
        Me.uxgbxFormato.TabIndex = 4
        Me.uxgbxFormato.TabStop = False
        Me.uxgbxFormato.Text = "Columnas de datos"
        '
        'uxpcbColorGrafico
        '
        Me.uxpcbColorGrafico.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.uxpcbColorGrafico.Location = New System.Drawing.Point(457, 18)
        Me.uxpcbColorGrafico.Name = "uxpcbColorGrafico"
        Me.uxpcbColorGrafico.Size = New System.Drawing.Size(21, 20)
        Me.uxpcbColorGrafico.TabIndex = 16
        Me.uxpcbColorGrafico.TabStop = False
        '
        'uxlblColorGrafico
        '
        Me.uxlblColorGrafico.AutoSize = True
        Me.uxlblColorGrafico.Location = New System.Drawing.Point(383, 20)
        Me.uxlblColorGrafico.Name = "uxlblColorGrafico"
        Me.uxlblColorGrafico.Size = New System.Drawing.Size(68, 13)
        Me.uxlblColorGrafico.TabIndex = 15
        Me.uxlblColorGrafico.Text = "Color gráfico"
        '
        'uxcmbTipoGrafico
        '
        Me.uxcmbTipoGrafico.AutoCubrir = False
        Me.uxcmbTipoGrafico.AutoGuardar = False
        Me.uxcmbTipoGrafico.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbTipoGrafico.ColorFoco = System.Drawing.Color.LightCyan
        CustomTableRow1.Nombre = "Lineas"
        CustomTableRow1.Valor = 0
        CustomTableRow2.Nombre = "Puntos"
        CustomTableRow2.Valor = 1
        CustomTableRow3.Nombre = "Barras"
        CustomTableRow3.Valor = 2
        Me.uxcmbTipoGrafico.CustomTable.Add(CustomTableRow1)
        Me.uxcmbTipoGrafico.CustomTable.Add(CustomTableRow2)
        Me.uxcmbTipoGrafico.CustomTable.Add(CustomTableRow3)
        Me.uxcmbTipoGrafico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbTipoGrafico.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbTipoGrafico.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbTipoGrafico.Label.AutoSize = True
        Me.uxcmbTipoGrafico.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbTipoGrafico.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxcmbTipoGrafico.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbTipoGrafico.Label.Name = "uxlblEtiqueta"
        Me.uxcmbTipoGrafico.Label.Size = New System.Drawing.Size(63, 13)
        Me.uxcmbTipoGrafico.Label.TabIndex = 0
        Me.uxcmbTipoGrafico.Label.Text = "Tipo gráfico"
        Me.uxcmbTipoGrafico.Location = New System.Drawing.Point(9, 17)
        Me.uxcmbTipoGrafico.MargenPanelControles = -40
        Me.uxcmbTipoGrafico.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbTipoGrafico.MiembroMostrar = Nothing
        Me.uxcmbTipoGrafico.MiembroValor = Nothing
        Me.uxcmbTipoGrafico.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbTipoGrafico.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbTipoGrafico.Name = "uxcmbTipoGrafico"
        Me.uxcmbTipoGrafico.NombreCampo = Nothing
        Me.uxcmbTipoGrafico.NombreParametro = Nothing
        Me.uxcmbTipoGrafico.ProcSelect = Nothing
        Me.uxcmbTipoGrafico.SeleccionarSiempre = True
        Me.uxcmbTipoGrafico.Size = New System.Drawing.Size(216, 24)
        Me.uxcmbTipoGrafico.TabIndex = 14
        Me.uxcmbTipoGrafico.UsarCustomTable = True
        '
        'uxContextMenuStripEje
        '
        Me.uxContextMenuStripEje.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OrdenadasToolStripMenuItem, Me.AbscisasToolStripMenuItem})
        Me.uxContextMenuStripEje.Name = "uxContextMenuStripEje"
        Me.uxContextMenuStripEje.Size = New System.Drawing.Size(132, 48)
        Me.uxContextMenuStripEje.Text = "Añadir al eje"
        '
        'OrdenadasToolStripMenuItem
        '
        Me.OrdenadasToolStripMenuItem.Name = "OrdenadasToolStripMenuItem"
        Me.OrdenadasToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.OrdenadasToolStripMenuItem.Text = "Ordenadas"
        '
        'AbscisasToolStripMenuItem
        '
        Me.AbscisasToolStripMenuItem.Name = "AbscisasToolStripMenuItem"
        Me.AbscisasToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.AbscisasToolStripMenuItem.Text = "Abscisas"
        '
        'uxcmbVerGrid
        '
        Me.uxcmbVerGrid.AutoCubrir = False
        Me.uxcmbVerGrid.AutoGuardar = False
        Me.uxcmbVerGrid.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbVerGrid.CargarConSiNo = True
        Me.uxcmbVerGrid.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbVerGrid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbVerGrid.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbVerGrid.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbVerGrid.Label.AutoSize = True
        Me.uxcmbVerGrid.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbVerGrid.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxcmbVerGrid.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbVerGrid.Label.Name = "uxlblEtiqueta"
        Me.uxcmbVerGrid.Label.Size = New System.Drawing.Size(44, 13)
        Me.uxcmbVerGrid.Label.TabIndex = 0
        Me.uxcmbVerGrid.Label.Text = "Ver grid"
        Me.uxcmbVerGrid.Location = New System.Drawing.Point(249, 17)
        Me.uxcmbVerGrid.MargenPanelControles = -60
        Me.uxcmbVerGrid.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbVerGrid.MiembroMostrar = Nothing
        Me.uxcmbVerGrid.MiembroValor = Nothing
        Me.uxcmbVerGrid.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbVerGrid.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbVerGrid.Name = "uxcmbVerGrid"
        Me.uxcmbVerGrid.NombreCampo = Nothing
        Me.uxcmbVerGrid.NombreParametro = Nothing
        Me.uxcmbVerGrid.ProcSelect = Nothing
        Me.uxcmbVerGrid.SeleccionarSiempre = True
        Me.uxcmbVerGrid.Size = New System.Drawing.Size(113, 24)
        Me.uxcmbVerGrid.TabIndex = 17
        Me.uxcmbVerGrid.UsarCustomTable = True
        '
        'GraficasForm
        '
        Me.ActivarSeguimientoDeCambios = False
        Me.AutoCubrir = False
        Me.AutoGuardar = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.uxgbxColumnas)
        Me.Controls.Add(Me.uxgbxGrafico)
        Me.Controls.Add(Me.uxgbxFormato)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "GraficasForm"
        Me.NombreId = "@IdPrueba"
        Me.NombreIdRegistro = "IdPrueba"
        Me.OcultarOpcionesGuardado = True
        Me.ProcDelete = "up_fx_Prueba_Delete"
        Me.ProcInsert = "up_fx_Prueba_Insert"
        Me.ProcSelect = "up_fx_Prueba_Select"
        Me.ProcUpdate = "up_fx_Prueba_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "EstadisticaTres16"
        Me.Text = "Ver graficos"
        Me.TipoAccesoDatos = Recursos.Comun.ControlUX.TipoAccesoDatosFormulario.Personalizado
        ToolTipRow1.Control = Nothing
        ToolTipRow1.Texto = "Guarda los cambios realizados."
        ToolTipRow2.Control = Nothing
        ToolTipRow2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(ToolTipRow1)
        Me.ToolTipColeccion.Add(ToolTipRow2)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbxColumnas.ResumeLayout(False)
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbxGrafico.ResumeLayout(False)
        Me.uxgbxFormato.ResumeLayout(False)
        Me.uxgbxFormato.PerformLayout()
        CType(Me.uxpcbColorGrafico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxContextMenuStripEje.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxgbxColumnas As System.Windows.Forms.GroupBox
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxgbxGrafico As System.Windows.Forms.GroupBox
    Friend WithEvents uxgbxFormato As System.Windows.Forms.GroupBox
    Friend WithEvents uxPlot As NPlot.Windows.PlotSurface2D
    Friend WithEvents uxlstCampos As System.Windows.Forms.ListBox
    Friend WithEvents uxcmbTipoGrafico As LabelCombo
    Friend WithEvents uxContextMenuStripEje As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OrdenadasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbscisasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxpcbColorGrafico As System.Windows.Forms.PictureBox
    Friend WithEvents uxlblColorGrafico As System.Windows.Forms.Label
    Friend WithEvents uxcmbVerGrid As LabelCombo
End Class
