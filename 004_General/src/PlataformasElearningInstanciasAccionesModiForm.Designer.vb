<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlataformasElearningInstanciasAccionesModiForm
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
        Dim ToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim ToolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Me.uxbtnGuardar = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxgbx = New System.Windows.Forms.GroupBox
        Me.uxpnlAsistido = New System.Windows.Forms.Panel
        Me.uxfndFitroContenidos = New Recursos.LabelBuscar
        Me.uxcmbCampusEmpresa = New Recursos.LabelCombo
        Me.uxcmbCodContenido = New Recursos.LabelCombo
        Me.uxcmbAsistido = New Recursos.LabelCombo
        Me.uxgrdContenidos = New System.Windows.Forms.DataGridView
        Me.uxbtnDeleteContenido = New System.Windows.Forms.Button
        Me.uxbtnAddContenido = New System.Windows.Forms.Button
        Me.uxfndPlataformaInstancias = New Recursos.LabelBuscar
        Me.uxpnlManual = New System.Windows.Forms.Panel
        Me.uxtxtNombreCampus = New Recursos.LabelText
        Me.uxtxtIdCampus = New Recursos.LabelText
        Me.uxtxtNombreContenido = New Recursos.LabelText
        Me.uxtxtCodContenido = New Recursos.LabelText
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxColumnId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdPlataformaElearningInstanciaAccionFormativa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnOrden = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdExterno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnNombre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxbtnBajar = New System.Windows.Forms.Button
        Me.uxbtnSubir = New System.Windows.Forms.Button
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbx.SuspendLayout()
        Me.uxpnlAsistido.SuspendLayout()
        CType(Me.uxgrdContenidos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxpnlManual.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(885, 370)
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
        Me.uxbtnSalir.Location = New System.Drawing.Point(951, 370)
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
        Me.uxgbx.Controls.Add(Me.uxbtnBajar)
        Me.uxgbx.Controls.Add(Me.uxbtnSubir)
        Me.uxgbx.Controls.Add(Me.uxpnlAsistido)
        Me.uxgbx.Controls.Add(Me.uxcmbAsistido)
        Me.uxgbx.Controls.Add(Me.uxgrdContenidos)
        Me.uxgbx.Controls.Add(Me.uxbtnDeleteContenido)
        Me.uxgbx.Controls.Add(Me.uxbtnAddContenido)
        Me.uxgbx.Controls.Add(Me.uxfndPlataformaInstancias)
        Me.uxgbx.Controls.Add(Me.uxpnlManual)
        Me.uxgbx.Location = New System.Drawing.Point(6, 6)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(1005, 360)
        Me.uxgbx.TabIndex = 0
        Me.uxgbx.TabStop = False
        Me.uxgbx.Tag = "Libros16"
        Me.uxgbx.Text = "Datos de la instancia"
        '
        'uxpnlAsistido
        '
        Me.uxpnlAsistido.Controls.Add(Me.uxfndFitroContenidos)
        Me.uxpnlAsistido.Controls.Add(Me.uxcmbCampusEmpresa)
        Me.uxpnlAsistido.Controls.Add(Me.uxcmbCodContenido)
        Me.uxpnlAsistido.Location = New System.Drawing.Point(13, 80)
        Me.uxpnlAsistido.Name = "uxpnlAsistido"
        Me.uxpnlAsistido.Size = New System.Drawing.Size(894, 83)
        Me.uxpnlAsistido.TabIndex = 3
        '
        'uxfndFitroContenidos
        '
        Me.uxfndFitroContenidos.AnchoListBox = 0
        Me.uxfndFitroContenidos.AutoCubrir = False
        Me.uxfndFitroContenidos.AutoGuardar = False
        Me.uxfndFitroContenidos.BackColor = System.Drawing.Color.Transparent
        Me.uxfndFitroContenidos.Buscador = True
        Me.uxfndFitroContenidos.CargadoDatos = Recursos.LabelBuscar.TipoCargadoDatos.TodoUnaVez
        Me.uxfndFitroContenidos.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfndFitroContenidos.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfndFitroContenidos.ControlEnlazado = Nothing
        Me.uxfndFitroContenidos.DataTable = Nothing
        Me.uxfndFitroContenidos.EscrituraLibre = True
        Me.uxfndFitroContenidos.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxfndFitroContenidos.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxfndFitroContenidos.Habilitado = True
        Me.uxfndFitroContenidos.IgnorarAcentos = False
        Me.uxfndFitroContenidos.Label.AutoSize = True
        Me.uxfndFitroContenidos.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxfndFitroContenidos.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxfndFitroContenidos.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxfndFitroContenidos.Label.Name = "uxlblEtiqueta"
        Me.uxfndFitroContenidos.Label.Size = New System.Drawing.Size(84, 13)
        Me.uxfndFitroContenidos.Label.TabIndex = 0
        Me.uxfndFitroContenidos.Label.Text = "Filtro contenidos"
        Me.uxfndFitroContenidos.Location = New System.Drawing.Point(0, 27)
        Me.uxfndFitroContenidos.MargenPanelControles = 0
        Me.uxfndFitroContenidos.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfndFitroContenidos.MiembroFiltrar = Nothing
        Me.uxfndFitroContenidos.MiembroMostrar = Nothing
        Me.uxfndFitroContenidos.MiembroValor = Nothing
        Me.uxfndFitroContenidos.MiembroValorSecundario = Nothing
        Me.uxfndFitroContenidos.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfndFitroContenidos.Name = "uxfndFitroContenidos"
        Me.uxfndFitroContenidos.NombreCampo = Nothing
        Me.uxfndFitroContenidos.NombreCampoMostrar = Nothing
        Me.uxfndFitroContenidos.NombreParametro = Nothing
        Me.uxfndFitroContenidos.NombreParametroFiltrado = Nothing
        Me.uxfndFitroContenidos.ProcSelect = Nothing
        Me.uxfndFitroContenidos.Size = New System.Drawing.Size(535, 24)
        Me.uxfndFitroContenidos.TabIndex = 44
        Me.uxfndFitroContenidos.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfndFitroContenidos.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxcmbCampusEmpresa
        '
        Me.uxcmbCampusEmpresa.AutoCubrir = False
        Me.uxcmbCampusEmpresa.AutoGuardar = False
        Me.uxcmbCampusEmpresa.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbCampusEmpresa.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbCampusEmpresa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbCampusEmpresa.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbCampusEmpresa.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbCampusEmpresa.FormularioLink = Nothing
        Me.uxcmbCampusEmpresa.Label.AutoSize = True
        Me.uxcmbCampusEmpresa.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbCampusEmpresa.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxcmbCampusEmpresa.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbCampusEmpresa.Label.Name = "uxlblEtiqueta"
        Me.uxcmbCampusEmpresa.Label.Size = New System.Drawing.Size(90, 13)
        Me.uxcmbCampusEmpresa.Label.TabIndex = 0
        Me.uxcmbCampusEmpresa.Label.Text = "Campus/Empresa"
        Me.uxcmbCampusEmpresa.Location = New System.Drawing.Point(0, 0)
        Me.uxcmbCampusEmpresa.MargenPanelControles = 0
        Me.uxcmbCampusEmpresa.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbCampusEmpresa.MiembroMostrar = Nothing
        Me.uxcmbCampusEmpresa.MiembroValor = Nothing
        Me.uxcmbCampusEmpresa.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbCampusEmpresa.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbCampusEmpresa.Name = "uxcmbCampusEmpresa"
        Me.uxcmbCampusEmpresa.NombreCampo = "IdEmpresaCampus"
        Me.uxcmbCampusEmpresa.NombreParametro = "@IdEmpresaCampus"
        Me.uxcmbCampusEmpresa.ProcSelect = Nothing
        Me.uxcmbCampusEmpresa.Size = New System.Drawing.Size(535, 24)
        Me.uxcmbCampusEmpresa.TabIndex = 43
        '
        'uxcmbCodContenido
        '
        Me.uxcmbCodContenido.AutoCubrir = False
        Me.uxcmbCodContenido.AutoGuardar = False
        Me.uxcmbCodContenido.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbCodContenido.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbCodContenido.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbCodContenido.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbCodContenido.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbCodContenido.FormularioLink = Nothing
        Me.uxcmbCodContenido.Label.AutoSize = True
        Me.uxcmbCodContenido.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbCodContenido.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxcmbCodContenido.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbCodContenido.Label.Name = "uxlblEtiqueta"
        Me.uxcmbCodContenido.Label.Size = New System.Drawing.Size(56, 13)
        Me.uxcmbCodContenido.Label.TabIndex = 0
        Me.uxcmbCodContenido.Label.Text = "Contenido"
        Me.uxcmbCodContenido.Location = New System.Drawing.Point(0, 53)
        Me.uxcmbCodContenido.MargenPanelControles = 0
        Me.uxcmbCodContenido.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbCodContenido.MiembroMostrar = Nothing
        Me.uxcmbCodContenido.MiembroValor = Nothing
        Me.uxcmbCodContenido.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbCodContenido.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbCodContenido.Name = "uxcmbCodContenido"
        Me.uxcmbCodContenido.NombreCampo = Nothing
        Me.uxcmbCodContenido.NombreParametro = Nothing
        Me.uxcmbCodContenido.ProcSelect = Nothing
        Me.uxcmbCodContenido.Size = New System.Drawing.Size(535, 24)
        Me.uxcmbCodContenido.TabIndex = 42
        '
        'uxcmbAsistido
        '
        Me.uxcmbAsistido.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbAsistido.CargarConSiNo = True
        Me.uxcmbAsistido.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbAsistido.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbAsistido.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbAsistido.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbAsistido.FormularioLink = Nothing
        Me.uxcmbAsistido.Label.AutoSize = True
        Me.uxcmbAsistido.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbAsistido.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxcmbAsistido.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbAsistido.Label.Name = "uxlblEtiqueta"
        Me.uxcmbAsistido.Label.Size = New System.Drawing.Size(79, 13)
        Me.uxcmbAsistido.Label.TabIndex = 0
        Me.uxcmbAsistido.Label.Text = "Datos asistidos"
        Me.uxcmbAsistido.Location = New System.Drawing.Point(13, 56)
        Me.uxcmbAsistido.MargenPanelControles = 0
        Me.uxcmbAsistido.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbAsistido.MiembroMostrar = Nothing
        Me.uxcmbAsistido.MiembroValor = Nothing
        Me.uxcmbAsistido.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbAsistido.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbAsistido.Name = "uxcmbAsistido"
        Me.uxcmbAsistido.NombreCampo = "Asistido"
        Me.uxcmbAsistido.NombreParametro = "@Asistido"
        Me.uxcmbAsistido.ProcSelect = Nothing
        Me.uxcmbAsistido.Size = New System.Drawing.Size(250, 24)
        Me.uxcmbAsistido.TabIndex = 3
        '
        'uxgrdContenidos
        '
        Me.uxgrdContenidos.AllowUserToAddRows = False
        Me.uxgrdContenidos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uxgrdContenidos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrdContenidos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnId, Me.uxColumnIdPlataformaElearningInstanciaAccionFormativa, Me.uxColumnOrden, Me.uxColumnIdExterno, Me.uxColumnNombre})
        Me.uxgrdContenidos.Location = New System.Drawing.Point(13, 169)
        Me.uxgrdContenidos.Name = "uxgrdContenidos"
        Me.uxgrdContenidos.ReadOnly = True
        Me.uxgrdContenidos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.uxgrdContenidos.Size = New System.Drawing.Size(947, 173)
        Me.uxgrdContenidos.TabIndex = 41
        '
        'uxbtnDeleteContenido
        '
        Me.uxbtnDeleteContenido.Location = New System.Drawing.Point(964, 140)
        Me.uxbtnDeleteContenido.Name = "uxbtnDeleteContenido"
        Me.uxbtnDeleteContenido.Size = New System.Drawing.Size(23, 23)
        Me.uxbtnDeleteContenido.TabIndex = 39
        Me.uxbtnDeleteContenido.Tag = "ArribaRojo16"
        Me.uxbtnDeleteContenido.UseVisualStyleBackColor = True
        '
        'uxbtnAddContenido
        '
        Me.uxbtnAddContenido.Location = New System.Drawing.Point(937, 140)
        Me.uxbtnAddContenido.Name = "uxbtnAddContenido"
        Me.uxbtnAddContenido.Size = New System.Drawing.Size(23, 23)
        Me.uxbtnAddContenido.TabIndex = 38
        Me.uxbtnAddContenido.Tag = "Abajo16"
        Me.uxbtnAddContenido.UseVisualStyleBackColor = True
        '
        'uxfndPlataformaInstancias
        '
        Me.uxfndPlataformaInstancias.AnchoListBox = 0
        Me.uxfndPlataformaInstancias.AutoCargarDatos = True
        Me.uxfndPlataformaInstancias.BackColor = System.Drawing.Color.Transparent
        Me.uxfndPlataformaInstancias.CargadoDatos = Recursos.LabelBuscar.TipoCargadoDatos.TodoUnaVez
        Me.uxfndPlataformaInstancias.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfndPlataformaInstancias.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfndPlataformaInstancias.ControlEnlazado = Nothing
        Me.uxfndPlataformaInstancias.DataTable = Nothing
        Me.uxfndPlataformaInstancias.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxfndPlataformaInstancias.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxfndPlataformaInstancias.Habilitado = True
        Me.uxfndPlataformaInstancias.IgnorarAcentos = False
        Me.uxfndPlataformaInstancias.Label.AutoSize = True
        Me.uxfndPlataformaInstancias.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxfndPlataformaInstancias.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxfndPlataformaInstancias.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxfndPlataformaInstancias.Label.Name = "uxlblEtiqueta"
        Me.uxfndPlataformaInstancias.Label.Size = New System.Drawing.Size(50, 13)
        Me.uxfndPlataformaInstancias.Label.TabIndex = 0
        Me.uxfndPlataformaInstancias.Label.Text = "Instancia"
        Me.uxfndPlataformaInstancias.Location = New System.Drawing.Point(13, 32)
        Me.uxfndPlataformaInstancias.MargenPanelControles = 0
        Me.uxfndPlataformaInstancias.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfndPlataformaInstancias.MiembroFiltrar = Nothing
        Me.uxfndPlataformaInstancias.MiembroMostrar = "Nombre"
        Me.uxfndPlataformaInstancias.MiembroValor = "IdPlataformaElearningInstancia"
        Me.uxfndPlataformaInstancias.MiembroValorSecundario = Nothing
        Me.uxfndPlataformaInstancias.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfndPlataformaInstancias.Name = "uxfndPlataformaInstancias"
        Me.uxfndPlataformaInstancias.NombreCampo = "IdPlataformaElearningInstancia"
        Me.uxfndPlataformaInstancias.NombreCampoMostrar = "PlataformaElearningInstancia"
        Me.uxfndPlataformaInstancias.NombreParametro = "@IdPlataformaElearningInstancia"
        Me.uxfndPlataformaInstancias.NombreParametroFiltrado = Nothing
        Me.uxfndPlataformaInstancias.ProcSelect = "up_pe_PlataformasElearningInstancias_Select"
        Me.uxfndPlataformaInstancias.Size = New System.Drawing.Size(974, 24)
        Me.uxfndPlataformaInstancias.TabIndex = 0
        Me.uxfndPlataformaInstancias.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfndPlataformaInstancias.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxpnlManual
        '
        Me.uxpnlManual.Controls.Add(Me.uxtxtNombreCampus)
        Me.uxpnlManual.Controls.Add(Me.uxtxtIdCampus)
        Me.uxpnlManual.Controls.Add(Me.uxtxtNombreContenido)
        Me.uxpnlManual.Controls.Add(Me.uxtxtCodContenido)
        Me.uxpnlManual.Location = New System.Drawing.Point(13, 110)
        Me.uxpnlManual.Name = "uxpnlManual"
        Me.uxpnlManual.Size = New System.Drawing.Size(918, 55)
        Me.uxpnlManual.TabIndex = 44
        '
        'uxtxtNombreCampus
        '
        Me.uxtxtNombreCampus.AutoCubrir = False
        Me.uxtxtNombreCampus.AutoGuardar = False
        Me.uxtxtNombreCampus.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtNombreCampus.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtNombreCampus.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtNombreCampus.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtNombreCampus.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtNombreCampus.Formato = Nothing
        Me.uxtxtNombreCampus.Label.AutoSize = True
        Me.uxtxtNombreCampus.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtNombreCampus.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxtxtNombreCampus.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtNombreCampus.Label.Name = "uxlblEtiqueta"
        Me.uxtxtNombreCampus.Label.Size = New System.Drawing.Size(83, 13)
        Me.uxtxtNombreCampus.Label.TabIndex = 0
        Me.uxtxtNombreCampus.Label.Text = "Nombre campus"
        Me.uxtxtNombreCampus.Location = New System.Drawing.Point(295, 3)
        Me.uxtxtNombreCampus.MargenPanelControles = 0
        Me.uxtxtNombreCampus.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtNombreCampus.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtNombreCampus.Name = "uxtxtNombreCampus"
        Me.uxtxtNombreCampus.NombreCampo = Nothing
        Me.uxtxtNombreCampus.NombreParametro = Nothing
        Me.uxtxtNombreCampus.Size = New System.Drawing.Size(623, 24)
        Me.uxtxtNombreCampus.TabIndex = 4
        Me.uxtxtNombreCampus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtNombreCampus.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtIdCampus
        '
        Me.uxtxtIdCampus.AutoCubrir = False
        Me.uxtxtIdCampus.AutoGuardar = False
        Me.uxtxtIdCampus.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtIdCampus.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtIdCampus.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtIdCampus.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtIdCampus.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtIdCampus.Formato = Nothing
        Me.uxtxtIdCampus.Label.AutoSize = True
        Me.uxtxtIdCampus.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtIdCampus.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxtxtIdCampus.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtIdCampus.Label.Name = "uxlblEtiqueta"
        Me.uxtxtIdCampus.Label.Size = New System.Drawing.Size(55, 13)
        Me.uxtxtIdCampus.Label.TabIndex = 0
        Me.uxtxtIdCampus.Label.Text = "IdCampus"
        Me.uxtxtIdCampus.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtIdCampus.MargenPanelControles = 0
        Me.uxtxtIdCampus.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtIdCampus.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtIdCampus.Name = "uxtxtIdCampus"
        Me.uxtxtIdCampus.NombreCampo = Nothing
        Me.uxtxtIdCampus.NombreParametro = Nothing
        Me.uxtxtIdCampus.Size = New System.Drawing.Size(250, 24)
        Me.uxtxtIdCampus.TabIndex = 3
        Me.uxtxtIdCampus.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtIdCampus.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtNombreContenido
        '
        Me.uxtxtNombreContenido.AutoCubrir = False
        Me.uxtxtNombreContenido.AutoGuardar = False
        Me.uxtxtNombreContenido.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtNombreContenido.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtNombreContenido.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtNombreContenido.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtNombreContenido.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtNombreContenido.Formato = Nothing
        Me.uxtxtNombreContenido.Label.AutoSize = True
        Me.uxtxtNombreContenido.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtNombreContenido.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxtxtNombreContenido.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtNombreContenido.Label.Name = "uxlblEtiqueta"
        Me.uxtxtNombreContenido.Label.Size = New System.Drawing.Size(94, 13)
        Me.uxtxtNombreContenido.Label.TabIndex = 0
        Me.uxtxtNombreContenido.Label.Text = "Nombre contenido"
        Me.uxtxtNombreContenido.Location = New System.Drawing.Point(295, 27)
        Me.uxtxtNombreContenido.MargenPanelControles = 0
        Me.uxtxtNombreContenido.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtNombreContenido.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtNombreContenido.Name = "uxtxtNombreContenido"
        Me.uxtxtNombreContenido.NombreCampo = Nothing
        Me.uxtxtNombreContenido.NombreParametro = Nothing
        Me.uxtxtNombreContenido.Size = New System.Drawing.Size(623, 24)
        Me.uxtxtNombreContenido.TabIndex = 1
        Me.uxtxtNombreContenido.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtNombreContenido.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtCodContenido
        '
        Me.uxtxtCodContenido.AutoCubrir = False
        Me.uxtxtCodContenido.AutoGuardar = False
        Me.uxtxtCodContenido.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtCodContenido.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtCodContenido.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtCodContenido.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtCodContenido.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtCodContenido.Formato = Nothing
        Me.uxtxtCodContenido.Label.AutoSize = True
        Me.uxtxtCodContenido.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtCodContenido.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxtxtCodContenido.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtCodContenido.Label.Name = "uxlblEtiqueta"
        Me.uxtxtCodContenido.Label.Size = New System.Drawing.Size(82, 13)
        Me.uxtxtCodContenido.Label.TabIndex = 0
        Me.uxtxtCodContenido.Label.Text = "Cod. Contenido"
        Me.uxtxtCodContenido.Location = New System.Drawing.Point(0, 27)
        Me.uxtxtCodContenido.MargenPanelControles = 0
        Me.uxtxtCodContenido.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtCodContenido.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtCodContenido.Name = "uxtxtCodContenido"
        Me.uxtxtCodContenido.NombreCampo = Nothing
        Me.uxtxtCodContenido.NombreParametro = Nothing
        Me.uxtxtCodContenido.Size = New System.Drawing.Size(250, 24)
        Me.uxtxtCodContenido.TabIndex = 0
        Me.uxtxtCodContenido.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtCodContenido.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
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
        Me.uxMenuGrid.ModificandoDataSource = False
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(61, 4)
        '
        'uxColumnId
        '
        Me.uxColumnId.DataPropertyName = "IdPlataformaElearningInstanciaAccionFormativaContenido"
        Me.uxColumnId.HeaderText = "Id"
        Me.uxColumnId.Name = "uxColumnId"
        Me.uxColumnId.ReadOnly = True
        Me.uxColumnId.Visible = False
        '
        'uxColumnIdPlataformaElearningInstanciaAccionFormativa
        '
        Me.uxColumnIdPlataformaElearningInstanciaAccionFormativa.DataPropertyName = "IdPlataformaElearningInstanciaAccionFormativa"
        Me.uxColumnIdPlataformaElearningInstanciaAccionFormativa.HeaderText = "IdPlataformaElearningInstanciaAccionFormativa"
        Me.uxColumnIdPlataformaElearningInstanciaAccionFormativa.Name = "uxColumnIdPlataformaElearningInstanciaAccionFormativa"
        Me.uxColumnIdPlataformaElearningInstanciaAccionFormativa.ReadOnly = True
        Me.uxColumnIdPlataformaElearningInstanciaAccionFormativa.Visible = False
        '
        'uxColumnOrden
        '
        Me.uxColumnOrden.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnOrden.DataPropertyName = "Orden"
        Me.uxColumnOrden.HeaderText = "Orden"
        Me.uxColumnOrden.Name = "uxColumnOrden"
        Me.uxColumnOrden.ReadOnly = True
        Me.uxColumnOrden.Width = 80
        '
        'uxColumnIdExterno
        '
        Me.uxColumnIdExterno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdExterno.DataPropertyName = "IdExternoContenido"
        Me.uxColumnIdExterno.HeaderText = "IdExterno"
        Me.uxColumnIdExterno.Name = "uxColumnIdExterno"
        Me.uxColumnIdExterno.ReadOnly = True
        '
        'uxColumnNombre
        '
        Me.uxColumnNombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombre.DataPropertyName = "NombreContenido"
        Me.uxColumnNombre.HeaderText = "Nombre"
        Me.uxColumnNombre.Name = "uxColumnNombre"
        Me.uxColumnNombre.ReadOnly = True
        Me.uxColumnNombre.Width = 350
        '
        'uxbtnBajar
        '
        Me.uxbtnBajar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnBajar.Location = New System.Drawing.Point(966, 247)
        Me.uxbtnBajar.Name = "uxbtnBajar"
        Me.uxbtnBajar.Size = New System.Drawing.Size(25, 23)
        Me.uxbtnBajar.TabIndex = 54
        Me.uxbtnBajar.Tag = "Bajar16"
        Me.uxbtnBajar.UseVisualStyleBackColor = True
        '
        'uxbtnSubir
        '
        Me.uxbtnSubir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSubir.Location = New System.Drawing.Point(966, 218)
        Me.uxbtnSubir.Name = "uxbtnSubir"
        Me.uxbtnSubir.Size = New System.Drawing.Size(25, 23)
        Me.uxbtnSubir.TabIndex = 53
        Me.uxbtnSubir.Tag = "Subir16"
        Me.uxbtnSubir.UseVisualStyleBackColor = True
        '
        'PlataformasElearningInstanciasAccionesModiForm
        '
        Me.AcceptButton = Me.uxbtnGuardar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(1016, 428)
        Me.Controls.Add(Me.uxgbx)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionInformes.CampoEmail = Nothing
        Me.InformacionInformes.CampoIdentificador = Nothing
        Me.InformacionInformes.FiltroComboSociedad = Nothing
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "PlataformasElearningInstanciasAccionesModiForm"
        Me.NombreId = "@IdPlataformaElearningInstanciaAccionFormativa"
        Me.NombreIdRegistro = "IdPlataformaElearningInstanciaAccionFormativa"
        Me.ProcDelete = "up_pe_PlataformasElearningInstancias_AccionesFormativas_Delete"
        Me.ProcInsert = "up_pe_PlataformasElearningInstancias_AccionesFormativas_Insert"
        Me.ProcSelect = "up_pe_PlataformasElearningInstancias_AccionesFormativas_Select"
        Me.ProcUpdate = "up_pe_PlataformasElearningInstancias_AccionesFormativas_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Libros16"
        Me.Text = "Añadir / modificar instancia de plataforma eLearning"
        ToolTipRow1.Control = Me.uxbtnGuardar
        ToolTipRow1.Texto = "Guarda los cambios realizados."
        ToolTipRow2.Control = Me.uxbtnSalir
        ToolTipRow2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(ToolTipRow1)
        Me.ToolTipColeccion.Add(ToolTipRow2)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbx.ResumeLayout(False)
        Me.uxpnlAsistido.ResumeLayout(False)
        CType(Me.uxgrdContenidos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxpnlManual.ResumeLayout(False)
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxfndPlataformaInstancias As Recursos.LabelBuscar
    Friend WithEvents uxgrdContenidos As System.Windows.Forms.DataGridView
    Friend WithEvents uxbtnDeleteContenido As System.Windows.Forms.Button
    Friend WithEvents uxbtnAddContenido As System.Windows.Forms.Button
    Friend WithEvents uxcmbCodContenido As Recursos.LabelCombo
    Friend WithEvents uxcmbCampusEmpresa As Recursos.LabelCombo
    Friend WithEvents uxcmbAsistido As Recursos.LabelCombo
    Friend WithEvents uxpnlAsistido As System.Windows.Forms.Panel
    Friend WithEvents uxpnlManual As System.Windows.Forms.Panel
    Friend WithEvents uxtxtNombreCampus As Recursos.LabelText
    Friend WithEvents uxtxtIdCampus As Recursos.LabelText
    Friend WithEvents uxtxtNombreContenido As Recursos.LabelText
    Friend WithEvents uxtxtCodContenido As Recursos.LabelText
    Friend WithEvents uxfndFitroContenidos As Recursos.LabelBuscar
    Friend WithEvents uxColumnId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdPlataformaElearningInstanciaAccionFormativa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnOrden As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdExterno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxbtnBajar As System.Windows.Forms.Button
    Friend WithEvents uxbtnSubir As System.Windows.Forms.Button


End Class
