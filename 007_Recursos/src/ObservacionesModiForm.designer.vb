Imports Recursos.Comun.ControlUX

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ObservacionesModiForm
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
        Dim RowUxbtnGuardar As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Dim RowUxbtnSalir As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Me.uxbtnGuardar = New System.Windows.Forms.Button()
        Me.uxbtnSalir = New System.Windows.Forms.Button()
        Me.uxgbx = New System.Windows.Forms.GroupBox()
        Me.uxbtnAmpliarDescripcionCorta = New Recursos.BotonAmpliarTexto()
        Me.uxtxtObservacion = New Recursos.LabelText()
        Me.uxbtnModificar = New System.Windows.Forms.Button()
        Me.uxbtnEliminar = New System.Windows.Forms.Button()
        Me.uxbtnAñadir = New System.Windows.Forms.Button()
        Me.uxgrd = New System.Windows.Forms.DataGridView()
        Me.uxColumnIdObservacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdIdentidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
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
        Me.uxbtnGuardar.Location = New System.Drawing.Point(653, 504)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnGuardar.TabIndex = 1
        Me.uxbtnGuardar.Tag = "Guardar"
        Me.uxbtnGuardar.Text = "Guardar"
        Me.uxbtnGuardar.UseVisualStyleBackColor = True
        Me.uxbtnGuardar.Visible = False
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.Location = New System.Drawing.Point(719, 504)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 2
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        Me.uxbtnSalir.Visible = False
        '
        'uxgbx
        '
        Me.uxgbx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.uxgbx.Controls.Add(Me.uxbtnAmpliarDescripcionCorta)
        Me.uxgbx.Controls.Add(Me.uxbtnModificar)
        Me.uxgbx.Controls.Add(Me.uxbtnEliminar)
        Me.uxgbx.Controls.Add(Me.uxbtnAñadir)
        Me.uxgbx.Controls.Add(Me.uxgrd)
        Me.uxgbx.Controls.Add(Me.uxtxtObservacion)
        Me.uxgbx.Location = New System.Drawing.Point(6, 6)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(773, 531)
        Me.uxgbx.TabIndex = 0
        Me.uxgbx.TabStop = False
        Me.uxgbx.Text = "Datos"
        '
        'uxbtnAmpliarDescripcionCorta
        '
        Me.uxbtnAmpliarDescripcionCorta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnAmpliarDescripcionCorta.ControlAsociado = Me.uxtxtObservacion
        Me.uxbtnAmpliarDescripcionCorta.Location = New System.Drawing.Point(734, 34)
        Me.uxbtnAmpliarDescripcionCorta.Name = "uxbtnAmpliarDescripcionCorta"
        Me.uxbtnAmpliarDescripcionCorta.Size = New System.Drawing.Size(24, 23)
        Me.uxbtnAmpliarDescripcionCorta.TabIndex = 20
        Me.uxbtnAmpliarDescripcionCorta.Texto = Nothing
        Me.uxbtnAmpliarDescripcionCorta.Titulo = Nothing
        Me.uxbtnAmpliarDescripcionCorta.UseVisualStyleBackColor = True
        '
        'uxtxtObservacion
        '
        Me.uxtxtObservacion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtObservacion.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtObservacion.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtObservacion.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtObservacion.Estilo = Recursos.LabelBase.EstiloControl.Vertical
        Me.uxtxtObservacion.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtObservacion.Formato = Nothing
        Me.uxtxtObservacion.Label.AutoSize = True
        Me.uxtxtObservacion.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtObservacion.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtObservacion.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtObservacion.Label.Name = "uxlblEtiqueta"
        Me.uxtxtObservacion.Label.Size = New System.Drawing.Size(67, 13)
        Me.uxtxtObservacion.Label.TabIndex = 0
        Me.uxtxtObservacion.Label.Text = "Observación"
        Me.uxtxtObservacion.Location = New System.Drawing.Point(15, 17)
        Me.uxtxtObservacion.MargenPanelControles = -50
        Me.uxtxtObservacion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtObservacion.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtObservacion.Multiline = True
        Me.uxtxtObservacion.Name = "uxtxtObservacion"
        Me.uxtxtObservacion.NombreCampo = "Descripcion"
        Me.uxtxtObservacion.NombreParametro = "@Descripcion"
        Me.uxtxtObservacion.RealizarSeguimientoDeCambios = False
        Me.uxtxtObservacion.Size = New System.Drawing.Size(714, 72)
        Me.uxtxtObservacion.TabIndex = 0
        Me.uxtxtObservacion.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtObservacion.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        Me.uxtxtObservacion.UtilizarCorrectorOrtografico = True
        '
        'uxbtnModificar
        '
        Me.uxbtnModificar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnModificar.Location = New System.Drawing.Point(735, 126)
        Me.uxbtnModificar.Name = "uxbtnModificar"
        Me.uxbtnModificar.Size = New System.Drawing.Size(32, 28)
        Me.uxbtnModificar.TabIndex = 18
        Me.uxbtnModificar.Tag = "Modificar16"
        Me.uxbtnModificar.UseVisualStyleBackColor = True
        '
        'uxbtnEliminar
        '
        Me.uxbtnEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnEliminar.Location = New System.Drawing.Point(735, 160)
        Me.uxbtnEliminar.Name = "uxbtnEliminar"
        Me.uxbtnEliminar.Size = New System.Drawing.Size(32, 28)
        Me.uxbtnEliminar.TabIndex = 19
        Me.uxbtnEliminar.Tag = "CheckNo16"
        Me.uxbtnEliminar.UseVisualStyleBackColor = True
        '
        'uxbtnAñadir
        '
        Me.uxbtnAñadir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnAñadir.Location = New System.Drawing.Point(734, 92)
        Me.uxbtnAñadir.Name = "uxbtnAñadir"
        Me.uxbtnAñadir.Size = New System.Drawing.Size(32, 28)
        Me.uxbtnAñadir.TabIndex = 17
        Me.uxbtnAñadir.Tag = "Anadir16"
        Me.uxbtnAñadir.UseVisualStyleBackColor = True
        '
        'uxgrd
        '
        Me.uxgrd.AllowUserToAddRows = False
        Me.uxgrd.AllowUserToDeleteRows = False
        Me.uxgrd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdObservacion, Me.uxColumnDescripcion, Me.uxColumnFecha, Me.uxColumnIdIdentidad, Me.uxColumnUsuario})
        Me.uxgrd.Location = New System.Drawing.Point(15, 92)
        Me.uxgrd.MultiSelect = False
        Me.uxgrd.Name = "uxgrd"
        Me.uxgrd.ReadOnly = True
        Me.uxgrd.Size = New System.Drawing.Size(714, 433)
        Me.uxgrd.TabIndex = 16
        Me.uxgrd.TabStop = False
        '
        'uxColumnIdObservacion
        '
        Me.uxColumnIdObservacion.DataPropertyName = "IdObservacion"
        Me.uxColumnIdObservacion.HeaderText = "IdObservacion"
        Me.uxColumnIdObservacion.Name = "uxColumnIdObservacion"
        Me.uxColumnIdObservacion.ReadOnly = True
        Me.uxColumnIdObservacion.Visible = False
        '
        'uxColumnDescripcion
        '
        Me.uxColumnDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.uxColumnDescripcion.DataPropertyName = "Descripcion"
        Me.uxColumnDescripcion.HeaderText = "Observación"
        Me.uxColumnDescripcion.Name = "uxColumnDescripcion"
        Me.uxColumnDescripcion.ReadOnly = True
        '
        'uxColumnFecha
        '
        Me.uxColumnFecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnFecha.DataPropertyName = "Fecha"
        Me.uxColumnFecha.HeaderText = "Fecha"
        Me.uxColumnFecha.Name = "uxColumnFecha"
        Me.uxColumnFecha.ReadOnly = True
        Me.uxColumnFecha.Width = 61
        '
        'uxColumnIdIdentidad
        '
        Me.uxColumnIdIdentidad.DataPropertyName = "IdIdentidad"
        Me.uxColumnIdIdentidad.HeaderText = "IdIdentidad"
        Me.uxColumnIdIdentidad.Name = "uxColumnIdIdentidad"
        Me.uxColumnIdIdentidad.ReadOnly = True
        Me.uxColumnIdIdentidad.Visible = False
        '
        'uxColumnUsuario
        '
        Me.uxColumnUsuario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.uxColumnUsuario.DataPropertyName = "Usuario"
        Me.uxColumnUsuario.HeaderText = "Usuario"
        Me.uxColumnUsuario.Name = "uxColumnUsuario"
        Me.uxColumnUsuario.ReadOnly = True
        Me.uxColumnUsuario.Width = 68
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
        'ObservacionesModiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.uxgbx)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionInformes.CampoEmail = Nothing
        Me.InformacionInformes.CampoIdentificador = Nothing
        Me.InformacionInformes.FiltroComboSociedad = Nothing
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "ObservacionesModiForm"
        Me.NombreId = "@IdObservacion"
        Me.NombreIdRegistro = "IdObservacion"
        Me.ProcDelete = "up_Observaciones_Delete"
        Me.ProcInsert = "up_Observaciones_Insert"
        Me.ProcSelect = "up_Observaciones_Select"
        Me.ProcUpdate = "up_Observaciones_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Lupa16"
        Me.Text = "Añadir / modificar observaciones"
        Me.TipoAccesoDatos = Recursos.Comun.ControlUX.TipoAccesoDatosFormulario.Personalizado
        RowUxbtnGuardar.Control = Me.uxbtnGuardar
        RowUxbtnGuardar.Texto = "Guarda los cambios realizados."
        RowUxbtnSalir.Control = Me.uxbtnSalir
        RowUxbtnSalir.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(RowUxbtnGuardar)
        Me.ToolTipColeccion.Add(RowUxbtnSalir)
        Me.UsarNuevaBarra = True
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbx.ResumeLayout(False)
        CType(Me.uxgrd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As MenuGrid
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxtxtObservacion As Recursos.LabelText
    Friend WithEvents uxbtnAñadir As System.Windows.Forms.Button
    Friend WithEvents uxgrd As System.Windows.Forms.DataGridView
    Friend WithEvents uxbtnAmpliarDescripcionCorta As Recursos.BotonAmpliarTexto
    Friend WithEvents uxbtnModificar As System.Windows.Forms.Button
    Friend WithEvents uxbtnEliminar As System.Windows.Forms.Button
    Friend WithEvents uxColumnIdObservacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdIdentidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnUsuario As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
