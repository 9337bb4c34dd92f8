Partial Public Class AgrupadosNuevoModiForm
    Inherits Comun.ControlUX.GalvaraFormModi20

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Controles de AgrupadosModiForm.Designer.vb, con los que usa solo este formulario.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.uxTabControlAgrupados = New System.Windows.Forms.TabControl()
        Me.uxTabPageGeneral = New System.Windows.Forms.TabPage()
        Me.uxTabPageGrafico = New System.Windows.Forms.TabPage()
        Me.uxgbxGrafico = New System.Windows.Forms.GroupBox()
        Me.uxToolStripMenuItemFormula = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxchkAgruparSoloSeleccionados = New System.Windows.Forms.CheckBox()
        Me.uxgbx = New System.Windows.Forms.GroupBox()
        Me.uxlblValores = New System.Windows.Forms.Label()
        Me.uxlblCampos = New System.Windows.Forms.Label()
        Me.uxlstCampos = New System.Windows.Forms.ListView()
        Me.uxlstValores = New System.Windows.Forms.ListView()
        Me.uxgbxResultados = New System.Windows.Forms.GroupBox()
        Me.uxgrdResultados = New System.Windows.Forms.DataGridView()
        Me.uxbtnGuardar = New System.Windows.Forms.Button()
        Me.uxbtnSalir = New System.Windows.Forms.Button()
        Me.uxchkRefrescar = New Recursos.CheckBoxI()
        Me.uxbtnMover = New System.Windows.Forms.Button()
        Me.uxContextMenuClickDerecho = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.uxToolStripMenuItemDecimales = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxToolStripTextBoxDecimales = New System.Windows.Forms.ToolStripTextBox()
        Me.uxToolStripMenuItemPorcentaje = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxToolStripSeparatorClickDerecho = New System.Windows.Forms.ToolStripSeparator()
        Me.uxToolStripMenuItemEliminar = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxToolStripMenuItemOtrasOpciones = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxToolStripMenuItemExportarExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxToolStripMenuItemExportarCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxToolStripMenuItemGenerarInforme = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxContextMenuStripFunciones = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.uxToolStripMenuItemSuma = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxToolStripMenuItemMaximo = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxToolStripMenuItemMinimo = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxToolStripMenuItemMedia = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxContextMenuStripFechas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.uxToolStripMenuItemDias = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxToolStripMenuItemMeses = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxToolStripMenuItemAños = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxContextMenuClickPorcentaje = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.uxToolStripMenuItemPorcentajeColumna = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxToolStripMenuItemPorcentajeSobre = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxToolStripMenuItemAcumulado = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxtxtNombreAgrupado = New Recursos.LabelText()
        Me.uxpnlAgrupado = New System.Windows.Forms.Panel()
        Me.uxbtnGrafica = New System.Windows.Forms.Button()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxTabControlAgrupados.SuspendLayout()
        Me.uxTabPageGeneral.SuspendLayout()
        Me.uxgbx.SuspendLayout()
        Me.uxgbxResultados.SuspendLayout()
        CType(Me.uxgrdResultados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxContextMenuClickDerecho.SuspendLayout()
        Me.uxContextMenuStripFunciones.SuspendLayout()
        Me.uxContextMenuStripFechas.SuspendLayout()
        Me.uxContextMenuClickPorcentaje.SuspendLayout()
        Me.uxpnlAgrupado.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxgbx
        '
        Me.uxgbx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxgbx.Controls.Add(Me.uxlblValores)
        Me.uxgbx.Controls.Add(Me.uxlblCampos)
        Me.uxgbx.Controls.Add(Me.uxlstCampos)
        Me.uxgbx.Controls.Add(Me.uxlstValores)
        Me.uxgbx.Location = New System.Drawing.Point(2, 3)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(211, 725)
        Me.uxgbx.TabIndex = 2
        Me.uxgbx.TabStop = False
        Me.uxgbx.Text = "Datos del agrupado"
        '
        'uxlblValores
        '
        Me.uxlblValores.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlblValores.AutoSize = True
        Me.uxlblValores.Location = New System.Drawing.Point(6, 432)
        Me.uxlblValores.Name = "uxlblValores"
        Me.uxlblValores.Size = New System.Drawing.Size(42, 13)
        Me.uxlblValores.TabIndex = 3
        Me.uxlblValores.Text = "Valores"
        '
        'uxlblCampos
        '
        Me.uxlblCampos.AutoSize = True
        Me.uxlblCampos.Location = New System.Drawing.Point(3, 17)
        Me.uxlblCampos.Name = "uxlblCampos"
        Me.uxlblCampos.Size = New System.Drawing.Size(59, 13)
        Me.uxlblCampos.TabIndex = 0
        Me.uxlblCampos.Text = "Agrupados"
        '
        'uxlstCampos
        '
        Me.uxlstCampos.AllowDrop = True
        Me.uxlstCampos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlstCampos.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.uxlstCampos.Location = New System.Drawing.Point(6, 33)
        Me.uxlstCampos.MultiSelect = False
        Me.uxlstCampos.Name = "uxlstCampos"
        Me.uxlstCampos.Size = New System.Drawing.Size(201, 397)
        Me.uxlstCampos.TabIndex = 1
        Me.uxlstCampos.UseCompatibleStateImageBehavior = False
        Me.uxlstCampos.View = System.Windows.Forms.View.List
        '
        'uxlstValores
        '
        Me.uxlstValores.AllowDrop = True
        Me.uxlstValores.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlstValores.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.uxlstValores.Location = New System.Drawing.Point(6, 449)
        Me.uxlstValores.MultiSelect = False
        Me.uxlstValores.Name = "uxlstValores"
        Me.uxlstValores.Size = New System.Drawing.Size(201, 267)
        Me.uxlstValores.TabIndex = 4
        Me.uxlstValores.UseCompatibleStateImageBehavior = False
        Me.uxlstValores.View = System.Windows.Forms.View.List
        '
        'uxgbxResultados
        '
        Me.uxgbxResultados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxResultados.Controls.Add(Me.uxgrdResultados)
        Me.uxgbxResultados.Location = New System.Drawing.Point(219, 3)
        Me.uxgbxResultados.Name = "uxgbxResultados"
        Me.uxgbxResultados.Size = New System.Drawing.Size(792, 664)
        Me.uxgbxResultados.TabIndex = 3
        Me.uxgbxResultados.TabStop = False
        Me.uxgbxResultados.Text = "Resultados"
        '
        'uxgrdResultados
        '
        Me.uxgrdResultados.AllowDrop = True
        Me.uxgrdResultados.AllowUserToAddRows = False
        Me.uxgrdResultados.AllowUserToDeleteRows = False
        Me.uxgrdResultados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdResultados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrdResultados.Location = New System.Drawing.Point(6, 17)
        Me.uxgrdResultados.Name = "uxgrdResultados"
        Me.uxgrdResultados.ReadOnly = True
        Me.uxgrdResultados.RowHeadersWidth = 10
        Me.uxgrdResultados.Size = New System.Drawing.Size(780, 641)
        Me.uxgrdResultados.TabIndex = 0
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(885, 673)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnGuardar.TabIndex = 19
        Me.uxbtnGuardar.Tag = "Guardar"
        Me.uxbtnGuardar.Text = "Guardar"
        Me.uxbtnGuardar.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.Location = New System.Drawing.Point(951, 673)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 16
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxchkRefrescar
        '
        Me.uxchkRefrescar.AutoSize = True
        Me.uxchkRefrescar.Checked = True
        Me.uxchkRefrescar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxchkRefrescar.Location = New System.Drawing.Point(34, 31)
        Me.uxchkRefrescar.Name = "uxchkRefrescar"
        Me.uxchkRefrescar.Size = New System.Drawing.Size(149, 17)
        Me.uxchkRefrescar.TabIndex = 11
        Me.uxchkRefrescar.Text = "Actualizar si cambia datos"
        Me.uxchkRefrescar.UseVisualStyleBackColor = True
        '
        'uxchkAgruparSoloSeleccionados
        '
        Me.uxchkAgruparSoloSeleccionados.AutoSize = True
        Me.uxchkAgruparSoloSeleccionados.Location = New System.Drawing.Point(190, 31)
        Me.uxchkAgruparSoloSeleccionados.Name = "uxchkAgruparSoloSeleccionados"
        Me.uxchkAgruparSoloSeleccionados.Size = New System.Drawing.Size(155, 17)
        Me.uxchkAgruparSoloSeleccionados.TabIndex = 12
        Me.uxchkAgruparSoloSeleccionados.Text = "Agrupar solo seleccionados"
        Me.uxchkAgruparSoloSeleccionados.UseVisualStyleBackColor = True
        '
        'uxbtnMover
        '
        Me.uxbtnMover.Location = New System.Drawing.Point(3, 27)
        Me.uxbtnMover.Name = "uxbtnMover"
        Me.uxbtnMover.Size = New System.Drawing.Size(25, 23)
        Me.uxbtnMover.TabIndex = 1
        Me.uxbtnMover.Tag = "Anterior16"
        Me.uxbtnMover.UseVisualStyleBackColor = True
        '
        'uxContextMenuClickDerecho
        '
        Me.uxContextMenuClickDerecho.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripMenuItemDecimales, Me.uxToolStripMenuItemPorcentaje, Me.uxToolStripMenuItemFormula, Me.uxToolStripSeparatorClickDerecho, Me.uxToolStripMenuItemEliminar, Me.uxToolStripMenuItemOtrasOpciones})
        Me.uxContextMenuClickDerecho.Name = "ContextMenuStrip1"
        Me.uxContextMenuClickDerecho.Size = New System.Drawing.Size(168, 120)
        '
        'uxToolStripMenuItemDecimales
        '
        Me.uxToolStripMenuItemDecimales.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripTextBoxDecimales})
        Me.uxToolStripMenuItemDecimales.Name = "uxToolStripMenuItemDecimales"
        Me.uxToolStripMenuItemDecimales.Size = New System.Drawing.Size(167, 22)
        Me.uxToolStripMenuItemDecimales.Text = "Decimales"
        Me.uxToolStripMenuItemDecimales.ToolTipText = "Decimales a mostrar en la columna actual."
        '
        'uxToolStripTextBoxDecimales
        '
        Me.uxToolStripTextBoxDecimales.Name = "uxToolStripTextBoxDecimales"
        Me.uxToolStripTextBoxDecimales.Size = New System.Drawing.Size(100, 23)
        Me.uxToolStripTextBoxDecimales.ToolTipText = "Decimales"
        '
        'uxToolStripMenuItemPorcentaje
        '
        Me.uxToolStripMenuItemPorcentaje.Name = "uxToolStripMenuItemPorcentaje"
        Me.uxToolStripMenuItemPorcentaje.Size = New System.Drawing.Size(167, 22)
        Me.uxToolStripMenuItemPorcentaje.Text = "Porcentaje"
        Me.uxToolStripMenuItemPorcentaje.ToolTipText = "Mostrar el valor de la columna en porcentaje."
        '
        'uxToolStripMenuItemFormula
        '
        Me.uxToolStripMenuItemFormula.Name = "uxToolStripMenuItemFormula"
        Me.uxToolStripMenuItemFormula.Size = New System.Drawing.Size(167, 22)
        Me.uxToolStripMenuItemFormula.Text = "Fórmula"
        Me.uxToolStripMenuItemFormula.ToolTipText = "Añadir una columna calculada con una fórmula."
        '
        'uxToolStripSeparatorClickDerecho
        '
        Me.uxToolStripSeparatorClickDerecho.Name = "uxToolStripSeparatorClickDerecho"
        Me.uxToolStripSeparatorClickDerecho.Size = New System.Drawing.Size(164, 6)
        '
        'uxToolStripMenuItemEliminar
        '
        Me.uxToolStripMenuItemEliminar.Name = "uxToolStripMenuItemEliminar"
        Me.uxToolStripMenuItemEliminar.Size = New System.Drawing.Size(167, 22)
        Me.uxToolStripMenuItemEliminar.Tag = ""
        Me.uxToolStripMenuItemEliminar.Text = "Eliminar columna"
        Me.uxToolStripMenuItemEliminar.ToolTipText = "Eliminar la columna."
        '
        'uxToolStripMenuItemOtrasOpciones
        '
        Me.uxToolStripMenuItemOtrasOpciones.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripMenuItemExportarExcel, Me.uxToolStripMenuItemExportarCSV, Me.uxToolStripMenuItemGenerarInforme})
        Me.uxToolStripMenuItemOtrasOpciones.Name = "uxToolStripMenuItemOtrasOpciones"
        Me.uxToolStripMenuItemOtrasOpciones.Size = New System.Drawing.Size(167, 22)
        Me.uxToolStripMenuItemOtrasOpciones.Text = "Otras opciones"
        Me.uxToolStripMenuItemOtrasOpciones.ToolTipText = "Otras opciones"
        '
        'uxToolStripMenuItemExportarExcel
        '
        Me.uxToolStripMenuItemExportarExcel.Name = "uxToolStripMenuItemExportarExcel"
        Me.uxToolStripMenuItemExportarExcel.Size = New System.Drawing.Size(209, 22)
        Me.uxToolStripMenuItemExportarExcel.Text = "Exportar a Microsoft Excel"
        Me.uxToolStripMenuItemExportarExcel.ToolTipText = "Exportar a Microsoft Excel"
        '
        'uxToolStripMenuItemExportarCSV
        '
        Me.uxToolStripMenuItemExportarCSV.Name = "uxToolStripMenuItemExportarCSV"
        Me.uxToolStripMenuItemExportarCSV.Size = New System.Drawing.Size(209, 22)
        Me.uxToolStripMenuItemExportarCSV.Text = "Exportar a CSV"
        Me.uxToolStripMenuItemExportarCSV.ToolTipText = "Exportar a CSV"
        '
        'uxToolStripMenuItemGenerarInforme
        '
        Me.uxToolStripMenuItemGenerarInforme.Name = "uxToolStripMenuItemGenerarInforme"
        Me.uxToolStripMenuItemGenerarInforme.Size = New System.Drawing.Size(209, 22)
        Me.uxToolStripMenuItemGenerarInforme.Text = "Informes generados"
        Me.uxToolStripMenuItemGenerarInforme.ToolTipText = "Informes generados"
        '
        'uxContextMenuStripFunciones
        '
        Me.uxContextMenuStripFunciones.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripMenuItemSuma, Me.uxToolStripMenuItemMaximo, Me.uxToolStripMenuItemMinimo, Me.uxToolStripMenuItemMedia})
        Me.uxContextMenuStripFunciones.Name = "ContextMenuStrip1"
        Me.uxContextMenuStripFunciones.Size = New System.Drawing.Size(118, 92)
        '
        'uxToolStripMenuItemSuma
        '
        Me.uxToolStripMenuItemSuma.Name = "uxToolStripMenuItemSuma"
        Me.uxToolStripMenuItemSuma.Size = New System.Drawing.Size(117, 22)
        Me.uxToolStripMenuItemSuma.Tag = "Anadir16"
        Me.uxToolStripMenuItemSuma.Text = "Suma"
        '
        'uxToolStripMenuItemMaximo
        '
        Me.uxToolStripMenuItemMaximo.Name = "uxToolStripMenuItemMaximo"
        Me.uxToolStripMenuItemMaximo.Size = New System.Drawing.Size(117, 22)
        Me.uxToolStripMenuItemMaximo.Tag = "Subir16"
        Me.uxToolStripMenuItemMaximo.Text = "Máximo"
        '
        'uxToolStripMenuItemMinimo
        '
        Me.uxToolStripMenuItemMinimo.Name = "uxToolStripMenuItemMinimo"
        Me.uxToolStripMenuItemMinimo.Size = New System.Drawing.Size(117, 22)
        Me.uxToolStripMenuItemMinimo.Tag = "BajarRojo16"
        Me.uxToolStripMenuItemMinimo.Text = "Mínimo"
        '
        'uxToolStripMenuItemMedia
        '
        Me.uxToolStripMenuItemMedia.Name = "uxToolStripMenuItemMedia"
        Me.uxToolStripMenuItemMedia.Size = New System.Drawing.Size(117, 22)
        Me.uxToolStripMenuItemMedia.Tag = "Regla16"
        Me.uxToolStripMenuItemMedia.Text = "Media"
        '
        'uxContextMenuStripFechas
        '
        Me.uxContextMenuStripFechas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripMenuItemDias, Me.uxToolStripMenuItemMeses, Me.uxToolStripMenuItemAños})
        Me.uxContextMenuStripFechas.Name = "ContextMenuStrip1"
        Me.uxContextMenuStripFechas.Size = New System.Drawing.Size(108, 70)
        '
        'uxToolStripMenuItemDias
        '
        Me.uxToolStripMenuItemDias.Name = "uxToolStripMenuItemDias"
        Me.uxToolStripMenuItemDias.Size = New System.Drawing.Size(107, 22)
        Me.uxToolStripMenuItemDias.Tag = ""
        Me.uxToolStripMenuItemDias.Text = "Días"
        '
        'uxToolStripMenuItemMeses
        '
        Me.uxToolStripMenuItemMeses.Name = "uxToolStripMenuItemMeses"
        Me.uxToolStripMenuItemMeses.Size = New System.Drawing.Size(107, 22)
        Me.uxToolStripMenuItemMeses.Tag = ""
        Me.uxToolStripMenuItemMeses.Text = "Meses"
        '
        'uxToolStripMenuItemAños
        '
        Me.uxToolStripMenuItemAños.Name = "uxToolStripMenuItemAños"
        Me.uxToolStripMenuItemAños.Size = New System.Drawing.Size(107, 22)
        Me.uxToolStripMenuItemAños.Tag = ""
        Me.uxToolStripMenuItemAños.Text = "Años"
        '
        'uxContextMenuClickPorcentaje
        '
        Me.uxContextMenuClickPorcentaje.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripMenuItemPorcentajeColumna, Me.uxToolStripMenuItemPorcentajeSobre, Me.uxToolStripMenuItemAcumulado})
        Me.uxContextMenuClickPorcentaje.Name = "ContextMenuStrip1"
        Me.uxContextMenuClickPorcentaje.Size = New System.Drawing.Size(163, 70)
        '
        'uxToolStripMenuItemPorcentajeColumna
        '
        Me.uxToolStripMenuItemPorcentajeColumna.Name = "uxToolStripMenuItemPorcentajeColumna"
        Me.uxToolStripMenuItemPorcentajeColumna.Size = New System.Drawing.Size(162, 22)
        Me.uxToolStripMenuItemPorcentajeColumna.Text = "Porcentaje"
        Me.uxToolStripMenuItemPorcentajeColumna.ToolTipText = "Mostrar el valor de la columna en porcentaje."
        '
        'uxToolStripMenuItemPorcentajeSobre
        '
        Me.uxToolStripMenuItemPorcentajeSobre.Name = "uxToolStripMenuItemPorcentajeSobre"
        Me.uxToolStripMenuItemPorcentajeSobre.Size = New System.Drawing.Size(162, 22)
        Me.uxToolStripMenuItemPorcentajeSobre.Text = "Porcentaje sobre"
        '
        'uxToolStripMenuItemAcumulado
        '
        Me.uxToolStripMenuItemAcumulado.Name = "uxToolStripMenuItemAcumulado"
        Me.uxToolStripMenuItemAcumulado.Size = New System.Drawing.Size(162, 22)
        Me.uxToolStripMenuItemAcumulado.Text = "Acumulado"
        '
        'uxtxtNombreAgrupado
        '
        Me.uxtxtNombreAgrupado.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtNombreAgrupado.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtNombreAgrupado.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtNombreAgrupado.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtNombreAgrupado.EstiloEtiqueta = LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtNombreAgrupado.Formato = Nothing
        '
        '
        '
        Me.uxtxtNombreAgrupado.Label.AutoSize = True
        Me.uxtxtNombreAgrupado.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtNombreAgrupado.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxtxtNombreAgrupado.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtNombreAgrupado.Label.Name = "uxlblEtiqueta"
        Me.uxtxtNombreAgrupado.Label.Size = New System.Drawing.Size(54, 13)
        Me.uxtxtNombreAgrupado.Label.TabIndex = 0
        Me.uxtxtNombreAgrupado.Label.Text = "Agrupado"
        Me.uxtxtNombreAgrupado.Location = New System.Drawing.Point(0, 0)
        Me.uxtxtNombreAgrupado.MargenPanelControles = -50
        Me.uxtxtNombreAgrupado.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtNombreAgrupado.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtNombreAgrupado.Name = "uxtxtNombreAgrupado"
        Me.uxtxtNombreAgrupado.NombreCampo = "Nombre"
        Me.uxtxtNombreAgrupado.NombreParametro = "@Nombre"
        Me.uxtxtNombreAgrupado.Size = New System.Drawing.Size(379, 24)
        Me.uxtxtNombreAgrupado.TabIndex = 20
        Me.uxtxtNombreAgrupado.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtNombreAgrupado.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxpnlAgrupado
        '
        Me.uxpnlAgrupado.Controls.Add(Me.uxbtnGrafica)
        Me.uxpnlAgrupado.Controls.Add(Me.uxtxtNombreAgrupado)
        Me.uxpnlAgrupado.Controls.Add(Me.uxbtnMover)
        Me.uxpnlAgrupado.Controls.Add(Me.uxchkRefrescar)
        Me.uxpnlAgrupado.Controls.Add(Me.uxchkAgruparSoloSeleccionados)
        Me.uxpnlAgrupado.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxpnlAgrupado.Location = New System.Drawing.Point(219, 673)
        Me.uxpnlAgrupado.Name = "uxpnlAgrupado"
        Me.uxpnlAgrupado.Size = New System.Drawing.Size(445, 55)
        Me.uxpnlAgrupado.TabIndex = 21
        '
        'uxbtnGrafica
        '
        Me.uxbtnGrafica.Location = New System.Drawing.Point(354, 27)
        Me.uxbtnGrafica.Name = "uxbtnGrafica"
        Me.uxbtnGrafica.Size = New System.Drawing.Size(25, 23)
        Me.uxbtnGrafica.TabIndex = 21
        Me.uxbtnGrafica.Tag = "Estadistica16"
        Me.uxbtnGrafica.UseVisualStyleBackColor = True
        Me.uxbtnGrafica.Visible = False
        '
        'uxTabControlAgrupados
        '
        Me.uxTabControlAgrupados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxTabControlAgrupados.Controls.Add(Me.uxTabPageGeneral)
        Me.uxTabControlAgrupados.Controls.Add(Me.uxTabPageGrafico)
        Me.uxTabControlAgrupados.Location = New System.Drawing.Point(0, 0)
        Me.uxTabControlAgrupados.Name = "uxTabControlAgrupados"
        Me.uxTabControlAgrupados.SelectedIndex = 0
        Me.uxTabControlAgrupados.Size = New System.Drawing.Size(1016, 760)
        Me.uxTabControlAgrupados.TabIndex = 0
        '
        'uxTabPageGeneral
        '
        Me.uxTabPageGeneral.Controls.Add(Me.uxgbx)
        Me.uxTabPageGeneral.Controls.Add(Me.uxgbxResultados)
        Me.uxTabPageGeneral.Controls.Add(Me.uxpnlAgrupado)
        Me.uxTabPageGeneral.Controls.Add(Me.uxbtnGuardar)
        Me.uxTabPageGeneral.Controls.Add(Me.uxbtnSalir)
        Me.uxTabPageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.uxTabPageGeneral.Name = "uxTabPageGeneral"
        Me.uxTabPageGeneral.Size = New System.Drawing.Size(1008, 734)
        Me.uxTabPageGeneral.TabIndex = 0
        Me.uxTabPageGeneral.Text = "General"
        Me.uxTabPageGeneral.UseVisualStyleBackColor = True
        '
        'uxTabPageGrafico
        '
        Me.uxTabPageGrafico.Controls.Add(Me.uxgbxGrafico)
        Me.uxTabPageGrafico.Location = New System.Drawing.Point(4, 22)
        Me.uxTabPageGrafico.Name = "uxTabPageGrafico"
        Me.uxTabPageGrafico.Size = New System.Drawing.Size(1008, 734)
        Me.uxTabPageGrafico.TabIndex = 1
        Me.uxTabPageGrafico.Text = "Gráfico"
        Me.uxTabPageGrafico.UseVisualStyleBackColor = True
        '
        'uxgbxGrafico
        '
        Me.uxgbxGrafico.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxgbxGrafico.Name = "uxgbxGrafico"
        Me.uxgbxGrafico.TabIndex = 0
        Me.uxgbxGrafico.TabStop = False
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.ContainerControl = Me
        '
        'AgrupadosNuevoModiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(1016, 760)
        Me.Controls.Add(Me.uxTabControlAgrupados)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "AgrupadosNuevoModiForm"
        Me.NombreId = "@IdAgrupado"
        Me.NombreIdRegistro = "IdAgrupado"
        Me.ProcDelete = "up_Agrupados_Delete"
        Me.ProcInsert = "up_Agrupados_Insert"
        Me.ProcSelect = "up_Agrupados_Select"
        Me.ProcUpdate = "up_Agrupados_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Estadistica16"
        Me.Text = "Agrupados"
        Me.UsarNuevaBarra = True
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxTabControlAgrupados.ResumeLayout(False)
        Me.uxTabPageGeneral.ResumeLayout(False)
        Me.uxgbx.ResumeLayout(False)
        Me.uxgbx.PerformLayout()
        Me.uxgbxResultados.ResumeLayout(False)
        CType(Me.uxgrdResultados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxContextMenuClickDerecho.ResumeLayout(False)
        Me.uxContextMenuStripFunciones.ResumeLayout(False)
        Me.uxContextMenuStripFechas.ResumeLayout(False)
        Me.uxContextMenuClickPorcentaje.ResumeLayout(False)
        Me.uxpnlAgrupado.ResumeLayout(False)
        Me.uxpnlAgrupado.PerformLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
