<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlataformasElearningInstanciasCursosModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Dim ToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Dim ToolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Me.uxbtnGuardar = New System.Windows.Forms.Button()
        Me.uxbtnSalir = New System.Windows.Forms.Button()
        Me.uxgbx = New System.Windows.Forms.GroupBox()
        Me.uxcmbInstanciaAccion = New Recursos.LabelCombo()
        Me.uxoptManual = New System.Windows.Forms.RadioButton()
        Me.uxoptAccion = New System.Windows.Forms.RadioButton()
        Me.uxcmbInstancia = New Recursos.LabelCombo()
        Me.uxcmbCampusEmpresa = New Recursos.LabelCombo()
        Me.uxpnlAsistido = New System.Windows.Forms.Panel()
        Me.uxfndFitroContenidos = New Recursos.LabelBuscar()
        Me.uxcmbCodContenido = New Recursos.LabelCombo()
        Me.uxbtnDeleteContenido = New System.Windows.Forms.Button()
        Me.uxbtnAddContenido = New System.Windows.Forms.Button()
        Me.uxgrdContenidos = New System.Windows.Forms.DataGridView()
        Me.uxColumnId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdPlataformaElearningInstanciaCurso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnOrden = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnCodContenido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdExternoGrupo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnNombreGrupo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxgbxContenidos = New System.Windows.Forms.GroupBox()
        Me.uxbtnBajar = New System.Windows.Forms.Button()
        Me.uxbtnSubir = New System.Windows.Forms.Button()
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbx.SuspendLayout()
        Me.uxpnlAsistido.SuspendLayout()
        CType(Me.uxgrdContenidos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbxContenidos.SuspendLayout()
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
        Me.uxgbx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbx.Controls.Add(Me.uxcmbInstanciaAccion)
        Me.uxgbx.Controls.Add(Me.uxoptManual)
        Me.uxgbx.Controls.Add(Me.uxoptAccion)
        Me.uxgbx.Controls.Add(Me.uxcmbInstancia)
        Me.uxgbx.Controls.Add(Me.uxcmbCampusEmpresa)
        Me.uxgbx.Location = New System.Drawing.Point(7, 8)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(997, 134)
        Me.uxgbx.TabIndex = 0
        Me.uxgbx.TabStop = False
        Me.uxgbx.Tag = "Libros16"
        Me.uxgbx.Text = "Datos de la instancia"
        '
        'uxcmbInstanciaAccion
        '
        Me.uxcmbInstanciaAccion.AnadirElementoSinAsignar = True
        Me.uxcmbInstanciaAccion.AutoCubrir = False
        Me.uxcmbInstanciaAccion.AutoGuardar = False
        Me.uxcmbInstanciaAccion.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbInstanciaAccion.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbInstanciaAccion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbInstanciaAccion.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbInstanciaAccion.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbInstanciaAccion.FormularioLink = Nothing
        Me.uxcmbInstanciaAccion.Label.AutoSize = True
        Me.uxcmbInstanciaAccion.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbInstanciaAccion.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxcmbInstanciaAccion.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbInstanciaAccion.Label.Name = "uxlblEtiqueta"
        Me.uxcmbInstanciaAccion.Label.Size = New System.Drawing.Size(51, 13)
        Me.uxcmbInstanciaAccion.Label.TabIndex = 0
        Me.uxcmbInstanciaAccion.Label.Text = "Instancia"
        Me.uxcmbInstanciaAccion.Location = New System.Drawing.Point(210, 21)
        Me.uxcmbInstanciaAccion.MargenPanelControles = -108
        Me.uxcmbInstanciaAccion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbInstanciaAccion.MiembroMostrar = "NombreInstanciaCampus"
        Me.uxcmbInstanciaAccion.MiembroValor = "IdPlataformaElearningInstanciaAccionFormativa"
        Me.uxcmbInstanciaAccion.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbInstanciaAccion.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbInstanciaAccion.Name = "uxcmbInstanciaAccion"
        Me.uxcmbInstanciaAccion.NombreCampo = ""
        Me.uxcmbInstanciaAccion.NombreParametro = ""
        Me.uxcmbInstanciaAccion.ProcSelect = "up_pe_PlataformasElearningInstancias_AccionesFormativas_Select"
        Me.uxcmbInstanciaAccion.Size = New System.Drawing.Size(760, 24)
        Me.uxcmbInstanciaAccion.TabIndex = 57
        '
        'uxoptManual
        '
        Me.uxoptManual.AutoSize = True
        Me.uxoptManual.Location = New System.Drawing.Point(11, 44)
        Me.uxoptManual.Name = "uxoptManual"
        Me.uxoptManual.Size = New System.Drawing.Size(169, 17)
        Me.uxoptManual.TabIndex = 55
        Me.uxoptManual.Text = "Introducir datos manualmente"
        Me.uxoptManual.UseVisualStyleBackColor = True
        '
        'uxoptAccion
        '
        Me.uxoptAccion.AutoSize = True
        Me.uxoptAccion.Checked = True
        Me.uxoptAccion.Location = New System.Drawing.Point(11, 21)
        Me.uxoptAccion.Name = "uxoptAccion"
        Me.uxoptAccion.Size = New System.Drawing.Size(196, 17)
        Me.uxoptAccion.TabIndex = 54
        Me.uxoptAccion.TabStop = True
        Me.uxoptAccion.Text = "Cargar datos de la acción formativa"
        Me.uxoptAccion.UseVisualStyleBackColor = True
        '
        'uxcmbInstancia
        '
        Me.uxcmbInstancia.AutoCargarDatos = True
        Me.uxcmbInstancia.AutoCubrir = False
        Me.uxcmbInstancia.AutoGuardar = False
        Me.uxcmbInstancia.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbInstancia.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbInstancia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbInstancia.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbInstancia.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbInstancia.FormularioLink = Nothing
        Me.uxcmbInstancia.Label.AutoSize = True
        Me.uxcmbInstancia.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbInstancia.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxcmbInstancia.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbInstancia.Label.Name = "uxlblEtiqueta"
        Me.uxcmbInstancia.Label.Size = New System.Drawing.Size(51, 13)
        Me.uxcmbInstancia.Label.TabIndex = 0
        Me.uxcmbInstancia.Label.Text = "Instancia"
        Me.uxcmbInstancia.Location = New System.Drawing.Point(11, 68)
        Me.uxcmbInstancia.MargenPanelControles = 0
        Me.uxcmbInstancia.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbInstancia.MiembroMostrar = "Nombre"
        Me.uxcmbInstancia.MiembroValor = "IdPlataformaElearningInstancia"
        Me.uxcmbInstancia.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbInstancia.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbInstancia.Name = "uxcmbInstancia"
        Me.uxcmbInstancia.NombreCampo = ""
        Me.uxcmbInstancia.NombreParametro = ""
        Me.uxcmbInstancia.ProcSelect = "up_pe_PlataformasElearningInstancias_Select"
        Me.uxcmbInstancia.Size = New System.Drawing.Size(959, 24)
        Me.uxcmbInstancia.TabIndex = 53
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
        Me.uxcmbCampusEmpresa.Location = New System.Drawing.Point(11, 94)
        Me.uxcmbCampusEmpresa.MargenPanelControles = 0
        Me.uxcmbCampusEmpresa.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbCampusEmpresa.MiembroMostrar = Nothing
        Me.uxcmbCampusEmpresa.MiembroValor = Nothing
        Me.uxcmbCampusEmpresa.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbCampusEmpresa.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbCampusEmpresa.Name = "uxcmbCampusEmpresa"
        Me.uxcmbCampusEmpresa.NombreCampo = "IdEmpresaCampus"
        Me.uxcmbCampusEmpresa.NombreParametro = "@IdEmpresaCampus"
        Me.uxcmbCampusEmpresa.ProcSelect = ""
        Me.uxcmbCampusEmpresa.Size = New System.Drawing.Size(959, 24)
        Me.uxcmbCampusEmpresa.TabIndex = 49
        '
        'uxpnlAsistido
        '
        Me.uxpnlAsistido.Controls.Add(Me.uxfndFitroContenidos)
        Me.uxpnlAsistido.Controls.Add(Me.uxcmbCodContenido)
        Me.uxpnlAsistido.Controls.Add(Me.uxbtnDeleteContenido)
        Me.uxpnlAsistido.Controls.Add(Me.uxbtnAddContenido)
        Me.uxpnlAsistido.Location = New System.Drawing.Point(14, 20)
        Me.uxpnlAsistido.Name = "uxpnlAsistido"
        Me.uxpnlAsistido.Size = New System.Drawing.Size(959, 53)
        Me.uxpnlAsistido.TabIndex = 50
        '
        'uxfndFitroContenidos
        '
        Me.uxfndFitroContenidos.AnchoListBox = 0
        Me.uxfndFitroContenidos.AutoCubrir = False
        Me.uxfndFitroContenidos.AutoGuardar = False
        Me.uxfndFitroContenidos.BackColor = System.Drawing.Color.Transparent
        Me.uxfndFitroContenidos.Buscador = True
        Me.uxfndFitroContenidos.CargadoDatos = Recursos.LabelBuscar.TipoCargadoDatos.SegunCaracteresEscritos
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
        Me.uxfndFitroContenidos.Location = New System.Drawing.Point(0, 0)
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
        Me.uxfndFitroContenidos.Size = New System.Drawing.Size(892, 24)
        Me.uxfndFitroContenidos.TabIndex = 45
        Me.uxfndFitroContenidos.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfndFitroContenidos.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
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
        Me.uxcmbCodContenido.Location = New System.Drawing.Point(0, 24)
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
        Me.uxcmbCodContenido.Size = New System.Drawing.Size(892, 24)
        Me.uxcmbCodContenido.TabIndex = 48
        '
        'uxbtnDeleteContenido
        '
        Me.uxbtnDeleteContenido.Location = New System.Drawing.Point(933, 24)
        Me.uxbtnDeleteContenido.Name = "uxbtnDeleteContenido"
        Me.uxbtnDeleteContenido.Size = New System.Drawing.Size(23, 23)
        Me.uxbtnDeleteContenido.TabIndex = 46
        Me.uxbtnDeleteContenido.Tag = "ArribaRojo16"
        Me.uxbtnDeleteContenido.UseVisualStyleBackColor = True
        '
        'uxbtnAddContenido
        '
        Me.uxbtnAddContenido.Location = New System.Drawing.Point(907, 24)
        Me.uxbtnAddContenido.Name = "uxbtnAddContenido"
        Me.uxbtnAddContenido.Size = New System.Drawing.Size(23, 23)
        Me.uxbtnAddContenido.TabIndex = 45
        Me.uxbtnAddContenido.Tag = "Abajo16"
        Me.uxbtnAddContenido.UseVisualStyleBackColor = True
        '
        'uxgrdContenidos
        '
        Me.uxgrdContenidos.AllowUserToAddRows = False
        Me.uxgrdContenidos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdContenidos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uxgrdContenidos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrdContenidos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnId, Me.uxColumnIdPlataformaElearningInstanciaCurso, Me.uxColumnOrden, Me.uxColumnCodContenido, Me.uxColumnNombre, Me.uxColumnIdExternoGrupo, Me.uxColumnNombreGrupo})
        Me.uxgrdContenidos.Location = New System.Drawing.Point(14, 79)
        Me.uxgrdContenidos.Name = "uxgrdContenidos"
        Me.uxgrdContenidos.ReadOnly = True
        Me.uxgrdContenidos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.uxgrdContenidos.Size = New System.Drawing.Size(930, 425)
        Me.uxgrdContenidos.TabIndex = 47
        '
        'uxColumnId
        '
        Me.uxColumnId.DataPropertyName = "IdPlataformaElearningInstanciaCursoContenido"
        Me.uxColumnId.HeaderText = "IdPlataformaElearningInstanciaCursoContenido"
        Me.uxColumnId.Name = "uxColumnId"
        Me.uxColumnId.ReadOnly = True
        Me.uxColumnId.Visible = False
        '
        'uxColumnIdPlataformaElearningInstanciaCurso
        '
        Me.uxColumnIdPlataformaElearningInstanciaCurso.DataPropertyName = "IdPlataformaElearningInstanciaCurso"
        Me.uxColumnIdPlataformaElearningInstanciaCurso.HeaderText = "IdPlataformaElearningInstanciaCurso"
        Me.uxColumnIdPlataformaElearningInstanciaCurso.Name = "uxColumnIdPlataformaElearningInstanciaCurso"
        Me.uxColumnIdPlataformaElearningInstanciaCurso.ReadOnly = True
        Me.uxColumnIdPlataformaElearningInstanciaCurso.Visible = False
        '
        'uxColumnOrden
        '
        Me.uxColumnOrden.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnOrden.DataPropertyName = "Orden"
        Me.uxColumnOrden.HeaderText = "Orden"
        Me.uxColumnOrden.Name = "uxColumnOrden"
        Me.uxColumnOrden.ReadOnly = True
        Me.uxColumnOrden.Width = 60
        '
        'uxColumnCodContenido
        '
        Me.uxColumnCodContenido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCodContenido.DataPropertyName = "IdExternoContenido"
        Me.uxColumnCodContenido.HeaderText = "Contenido"
        Me.uxColumnCodContenido.Name = "uxColumnCodContenido"
        Me.uxColumnCodContenido.ReadOnly = True
        Me.uxColumnCodContenido.Width = 80
        '
        'uxColumnNombre
        '
        Me.uxColumnNombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombre.DataPropertyName = "NombreContenido"
        Me.uxColumnNombre.HeaderText = "Nombre"
        Me.uxColumnNombre.Name = "uxColumnNombre"
        Me.uxColumnNombre.ReadOnly = True
        Me.uxColumnNombre.Width = 300
        '
        'uxColumnIdExternoGrupo
        '
        Me.uxColumnIdExternoGrupo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdExternoGrupo.DataPropertyName = "IdExternoGrupo"
        Me.uxColumnIdExternoGrupo.HeaderText = "Grupo"
        Me.uxColumnIdExternoGrupo.Name = "uxColumnIdExternoGrupo"
        Me.uxColumnIdExternoGrupo.ReadOnly = True
        Me.uxColumnIdExternoGrupo.Width = 80
        '
        'uxColumnNombreGrupo
        '
        Me.uxColumnNombreGrupo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombreGrupo.DataPropertyName = "NombreGrupo"
        Me.uxColumnNombreGrupo.HeaderText = "Nombre"
        Me.uxColumnNombreGrupo.Name = "uxColumnNombreGrupo"
        Me.uxColumnNombreGrupo.ReadOnly = True
        Me.uxColumnNombreGrupo.Width = 300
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
        'uxgbxContenidos
        '
        Me.uxgbxContenidos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxContenidos.Controls.Add(Me.uxbtnBajar)
        Me.uxgbxContenidos.Controls.Add(Me.uxbtnSubir)
        Me.uxgbxContenidos.Controls.Add(Me.uxgrdContenidos)
        Me.uxgbxContenidos.Controls.Add(Me.uxpnlAsistido)
        Me.uxgbxContenidos.Location = New System.Drawing.Point(7, 146)
        Me.uxgbxContenidos.Name = "uxgbxContenidos"
        Me.uxgbxContenidos.Size = New System.Drawing.Size(996, 520)
        Me.uxgbxContenidos.TabIndex = 3
        Me.uxgbxContenidos.TabStop = False
        Me.uxgbxContenidos.Text = "Contenidos"
        '
        'uxbtnBajar
        '
        Me.uxbtnBajar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnBajar.Location = New System.Drawing.Point(950, 223)
        Me.uxbtnBajar.Name = "uxbtnBajar"
        Me.uxbtnBajar.Size = New System.Drawing.Size(25, 23)
        Me.uxbtnBajar.TabIndex = 52
        Me.uxbtnBajar.Tag = "Bajar16"
        Me.uxbtnBajar.UseVisualStyleBackColor = True
        '
        'uxbtnSubir
        '
        Me.uxbtnSubir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSubir.Location = New System.Drawing.Point(950, 194)
        Me.uxbtnSubir.Name = "uxbtnSubir"
        Me.uxbtnSubir.Size = New System.Drawing.Size(25, 23)
        Me.uxbtnSubir.TabIndex = 51
        Me.uxbtnSubir.Tag = "Subir16"
        Me.uxbtnSubir.UseVisualStyleBackColor = True
        '
        'PlataformasElearningInstanciasCursosModiForm
        '
        Me.AcceptButton = Me.uxbtnGuardar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.uxgbxContenidos)
        Me.Controls.Add(Me.uxgbx)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionInformes.CampoEmail = Nothing
        Me.InformacionInformes.CampoIdentificador = Nothing
        Me.InformacionInformes.FiltroComboSociedad = Nothing
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "PlataformasElearningInstanciasCursosModiForm"
        Me.NombreId = "@IdPlataformaElearningInstanciaCurso"
        Me.NombreIdRegistro = "IdPlataformaElearningInstanciaCurso"
        Me.ProcDelete = ""
        Me.ProcInsert = "up_pe_PlataformasElearningInstancias_Cursos_Insert"
        Me.ProcSelect = "up_pe_PlataformasElearningInstancias_Cursos_Select"
        Me.ProcUpdate = "up_pe_PlataformasElearningInstancias_Cursos_Update"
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
        Me.uxgbx.PerformLayout()
        Me.uxpnlAsistido.ResumeLayout(False)
        CType(Me.uxgrdContenidos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbxContenidos.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxcmbCampusEmpresa As Recursos.LabelCombo
    Friend WithEvents uxcmbCodContenido As Recursos.LabelCombo
    Friend WithEvents uxgrdContenidos As System.Windows.Forms.DataGridView
    Friend WithEvents uxbtnDeleteContenido As System.Windows.Forms.Button
    Friend WithEvents uxbtnAddContenido As System.Windows.Forms.Button
    Friend WithEvents uxpnlAsistido As System.Windows.Forms.Panel
    Friend WithEvents uxfndFitroContenidos As Recursos.LabelBuscar
    Friend WithEvents uxcmbInstancia As Recursos.LabelCombo
    Friend WithEvents uxgbxContenidos As System.Windows.Forms.GroupBox
    Friend WithEvents uxColumnId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdPlataformaElearningInstanciaCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnOrden As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCodContenido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdExternoGrupo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreGrupo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxbtnBajar As System.Windows.Forms.Button
    Friend WithEvents uxbtnSubir As System.Windows.Forms.Button
    Friend WithEvents uxoptManual As System.Windows.Forms.RadioButton
    Friend WithEvents uxoptAccion As System.Windows.Forms.RadioButton
    Friend WithEvents uxcmbInstanciaAccion As Recursos.LabelCombo
End Class
