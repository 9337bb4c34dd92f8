<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComarcasModiForm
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
        Me.components = New System.ComponentModel.Container
        Dim uxTiraInformes1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim uxTiraEliminar1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Me.uxbtnGuardar = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxgbx = New System.Windows.Forms.GroupBox
        Me.uxgrdLocalidades = New System.Windows.Forms.DataGridView
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxtxtCodigo = New Recursos.LabelText
        Me.uxbtnLocalidadEliminar = New System.Windows.Forms.Button
        Me.uxtxtNombre = New Recursos.LabelText
        Me.uxbtnLocalidadNuevo = New System.Windows.Forms.Button
        Me.uxfndLocalidades = New Recursos.LabelBuscar
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxColumnIdComarcaLocalidad = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdLocalidad = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombreLocalidad = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnProvincia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnComunidad = New System.Windows.Forms.DataGridViewTextBoxColumn
        DirectCast(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbx.SuspendLayout()
        DirectCast(Me.uxgrdLocalidades, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(426, 414)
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
        Me.uxbtnSalir.Location = New System.Drawing.Point(492, 414)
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
        Me.uxgbx.Controls.Add(Me.uxgrdLocalidades)
        Me.uxgbx.Controls.Add(Me.uxtxtCodigo)
        Me.uxgbx.Controls.Add(Me.uxbtnLocalidadEliminar)
        Me.uxgbx.Controls.Add(Me.uxtxtNombre)
        Me.uxgbx.Controls.Add(Me.uxbtnLocalidadNuevo)
        Me.uxgbx.Controls.Add(Me.uxfndLocalidades)
        Me.uxgbx.Location = New System.Drawing.Point(6, 6)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(546, 404)
        Me.uxgbx.TabIndex = 0
        Me.uxgbx.TabStop = False
        Me.uxgbx.Text = "Datos de la comarca"
        '
        'uxgrdLocalidades
        '
        Me.uxgrdLocalidades.AllowUserToAddRows = False
        Me.uxgrdLocalidades.AllowUserToDeleteRows = False
        Me.uxgrdLocalidades.AllowUserToResizeRows = False
        Me.uxgrdLocalidades.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdLocalidades.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.uxgrdLocalidades.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.uxgrdLocalidades.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdComarcaLocalidad, Me.uxColumnIdLocalidad, Me.uxColumnNombreLocalidad, Me.uxColumnProvincia, Me.uxColumnComunidad})
        Me.uxgrdLocalidades.ContextMenuStrip = Me.uxMenuGrid
        Me.uxgrdLocalidades.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdLocalidades.Location = New System.Drawing.Point(15, 139)
        Me.uxgrdLocalidades.Name = "uxgrdLocalidades"
        Me.uxgrdLocalidades.ReadOnly = True
        Me.uxgrdLocalidades.RowHeadersWidth = 10
        Me.uxgrdLocalidades.Size = New System.Drawing.Size(512, 259)
        Me.uxgrdLocalidades.TabIndex = 5
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.DataTableTodo = Nothing
        Me.uxMenuGrid.Grid = Nothing
        Me.uxMenuGrid.ModificandoDataSource = False
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(61, 4)
        '
        'uxtxtCodigo
        '
        Me.uxtxtCodigo.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtCodigo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtCodigo.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtCodigo.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtCodigo.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtCodigo.Formato = Nothing
        Me.uxtxtCodigo.Label.AutoSize = True
        Me.uxtxtCodigo.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtCodigo.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtCodigo.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtCodigo.Label.Name = "uxlblEtiqueta"
        Me.uxtxtCodigo.Label.Size = New System.Drawing.Size(40, 13)
        Me.uxtxtCodigo.Label.TabIndex = 0
        Me.uxtxtCodigo.Label.Text = "Código"
        Me.uxtxtCodigo.Location = New System.Drawing.Point(15, 28)
        Me.uxtxtCodigo.MargenPanelControles = -50
        Me.uxtxtCodigo.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtCodigo.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtCodigo.Name = "uxtxtCodigo"
        Me.uxtxtCodigo.NombreCampo = "Codigo"
        Me.uxtxtCodigo.NombreParametro = "@Codigo"
        Me.uxtxtCodigo.Size = New System.Drawing.Size(234, 24)
        Me.uxtxtCodigo.TabIndex = 0
        Me.uxtxtCodigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtCodigo.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxbtnLocalidadEliminar
        '
        Me.uxbtnLocalidadEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnLocalidadEliminar.Location = New System.Drawing.Point(503, 109)
        Me.uxbtnLocalidadEliminar.Name = "uxbtnLocalidadEliminar"
        Me.uxbtnLocalidadEliminar.Size = New System.Drawing.Size(24, 24)
        Me.uxbtnLocalidadEliminar.TabIndex = 4
        Me.uxbtnLocalidadEliminar.Tag = "CheckNo16"
        Me.uxbtnLocalidadEliminar.UseVisualStyleBackColor = True
        '
        'uxtxtNombre
        '
        Me.uxtxtNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.uxtxtNombre.Location = New System.Drawing.Point(15, 52)
        Me.uxtxtNombre.MargenPanelControles = -50
        Me.uxtxtNombre.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtNombre.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtNombre.Name = "uxtxtNombre"
        Me.uxtxtNombre.NombreCampo = "Nombre"
        Me.uxtxtNombre.NombreParametro = "@Nombre"
        Me.uxtxtNombre.Size = New System.Drawing.Size(512, 24)
        Me.uxtxtNombre.TabIndex = 1
        Me.uxtxtNombre.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtNombre.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxbtnLocalidadNuevo
        '
        Me.uxbtnLocalidadNuevo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnLocalidadNuevo.Location = New System.Drawing.Point(473, 109)
        Me.uxbtnLocalidadNuevo.Name = "uxbtnLocalidadNuevo"
        Me.uxbtnLocalidadNuevo.Size = New System.Drawing.Size(24, 24)
        Me.uxbtnLocalidadNuevo.TabIndex = 3
        Me.uxbtnLocalidadNuevo.Tag = "Anadir16"
        Me.uxbtnLocalidadNuevo.UseVisualStyleBackColor = True
        '
        'uxfndLocalidades
        '
        Me.uxfndLocalidades.AnchoListBox = 0
        Me.uxfndLocalidades.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxfndLocalidades.AutoCargarDatos = True
        Me.uxfndLocalidades.AutoCubrir = False
        Me.uxfndLocalidades.AutoGuardar = False
        Me.uxfndLocalidades.BackColor = System.Drawing.Color.Transparent
        Me.uxfndLocalidades.Buscador = True
        Me.uxfndLocalidades.CargadoDatos = Recursos.LabelBuscar.TipoCargadoDatos.SegunCaracteresEscritos
        Me.uxfndLocalidades.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfndLocalidades.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfndLocalidades.ControlEnlazado = Nothing
        Me.uxfndLocalidades.DataTable = Nothing
        Me.uxfndLocalidades.DevolverNulos = True
        Me.uxfndLocalidades.EscrituraLibre = True
        Me.uxfndLocalidades.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxfndLocalidades.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxfndLocalidades.Habilitado = True
        Me.uxfndLocalidades.IgnorarAcentos = False
        Me.uxfndLocalidades.Label.AutoSize = True
        Me.uxfndLocalidades.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxfndLocalidades.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxfndLocalidades.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxfndLocalidades.Label.Name = "uxlblEtiqueta"
        Me.uxfndLocalidades.Label.Size = New System.Drawing.Size(53, 13)
        Me.uxfndLocalidades.Label.TabIndex = 0
        Me.uxfndLocalidades.Label.Text = "Localidad"
        Me.uxfndLocalidades.Location = New System.Drawing.Point(15, 95)
        Me.uxfndLocalidades.MargenPanelControles = 0
        Me.uxfndLocalidades.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfndLocalidades.MiembroFiltrar = Nothing
        Me.uxfndLocalidades.MiembroMostrar = "NombreLocalidadProvinciaComunidad"
        Me.uxfndLocalidades.MiembroValor = "IdLocalidad"
        Me.uxfndLocalidades.MiembroValorSecundario = Nothing
        Me.uxfndLocalidades.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfndLocalidades.Name = "uxfndLocalidades"
        Me.uxfndLocalidades.NombreCampo = "IdLocalidad"
        Me.uxfndLocalidades.NombreCampoMostrar = "NombreLocalidad"
        Me.uxfndLocalidades.NombreParametro = "@IdLocalidad"
        Me.uxfndLocalidades.NombreParametroFiltrado = "@NombreLocalidadProvinciaComunidad"
        Me.uxfndLocalidades.ProcSelect = "up_Localidades_Select"
        Me.uxfndLocalidades.Size = New System.Drawing.Size(444, 44)
        Me.uxfndLocalidades.TabIndex = 2
        Me.uxfndLocalidades.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfndLocalidades.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxColumnIdComarcaLocalidad
        '
        Me.uxColumnIdComarcaLocalidad.DataPropertyName = "IdComarcaLocalidad"
        Me.uxColumnIdComarcaLocalidad.HeaderText = "IdComarcaLocalidad"
        Me.uxColumnIdComarcaLocalidad.Name = "uxColumnIdComarcaLocalidad"
        Me.uxColumnIdComarcaLocalidad.ReadOnly = True
        Me.uxColumnIdComarcaLocalidad.Visible = False
        '
        'uxColumnIdLocalidad
        '
        Me.uxColumnIdLocalidad.DataPropertyName = "IdLocalidad"
        Me.uxColumnIdLocalidad.HeaderText = "IdLocalidad"
        Me.uxColumnIdLocalidad.Name = "uxColumnIdLocalidad"
        Me.uxColumnIdLocalidad.ReadOnly = True
        Me.uxColumnIdLocalidad.Visible = False
        '
        'uxColumnNombreLocalidad
        '
        Me.uxColumnNombreLocalidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombreLocalidad.DataPropertyName = "NombreLocalidad"
        Me.uxColumnNombreLocalidad.HeaderText = "Localidad"
        Me.uxColumnNombreLocalidad.Name = "uxColumnNombreLocalidad"
        Me.uxColumnNombreLocalidad.ReadOnly = True
        Me.uxColumnNombreLocalidad.Width = 220
        '
        'uxColumnProvincia
        '
        Me.uxColumnProvincia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnProvincia.DataPropertyName = "NombreProvincia"
        Me.uxColumnProvincia.HeaderText = "Provincia"
        Me.uxColumnProvincia.Name = "uxColumnProvincia"
        Me.uxColumnProvincia.ReadOnly = True
        '
        'uxColumnComunidad
        '
        Me.uxColumnComunidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnComunidad.DataPropertyName = "NombreComunidad"
        Me.uxColumnComunidad.HeaderText = "Comunidad"
        Me.uxColumnComunidad.Name = "uxColumnComunidad"
        Me.uxColumnComunidad.ReadOnly = True
        Me.uxColumnComunidad.Width = 140
        '
        'ComarcasModiForm
        '
        Me.AcceptButton = Me.uxbtnGuardar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(557, 472)
        Me.Controls.Add(Me.uxgbx)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionInformes.CampoEmail = Nothing
        Me.InformacionInformes.CampoIdentificador = Nothing
        Me.InformacionInformes.FiltroComboSociedad = Nothing
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "ComarcasModiForm"
        Me.NombreId = "@IdComarca"
        Me.NombreIdRegistro = "IdComarca"
        Me.ProcDelete = "up_Comarcas_Delete"
        Me.ProcInsert = "up_Comarcas_Insert"
        Me.ProcSelect = "up_Comarcas_Select"
        Me.ProcUpdate = "up_Comarcas_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Lugar16"
        Me.Text = "Añadir / modificar comarcas"
        uxTiraInformes1.Control = Me.uxbtnGuardar
        uxTiraInformes1.Texto = "Guarda los cambios realizados."
        uxTiraEliminar1.Control = Me.uxbtnSalir
        uxTiraEliminar1.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(uxTiraInformes1)
        Me.ToolTipColeccion.Add(uxTiraEliminar1)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbx.ResumeLayout(False)
        CType(Me.uxgrdLocalidades, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxtxtNombre As Recursos.LabelText
    Friend WithEvents uxtxtCodigo As Recursos.LabelText
    Friend WithEvents uxgrdLocalidades As System.Windows.Forms.DataGridView
    Friend WithEvents uxbtnLocalidadEliminar As System.Windows.Forms.Button
    Friend WithEvents uxbtnLocalidadNuevo As System.Windows.Forms.Button
    Protected WithEvents uxfndLocalidades As Recursos.LabelBuscar
    Friend WithEvents uxColumnIdComarcaLocalidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdLocalidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreLocalidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnProvincia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnComunidad As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
