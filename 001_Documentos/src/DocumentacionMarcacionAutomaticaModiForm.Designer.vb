<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class DocumentacionMarcacionAutomaticaModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

    'Descartar reemplazos de formulario para limpiar la lista de componentes.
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
        Me.components = New System.ComponentModel.Container
        Dim CustomTableRow1 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow2 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow3 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim ToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim ToolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Me.uxbtnGuardar = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxgbx = New System.Windows.Forms.GroupBox
        Me.uxgrd = New System.Windows.Forms.DataGridView
        Me.uxColumnIdDocumentacionMarcacionAutomatica = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdDocumentacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdTipoSituacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnRecibido = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDocumentacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnTipoSituacion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnRecibidoTexto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxbtnEliminar = New System.Windows.Forms.Button
        Me.uxbtnAñadir = New System.Windows.Forms.Button
        Me.uxcmbRecibido = New Recursos.LabelCombo
        Me.uxfndDocumentacion = New Recursos.LabelBuscar
        Me.uxcmbTipoSituacion = New Recursos.LabelCombo
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbx.SuspendLayout()
        CType(Me.uxgrd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(877, 672)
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
        Me.uxbtnSalir.Location = New System.Drawing.Point(943, 672)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 2
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxgbx
        '
        Me.uxgbx.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbx.Controls.Add(Me.uxgrd)
        Me.uxgbx.Controls.Add(Me.uxbtnEliminar)
        Me.uxgbx.Controls.Add(Me.uxbtnAñadir)
        Me.uxgbx.Controls.Add(Me.uxcmbRecibido)
        Me.uxgbx.Controls.Add(Me.uxfndDocumentacion)
        Me.uxgbx.Controls.Add(Me.uxcmbTipoSituacion)
        Me.uxgbx.Location = New System.Drawing.Point(6, 6)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(997, 662)
        Me.uxgbx.TabIndex = 0
        Me.uxgbx.TabStop = False
        Me.uxgbx.Text = "Datos "
        '
        'uxgrd
        '
        Me.uxgrd.AllowUserToAddRows = False
        Me.uxgrd.AllowUserToDeleteRows = False
        Me.uxgrd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdDocumentacionMarcacionAutomatica, Me.uxColumnIdDocumentacion, Me.uxColumnIdTipoSituacion, Me.uxColumnRecibido, Me.uxColumnDocumentacion, Me.uxColumnTipoSituacion, Me.uxColumnRecibidoTexto})
        Me.uxgrd.Location = New System.Drawing.Point(9, 49)
        Me.uxgrd.Name = "uxgrd"
        Me.uxgrd.ReadOnly = True
        Me.uxgrd.Size = New System.Drawing.Size(981, 602)
        Me.uxgrd.TabIndex = 7
        '
        'uxColumnIdDocumentacionMarcacionAutomatica
        '
        Me.uxColumnIdDocumentacionMarcacionAutomatica.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdDocumentacionMarcacionAutomatica.DataPropertyName = "IdDocumentacionMarcacionAutomatica"
        Me.uxColumnIdDocumentacionMarcacionAutomatica.HeaderText = "IdDocumentacionMarcacionAutomatica"
        Me.uxColumnIdDocumentacionMarcacionAutomatica.Name = "uxColumnIdDocumentacionMarcacionAutomatica"
        Me.uxColumnIdDocumentacionMarcacionAutomatica.ReadOnly = True
        Me.uxColumnIdDocumentacionMarcacionAutomatica.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.uxColumnIdDocumentacionMarcacionAutomatica.Visible = False
        '
        'uxColumnIdDocumentacion
        '
        Me.uxColumnIdDocumentacion.DataPropertyName = "IdDocumentacion"
        Me.uxColumnIdDocumentacion.HeaderText = "IdDocumentacion"
        Me.uxColumnIdDocumentacion.Name = "uxColumnIdDocumentacion"
        Me.uxColumnIdDocumentacion.ReadOnly = True
        Me.uxColumnIdDocumentacion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.uxColumnIdDocumentacion.Visible = False
        '
        'uxColumnIdTipoSituacion
        '
        Me.uxColumnIdTipoSituacion.DataPropertyName = "IdTipoSituacion"
        Me.uxColumnIdTipoSituacion.HeaderText = "IdTipoSituacion"
        Me.uxColumnIdTipoSituacion.Name = "uxColumnIdTipoSituacion"
        Me.uxColumnIdTipoSituacion.ReadOnly = True
        Me.uxColumnIdTipoSituacion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.uxColumnIdTipoSituacion.Visible = False
        '
        'uxColumnRecibido
        '
        Me.uxColumnRecibido.DataPropertyName = "Recibido"
        Me.uxColumnRecibido.HeaderText = "Recibido"
        Me.uxColumnRecibido.Name = "uxColumnRecibido"
        Me.uxColumnRecibido.ReadOnly = True
        Me.uxColumnRecibido.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.uxColumnRecibido.Visible = False
        '
        'uxColumnDocumentacion
        '
        Me.uxColumnDocumentacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDocumentacion.DataPropertyName = "Documentacion"
        Me.uxColumnDocumentacion.HeaderText = "Documentación"
        Me.uxColumnDocumentacion.Name = "uxColumnDocumentacion"
        Me.uxColumnDocumentacion.ReadOnly = True
        Me.uxColumnDocumentacion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.uxColumnDocumentacion.Width = 455
        '
        'uxColumnTipoSituacion
        '
        Me.uxColumnTipoSituacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnTipoSituacion.DataPropertyName = "TipoSituacion"
        Me.uxColumnTipoSituacion.HeaderText = "Situación"
        Me.uxColumnTipoSituacion.Name = "uxColumnTipoSituacion"
        Me.uxColumnTipoSituacion.ReadOnly = True
        Me.uxColumnTipoSituacion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.uxColumnTipoSituacion.Width = 290
        '
        'uxColumnRecibidoTexto
        '
        Me.uxColumnRecibidoTexto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnRecibidoTexto.DataPropertyName = "RecibidoTexto"
        Me.uxColumnRecibidoTexto.HeaderText = "Valor"
        Me.uxColumnRecibidoTexto.Name = "uxColumnRecibidoTexto"
        Me.uxColumnRecibidoTexto.ReadOnly = True
        Me.uxColumnRecibidoTexto.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.uxColumnRecibidoTexto.Width = 130
        '
        'uxbtnEliminar
        '
        Me.uxbtnEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnEliminar.Location = New System.Drawing.Point(958, 13)
        Me.uxbtnEliminar.Name = "uxbtnEliminar"
        Me.uxbtnEliminar.Size = New System.Drawing.Size(32, 28)
        Me.uxbtnEliminar.TabIndex = 6
        Me.uxbtnEliminar.Tag = "CheckNo16"
        Me.uxbtnEliminar.UseVisualStyleBackColor = True
        '
        'uxbtnAñadir
        '
        Me.uxbtnAñadir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnAñadir.Location = New System.Drawing.Point(922, 13)
        Me.uxbtnAñadir.Name = "uxbtnAñadir"
        Me.uxbtnAñadir.Size = New System.Drawing.Size(32, 28)
        Me.uxbtnAñadir.TabIndex = 5
        Me.uxbtnAñadir.Tag = "Anadir16"
        Me.uxbtnAñadir.UseVisualStyleBackColor = True
        '
        'uxcmbRecibido
        '
        Me.uxcmbRecibido.AutoCubrir = False
        Me.uxcmbRecibido.AutoGuardar = False
        Me.uxcmbRecibido.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbRecibido.ColorFoco = System.Drawing.Color.LightCyan
        CustomTableRow1.Nombre = "No"
        CustomTableRow1.Valor = 0
        CustomTableRow2.Nombre = "Sí"
        CustomTableRow2.Valor = 1
        CustomTableRow3.Nombre = "N.r."
        CustomTableRow3.Valor = 2
        Me.uxcmbRecibido.CustomTable.Add(CustomTableRow1)
        Me.uxcmbRecibido.CustomTable.Add(CustomTableRow2)
        Me.uxcmbRecibido.CustomTable.Add(CustomTableRow3)
        Me.uxcmbRecibido.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbRecibido.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbRecibido.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbRecibido.FormularioLink = Nothing
        '
        'uxcmbRecibido.Label
        '
        Me.uxcmbRecibido.Label.AutoSize = True
        Me.uxcmbRecibido.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbRecibido.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxcmbRecibido.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbRecibido.Label.Name = "uxlblEtiqueta"
        Me.uxcmbRecibido.Label.Size = New System.Drawing.Size(31, 13)
        Me.uxcmbRecibido.Label.TabIndex = 0
        Me.uxcmbRecibido.Label.Text = "Valor"
        Me.uxcmbRecibido.Location = New System.Drawing.Point(803, 17)
        Me.uxcmbRecibido.MargenPanelControles = -75
        Me.uxcmbRecibido.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbRecibido.MiembroMostrar = ""
        Me.uxcmbRecibido.MiembroValor = ""
        Me.uxcmbRecibido.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbRecibido.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbRecibido.Name = "uxcmbRecibido"
        Me.uxcmbRecibido.NombreCampo = "Recibido"
        Me.uxcmbRecibido.NombreParametro = "@Recibido"
        Me.uxcmbRecibido.ProcSelect = ""
        Me.uxcmbRecibido.Size = New System.Drawing.Size(113, 24)
        Me.uxcmbRecibido.TabIndex = 4
        Me.uxcmbRecibido.UsarCustomTable = True
        '
        'uxfndDocumentacion
        '
        Me.uxfndDocumentacion.AnchoListBox = 0
        Me.uxfndDocumentacion.AutoCargarDatos = True
        Me.uxfndDocumentacion.AutoCubrir = False
        Me.uxfndDocumentacion.AutoGuardar = False
        Me.uxfndDocumentacion.BackColor = System.Drawing.Color.Transparent
        Me.uxfndDocumentacion.Buscador = True
        Me.uxfndDocumentacion.CargadoDatos = Recursos.LabelBuscar.TipoCargadoDatos.TodoUnaVez
        Me.uxfndDocumentacion.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfndDocumentacion.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfndDocumentacion.ControlEnlazado = Nothing
        Me.uxfndDocumentacion.DataTable = Nothing
        Me.uxfndDocumentacion.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxfndDocumentacion.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxfndDocumentacion.Habilitado = True
        Me.uxfndDocumentacion.IgnorarAcentos = False
        '
        'uxfndDocumentacion.Label
        '
        Me.uxfndDocumentacion.Label.AutoSize = True
        Me.uxfndDocumentacion.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxfndDocumentacion.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxfndDocumentacion.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxfndDocumentacion.Label.Name = "uxlblEtiqueta"
        Me.uxfndDocumentacion.Label.Size = New System.Drawing.Size(82, 13)
        Me.uxfndDocumentacion.Label.TabIndex = 0
        Me.uxfndDocumentacion.Label.Text = "Documentación"
        Me.uxfndDocumentacion.Location = New System.Drawing.Point(9, 17)
        Me.uxfndDocumentacion.MargenPanelControles = -25
        Me.uxfndDocumentacion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfndDocumentacion.MiembroFiltrar = Nothing
        Me.uxfndDocumentacion.MiembroMostrar = "Nombre"
        Me.uxfndDocumentacion.MiembroValor = "IdDocumentacionNecesariaCurso"
        Me.uxfndDocumentacion.MiembroValorSecundario = Nothing
        Me.uxfndDocumentacion.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfndDocumentacion.Name = "uxfndDocumentacion"
        Me.uxfndDocumentacion.NombreCampo = Nothing
        Me.uxfndDocumentacion.NombreCampoMostrar = Nothing
        Me.uxfndDocumentacion.NombreParametro = Nothing
        Me.uxfndDocumentacion.NombreParametroFiltrado = "@Nombre"
        Me.uxfndDocumentacion.ProcSelect = "up_fx_DocumentacionNecesariaCurso_Select_Corto"
        Me.uxfndDocumentacion.Size = New System.Drawing.Size(499, 24)
        Me.uxfndDocumentacion.TabIndex = 3
        Me.uxfndDocumentacion.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfndDocumentacion.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxcmbTipoSituacion
        '
        Me.uxcmbTipoSituacion.AutoCargarDatos = True
        Me.uxcmbTipoSituacion.AutoCubrir = False
        Me.uxcmbTipoSituacion.AutoGuardar = False
        Me.uxcmbTipoSituacion.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbTipoSituacion.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbTipoSituacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbTipoSituacion.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbTipoSituacion.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbTipoSituacion.FormularioLink = Nothing
        '
        'uxcmbTipoSituacion.Label
        '
        Me.uxcmbTipoSituacion.Label.AutoSize = True
        Me.uxcmbTipoSituacion.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbTipoSituacion.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxcmbTipoSituacion.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbTipoSituacion.Label.Name = "uxlblEtiqueta"
        Me.uxcmbTipoSituacion.Label.Size = New System.Drawing.Size(51, 13)
        Me.uxcmbTipoSituacion.Label.TabIndex = 0
        Me.uxcmbTipoSituacion.Label.Text = "Situación"
        Me.uxcmbTipoSituacion.Location = New System.Drawing.Point(512, 17)
        Me.uxcmbTipoSituacion.MargenPanelControles = -55
        Me.uxcmbTipoSituacion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbTipoSituacion.MiembroMostrar = "Nombre"
        Me.uxcmbTipoSituacion.MiembroValor = "IdTipo"
        Me.uxcmbTipoSituacion.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbTipoSituacion.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbTipoSituacion.Name = "uxcmbTipoSituacion"
        Me.uxcmbTipoSituacion.NombreCampo = "IdTipoSituacion"
        Me.uxcmbTipoSituacion.NombreParametro = "@IdTipoSituacion"
        Me.uxcmbTipoSituacion.ParametrosSelect.Add(New Global.System.Data.SqlClient.SqlParameter("@IdTipoDefinicion", "94"))
        Me.uxcmbTipoSituacion.ProcSelect = "up_fx_Tipos_Select"
        Me.uxcmbTipoSituacion.Size = New System.Drawing.Size(286, 24)
        Me.uxcmbTipoSituacion.TabIndex = 2
        Me.uxcmbTipoSituacion.UsarComboEscribe = True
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
        Me.uxMenuGrid.Size = New System.Drawing.Size(186, 208)
        '
        'DocumentacionMarcacionAutomaticaModiForm
        '
        Me.AcceptButton = Me.uxbtnGuardar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.uxgbx)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionInformes.CampoEmail = Nothing
        Me.InformacionInformes.CampoIdentificador = Nothing
        Me.InformacionInformes.FiltroComboSociedad = Nothing
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "DocumentacionMarcacionAutomaticaModiForm"
        Me.NombreId = "@IdDocumentacionMarcacionAutomatica"
        Me.NombreIdRegistro = "IdDocumentacionMarcacionAutomatica"
        Me.ProcDelete = ""
        Me.ProcInsert = ""
        Me.ProcSelect = ""
        Me.ProcUpdate = ""
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "CheckBoxesAzul16"
        Me.Text = "Añadir / modificar marcación automática de documentación"
        Me.TipoAccesoDatos = Recursos.Comun.ControlUX.TipoAccesoDatosFormulario.Heredar
        ToolTipRow1.Control = Me.uxbtnGuardar
        ToolTipRow1.Texto = "Guarda los cambios realizados."
        ToolTipRow2.Control = Me.uxbtnSalir
        ToolTipRow2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(ToolTipRow1)
        Me.ToolTipColeccion.Add(ToolTipRow2)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbx.ResumeLayout(False)
        CType(Me.uxgrd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxcmbTipoSituacion As Recursos.LabelCombo
    Friend WithEvents uxcmbRecibido As Recursos.LabelCombo
    Friend WithEvents uxfndDocumentacion As Recursos.LabelBuscar
    Friend WithEvents uxgrd As System.Windows.Forms.DataGridView
    Friend WithEvents uxbtnEliminar As System.Windows.Forms.Button
    Friend WithEvents uxbtnAñadir As System.Windows.Forms.Button
    Friend WithEvents uxColumnIdDocumentacionMarcacionAutomatica As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdDocumentacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdTipoSituacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnRecibido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDocumentacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnTipoSituacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnRecibidoTexto As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
