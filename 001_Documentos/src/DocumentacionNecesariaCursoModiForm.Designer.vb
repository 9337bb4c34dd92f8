<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentacionNecesariaCursoModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi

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
        Dim ToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Dim ToolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Me.uxBtnGuardar = New System.Windows.Forms.Button()
        Me.uxButtonSalir = New System.Windows.Forms.Button()
        Me.uxGroupBox = New System.Windows.Forms.GroupBox()
        Me.uxchkImprimirEnDocumentos = New System.Windows.Forms.CheckBox()
        Me.uxlblTexto = New System.Windows.Forms.Label()
        Me.uxtxtTexto = New System.Windows.Forms.TextBox()
        Me.uxchkVariosMeses = New System.Windows.Forms.CheckBox()
        Me.uxLblTipoPlan = New System.Windows.Forms.Label()
        Me.uxlstTipoPlan = New System.Windows.Forms.ListBox()
        Me.uxLblObservaciones = New System.Windows.Forms.Label()
        Me.uxtxtObservaciones = New System.Windows.Forms.TextBox()
        Me.uxGroupBoxModalidad = New System.Windows.Forms.GroupBox()
        Me.uxchkSinModalidad = New System.Windows.Forms.CheckBox()
        Me.uxchkDistancia = New System.Windows.Forms.CheckBox()
        Me.uxchkTeleformacion = New System.Windows.Forms.CheckBox()
        Me.uxchkPresencial = New System.Windows.Forms.CheckBox()
        Me.uxchkMixtaTeleformacion = New System.Windows.Forms.CheckBox()
        Me.uxchkMixtaDistancia = New System.Windows.Forms.CheckBox()
        Me.uxLblTipo = New System.Windows.Forms.Label()
        Me.uxlblNombre = New System.Windows.Forms.Label()
        Me.uxcmbTipo = New System.Windows.Forms.ComboBox()
        Me.uxtxtNombre = New System.Windows.Forms.TextBox()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxchkDocumentacionModuloTransversal = New System.Windows.Forms.CheckBox()
        Me.uxchkSolicitarEnProcesoPreinscripcion = New System.Windows.Forms.CheckBox()
        Me.uxchkDocumentacionPnl = New System.Windows.Forms.CheckBox()
        Me.uxlstResponsableEntrega = New Recursos.LabelList()
        Me.uxchkDocumentacionInspecciones = New System.Windows.Forms.CheckBox()
        Me.uxGroupBox.SuspendLayout()
        Me.uxGroupBoxModalidad.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxBtnGuardar
        '
        Me.uxBtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxBtnGuardar.Location = New System.Drawing.Point(471, 479)
        Me.uxBtnGuardar.Name = "uxBtnGuardar"
        Me.uxBtnGuardar.Size = New System.Drawing.Size(60, 55)
        Me.uxBtnGuardar.TabIndex = 6
        Me.uxBtnGuardar.Tag = "Guardar"
        Me.uxBtnGuardar.Text = "Guardar"
        Me.uxBtnGuardar.UseVisualStyleBackColor = True
        '
        'uxButtonSalir
        '
        Me.uxButtonSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxButtonSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxButtonSalir.Location = New System.Drawing.Point(537, 479)
        Me.uxButtonSalir.Name = "uxButtonSalir"
        Me.uxButtonSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxButtonSalir.TabIndex = 7
        Me.uxButtonSalir.Tag = "Salir"
        Me.uxButtonSalir.Text = "Salir"
        Me.uxButtonSalir.UseVisualStyleBackColor = True
        '
        'uxGroupBox
        '
        Me.uxGroupBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxGroupBox.Controls.Add(Me.uxchkImprimirEnDocumentos)
        Me.uxGroupBox.Controls.Add(Me.uxlblTexto)
        Me.uxGroupBox.Controls.Add(Me.uxtxtTexto)
        Me.uxGroupBox.Controls.Add(Me.uxchkVariosMeses)
        Me.uxGroupBox.Controls.Add(Me.uxLblTipoPlan)
        Me.uxGroupBox.Controls.Add(Me.uxlstTipoPlan)
        Me.uxGroupBox.Controls.Add(Me.uxLblObservaciones)
        Me.uxGroupBox.Controls.Add(Me.uxtxtObservaciones)
        Me.uxGroupBox.Controls.Add(Me.uxGroupBoxModalidad)
        Me.uxGroupBox.Controls.Add(Me.uxLblTipo)
        Me.uxGroupBox.Controls.Add(Me.uxlblNombre)
        Me.uxGroupBox.Controls.Add(Me.uxcmbTipo)
        Me.uxGroupBox.Controls.Add(Me.uxtxtNombre)
        Me.uxGroupBox.Location = New System.Drawing.Point(12, 12)
        Me.uxGroupBox.Name = "uxGroupBox"
        Me.uxGroupBox.Size = New System.Drawing.Size(583, 443)
        Me.uxGroupBox.TabIndex = 0
        Me.uxGroupBox.TabStop = False
        Me.uxGroupBox.Text = "Datos de la documentación"
        '
        'uxchkImprimirEnDocumentos
        '
        Me.uxchkImprimirEnDocumentos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkImprimirEnDocumentos.AutoSize = True
        Me.uxchkImprimirEnDocumentos.Checked = True
        Me.uxchkImprimirEnDocumentos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxchkImprimirEnDocumentos.Location = New System.Drawing.Point(317, 420)
        Me.uxchkImprimirEnDocumentos.Name = "uxchkImprimirEnDocumentos"
        Me.uxchkImprimirEnDocumentos.Size = New System.Drawing.Size(140, 17)
        Me.uxchkImprimirEnDocumentos.TabIndex = 12
        Me.uxchkImprimirEnDocumentos.Text = "Imprimir en documentos"
        Me.uxchkImprimirEnDocumentos.UseVisualStyleBackColor = True
        '
        'uxlblTexto
        '
        Me.uxlblTexto.AutoSize = True
        Me.uxlblTexto.Location = New System.Drawing.Point(17, 77)
        Me.uxlblTexto.Name = "uxlblTexto"
        Me.uxlblTexto.Size = New System.Drawing.Size(90, 13)
        Me.uxlblTexto.TabIndex = 4
        Me.uxlblTexto.Text = "Texto descriptivo"
        '
        'uxtxtTexto
        '
        Me.uxtxtTexto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtTexto.Location = New System.Drawing.Point(113, 74)
        Me.uxtxtTexto.MaxLength = 250
        Me.uxtxtTexto.Name = "uxtxtTexto"
        Me.uxtxtTexto.Size = New System.Drawing.Size(453, 21)
        Me.uxtxtTexto.TabIndex = 5
        '
        'uxchkVariosMeses
        '
        Me.uxchkVariosMeses.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkVariosMeses.AutoSize = True
        Me.uxchkVariosMeses.Location = New System.Drawing.Point(6, 423)
        Me.uxchkVariosMeses.Name = "uxchkVariosMeses"
        Me.uxchkVariosMeses.Size = New System.Drawing.Size(143, 17)
        Me.uxchkVariosMeses.TabIndex = 11
        Me.uxchkVariosMeses.Text = "Solicitar varios por curso"
        Me.uxchkVariosMeses.UseVisualStyleBackColor = True
        Me.uxchkVariosMeses.Visible = False
        '
        'uxLblTipoPlan
        '
        Me.uxLblTipoPlan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxLblTipoPlan.AutoSize = True
        Me.uxLblTipoPlan.Location = New System.Drawing.Point(6, 280)
        Me.uxLblTipoPlan.Name = "uxLblTipoPlan"
        Me.uxLblTipoPlan.Size = New System.Drawing.Size(50, 13)
        Me.uxLblTipoPlan.TabIndex = 9
        Me.uxLblTipoPlan.Text = "Tipo Plan"
        '
        'uxlstTipoPlan
        '
        Me.uxlstTipoPlan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlstTipoPlan.FormattingEnabled = True
        Me.uxlstTipoPlan.Location = New System.Drawing.Point(6, 296)
        Me.uxlstTipoPlan.Name = "uxlstTipoPlan"
        Me.uxlstTipoPlan.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstTipoPlan.Size = New System.Drawing.Size(571, 121)
        Me.uxlstTipoPlan.TabIndex = 10
        '
        'uxLblObservaciones
        '
        Me.uxLblObservaciones.AutoSize = True
        Me.uxLblObservaciones.Location = New System.Drawing.Point(6, 188)
        Me.uxLblObservaciones.Name = "uxLblObservaciones"
        Me.uxLblObservaciones.Size = New System.Drawing.Size(78, 13)
        Me.uxLblObservaciones.TabIndex = 7
        Me.uxLblObservaciones.Text = "Observaciones"
        '
        'uxtxtObservaciones
        '
        Me.uxtxtObservaciones.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtObservaciones.Location = New System.Drawing.Point(6, 204)
        Me.uxtxtObservaciones.Multiline = True
        Me.uxtxtObservaciones.Name = "uxtxtObservaciones"
        Me.uxtxtObservaciones.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.uxtxtObservaciones.Size = New System.Drawing.Size(571, 73)
        Me.uxtxtObservaciones.TabIndex = 8
        '
        'uxGroupBoxModalidad
        '
        Me.uxGroupBoxModalidad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxGroupBoxModalidad.Controls.Add(Me.uxchkSinModalidad)
        Me.uxGroupBoxModalidad.Controls.Add(Me.uxchkDistancia)
        Me.uxGroupBoxModalidad.Controls.Add(Me.uxchkTeleformacion)
        Me.uxGroupBoxModalidad.Controls.Add(Me.uxchkPresencial)
        Me.uxGroupBoxModalidad.Controls.Add(Me.uxchkMixtaTeleformacion)
        Me.uxGroupBoxModalidad.Controls.Add(Me.uxchkMixtaDistancia)
        Me.uxGroupBoxModalidad.Location = New System.Drawing.Point(6, 101)
        Me.uxGroupBoxModalidad.Name = "uxGroupBoxModalidad"
        Me.uxGroupBoxModalidad.Size = New System.Drawing.Size(571, 84)
        Me.uxGroupBoxModalidad.TabIndex = 6
        Me.uxGroupBoxModalidad.TabStop = False
        Me.uxGroupBoxModalidad.Text = "Modalidad"
        '
        'uxchkSinModalidad
        '
        Me.uxchkSinModalidad.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxchkSinModalidad.AutoSize = True
        Me.uxchkSinModalidad.Location = New System.Drawing.Point(305, 61)
        Me.uxchkSinModalidad.Name = "uxchkSinModalidad"
        Me.uxchkSinModalidad.Size = New System.Drawing.Size(91, 17)
        Me.uxchkSinModalidad.TabIndex = 5
        Me.uxchkSinModalidad.Text = "Sin Modalidad"
        Me.uxchkSinModalidad.UseVisualStyleBackColor = True
        '
        'uxchkDistancia
        '
        Me.uxchkDistancia.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxchkDistancia.AutoSize = True
        Me.uxchkDistancia.Location = New System.Drawing.Point(305, 15)
        Me.uxchkDistancia.Name = "uxchkDistancia"
        Me.uxchkDistancia.Size = New System.Drawing.Size(69, 17)
        Me.uxchkDistancia.TabIndex = 1
        Me.uxchkDistancia.Text = "Distancia"
        Me.uxchkDistancia.UseVisualStyleBackColor = True
        '
        'uxchkTeleformacion
        '
        Me.uxchkTeleformacion.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxchkTeleformacion.AutoSize = True
        Me.uxchkTeleformacion.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uxchkTeleformacion.Location = New System.Drawing.Point(169, 61)
        Me.uxchkTeleformacion.Name = "uxchkTeleformacion"
        Me.uxchkTeleformacion.Size = New System.Drawing.Size(93, 17)
        Me.uxchkTeleformacion.TabIndex = 4
        Me.uxchkTeleformacion.Text = "Teleformación"
        Me.uxchkTeleformacion.UseVisualStyleBackColor = True
        '
        'uxchkPresencial
        '
        Me.uxchkPresencial.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxchkPresencial.AutoSize = True
        Me.uxchkPresencial.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uxchkPresencial.Location = New System.Drawing.Point(188, 15)
        Me.uxchkPresencial.Name = "uxchkPresencial"
        Me.uxchkPresencial.Size = New System.Drawing.Size(74, 17)
        Me.uxchkPresencial.TabIndex = 0
        Me.uxchkPresencial.Text = "Presencial"
        Me.uxchkPresencial.UseVisualStyleBackColor = True
        '
        'uxchkMixtaTeleformacion
        '
        Me.uxchkMixtaTeleformacion.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxchkMixtaTeleformacion.AutoSize = True
        Me.uxchkMixtaTeleformacion.Location = New System.Drawing.Point(305, 38)
        Me.uxchkMixtaTeleformacion.Name = "uxchkMixtaTeleformacion"
        Me.uxchkMixtaTeleformacion.Size = New System.Drawing.Size(122, 17)
        Me.uxchkMixtaTeleformacion.TabIndex = 3
        Me.uxchkMixtaTeleformacion.Text = "Mixta Teleformación"
        Me.uxchkMixtaTeleformacion.UseVisualStyleBackColor = True
        '
        'uxchkMixtaDistancia
        '
        Me.uxchkMixtaDistancia.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxchkMixtaDistancia.AutoSize = True
        Me.uxchkMixtaDistancia.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uxchkMixtaDistancia.Location = New System.Drawing.Point(164, 38)
        Me.uxchkMixtaDistancia.Name = "uxchkMixtaDistancia"
        Me.uxchkMixtaDistancia.Size = New System.Drawing.Size(98, 17)
        Me.uxchkMixtaDistancia.TabIndex = 2
        Me.uxchkMixtaDistancia.Text = "Mixta Distancia"
        Me.uxchkMixtaDistancia.UseVisualStyleBackColor = True
        '
        'uxLblTipo
        '
        Me.uxLblTipo.AutoSize = True
        Me.uxLblTipo.Location = New System.Drawing.Point(17, 23)
        Me.uxLblTipo.Name = "uxLblTipo"
        Me.uxLblTipo.Size = New System.Drawing.Size(27, 13)
        Me.uxLblTipo.TabIndex = 0
        Me.uxLblTipo.Text = "Tipo"
        '
        'uxlblNombre
        '
        Me.uxlblNombre.AutoSize = True
        Me.uxlblNombre.Location = New System.Drawing.Point(17, 50)
        Me.uxlblNombre.Name = "uxlblNombre"
        Me.uxlblNombre.Size = New System.Drawing.Size(44, 13)
        Me.uxlblNombre.TabIndex = 2
        Me.uxlblNombre.Text = "Nombre"
        '
        'uxcmbTipo
        '
        Me.uxcmbTipo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbTipo.FormattingEnabled = True
        Me.uxcmbTipo.Location = New System.Drawing.Point(113, 20)
        Me.uxcmbTipo.Name = "uxcmbTipo"
        Me.uxcmbTipo.Size = New System.Drawing.Size(453, 21)
        Me.uxcmbTipo.TabIndex = 1
        '
        'uxtxtNombre
        '
        Me.uxtxtNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtNombre.Location = New System.Drawing.Point(113, 47)
        Me.uxtxtNombre.Name = "uxtxtNombre"
        Me.uxtxtNombre.Size = New System.Drawing.Size(453, 21)
        Me.uxtxtNombre.TabIndex = 3
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.AllowMerge = False
        Me.uxMenuGrid.DataTableTodo = Nothing
        Me.uxMenuGrid.Grid = Nothing
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(61, 4)
        '
        'uxchkDocumentacionModuloTransversal
        '
        Me.uxchkDocumentacionModuloTransversal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkDocumentacionModuloTransversal.AutoSize = True
        Me.uxchkDocumentacionModuloTransversal.Location = New System.Drawing.Point(12, 463)
        Me.uxchkDocumentacionModuloTransversal.Name = "uxchkDocumentacionModuloTransversal"
        Me.uxchkDocumentacionModuloTransversal.Size = New System.Drawing.Size(208, 17)
        Me.uxchkDocumentacionModuloTransversal.TabIndex = 1
        Me.uxchkDocumentacionModuloTransversal.Text = "Documentación de módulo transversal"
        Me.uxchkDocumentacionModuloTransversal.UseVisualStyleBackColor = True
        '
        'uxchkSolicitarEnProcesoPreinscripcion
        '
        Me.uxchkSolicitarEnProcesoPreinscripcion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkSolicitarEnProcesoPreinscripcion.AutoSize = True
        Me.uxchkSolicitarEnProcesoPreinscripcion.Location = New System.Drawing.Point(12, 483)
        Me.uxchkSolicitarEnProcesoPreinscripcion.Name = "uxchkSolicitarEnProcesoPreinscripcion"
        Me.uxchkSolicitarEnProcesoPreinscripcion.Size = New System.Drawing.Size(187, 17)
        Me.uxchkSolicitarEnProcesoPreinscripcion.TabIndex = 2
        Me.uxchkSolicitarEnProcesoPreinscripcion.Text = "Solicitar en proceso preinscripción"
        Me.uxchkSolicitarEnProcesoPreinscripcion.UseVisualStyleBackColor = True
        '
        'uxchkDocumentacionPnl
        '
        Me.uxchkDocumentacionPnl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkDocumentacionPnl.AutoSize = True
        Me.uxchkDocumentacionPnl.Location = New System.Drawing.Point(12, 501)
        Me.uxchkDocumentacionPnl.Name = "uxchkDocumentacionPnl"
        Me.uxchkDocumentacionPnl.Size = New System.Drawing.Size(116, 17)
        Me.uxchkDocumentacionPnl.TabIndex = 3
        Me.uxchkDocumentacionPnl.Text = "Documentación Pnl"
        Me.uxchkDocumentacionPnl.UseVisualStyleBackColor = True
        '
        'uxlstResponsableEntrega
        '
        Me.uxlstResponsableEntrega.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlstResponsableEntrega.AutoCargarDatos = True
        Me.uxlstResponsableEntrega.AutoCubrir = False
        Me.uxlstResponsableEntrega.AutoGuardar = False
        Me.uxlstResponsableEntrega.BackColor = System.Drawing.Color.Transparent
        Me.uxlstResponsableEntrega.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxlstResponsableEntrega.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxlstResponsableEntrega.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxlstResponsableEntrega.Label.AutoSize = True
        Me.uxlstResponsableEntrega.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxlstResponsableEntrega.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxlstResponsableEntrega.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxlstResponsableEntrega.Label.Name = "uxlblEtiqueta"
        Me.uxlstResponsableEntrega.Label.Size = New System.Drawing.Size(109, 13)
        Me.uxlstResponsableEntrega.Label.TabIndex = 0
        Me.uxlstResponsableEntrega.Label.Text = "Responsable entrega"
        Me.uxlstResponsableEntrega.Location = New System.Drawing.Point(239, 455)
        Me.uxlstResponsableEntrega.MargenPanelControles = 0
        Me.uxlstResponsableEntrega.Margin = New System.Windows.Forms.Padding(0)
        Me.uxlstResponsableEntrega.MiembroMostrar = "Nombre"
        Me.uxlstResponsableEntrega.MiembroValor = "IdTipo"
        Me.uxlstResponsableEntrega.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxlstResponsableEntrega.Name = "uxlstResponsableEntrega"
        Me.uxlstResponsableEntrega.NombreCampo = Nothing
        Me.uxlstResponsableEntrega.NombreParametro = Nothing
        Me.uxlstResponsableEntrega.ParametrosSelect.Add(New System.Data.SqlClient.SqlParameter("@IdTipoDefinicion", System.Data.SqlDbType.[Int], 3, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, "172"))
        Me.uxlstResponsableEntrega.ProcSelect = "up_fx_Tipos_Select"
        Me.uxlstResponsableEntrega.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstResponsableEntrega.Size = New System.Drawing.Size(220, 79)
        Me.uxlstResponsableEntrega.TabIndex = 5
        '
        'uxchkDocumentacionInspecciones
        '
        Me.uxchkDocumentacionInspecciones.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkDocumentacionInspecciones.AutoSize = True
        Me.uxchkDocumentacionInspecciones.Location = New System.Drawing.Point(12, 520)
        Me.uxchkDocumentacionInspecciones.Name = "uxchkDocumentacionInspecciones"
        Me.uxchkDocumentacionInspecciones.Size = New System.Drawing.Size(162, 17)
        Me.uxchkDocumentacionInspecciones.TabIndex = 4
        Me.uxchkDocumentacionInspecciones.Text = "Documentación inspecciones"
        Me.uxchkDocumentacionInspecciones.UseVisualStyleBackColor = True
        '
        'DocumentacionNecesariaCursoModiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonSalir = Me.uxButtonSalir
        Me.ClientSize = New System.Drawing.Size(609, 544)
        Me.Controls.Add(Me.uxchkDocumentacionInspecciones)
        Me.Controls.Add(Me.uxlstResponsableEntrega)
        Me.Controls.Add(Me.uxchkDocumentacionPnl)
        Me.Controls.Add(Me.uxchkSolicitarEnProcesoPreinscripcion)
        Me.Controls.Add(Me.uxchkDocumentacionModuloTransversal)
        Me.Controls.Add(Me.uxGroupBox)
        Me.Controls.Add(Me.uxButtonSalir)
        Me.Controls.Add(Me.uxBtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "DocumentacionNecesariaCursoModiForm"
        Me.NombreId = "@iddocumentacionnecesariacurso"
        Me.NombreIdRegistro = "iddocumentacionnecesariacurso"
        Me.ProcDelete = ""
        Me.ProcInsert = "up_fx_DocumentacionNecesariaCurso_Insert"
        Me.ProcSelect = "up_fx_DocumentacionNecesariaCurso_Select"
        Me.ProcUpdate = "up_fx_DocumentacionNecesariaCurso_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "CarpetaAzul16"
        Me.Text = "Añadir / modificar documentación"
        ToolTipRow1.Control = Me.uxBtnGuardar
        ToolTipRow1.Texto = "Guarda los cambios realizados."
        ToolTipRow2.Control = Me.uxButtonSalir
        ToolTipRow2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(ToolTipRow1)
        Me.ToolTipColeccion.Add(ToolTipRow2)
        Me.uxGroupBox.ResumeLayout(False)
        Me.uxGroupBox.PerformLayout()
        Me.uxGroupBoxModalidad.ResumeLayout(False)
        Me.uxGroupBoxModalidad.PerformLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxButtonSalir As System.Windows.Forms.Button
    Friend WithEvents uxBtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents uxLblTipo As System.Windows.Forms.Label
    Friend WithEvents uxlblNombre As System.Windows.Forms.Label
    Friend WithEvents uxcmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents uxtxtNombre As System.Windows.Forms.TextBox
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxGroupBoxModalidad As System.Windows.Forms.GroupBox
    Friend WithEvents uxchkSinModalidad As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkDistancia As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkTeleformacion As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkPresencial As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkMixtaTeleformacion As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkMixtaDistancia As System.Windows.Forms.CheckBox
    Friend WithEvents uxLblObservaciones As System.Windows.Forms.Label
    Friend WithEvents uxtxtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents uxchkVariosMeses As System.Windows.Forms.CheckBox
    Friend WithEvents uxLblTipoPlan As System.Windows.Forms.Label
    Friend WithEvents uxlstTipoPlan As System.Windows.Forms.ListBox
    Friend WithEvents uxlblTexto As System.Windows.Forms.Label
    Friend WithEvents uxtxtTexto As System.Windows.Forms.TextBox
    Friend WithEvents uxchkImprimirEnDocumentos As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkDocumentacionModuloTransversal As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkDocumentacionPnl As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkSolicitarEnProcesoPreinscripcion As System.Windows.Forms.CheckBox
    Friend WithEvents uxlstResponsableEntrega As Recursos.LabelList
    Friend WithEvents uxchkDocumentacionInspecciones As System.Windows.Forms.CheckBox
End Class
