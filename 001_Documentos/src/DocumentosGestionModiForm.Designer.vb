<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentosGestionModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.uxgbxDatos = New System.Windows.Forms.GroupBox()
        Me.uxbtnSeleccionarArchivo = New System.Windows.Forms.Button()
        Me.uxcmbTipoDato = New System.Windows.Forms.ComboBox()
        Me.uxlblTipoDatos = New System.Windows.Forms.Label()
        Me.uxpckFecha = New System.Windows.Forms.DateTimePicker()
        Me.uxlblFecha = New System.Windows.Forms.Label()
        Me.uxlblVersion = New System.Windows.Forms.Label()
        Me.uxtxtVersion = New System.Windows.Forms.TextBox()
        Me.uxcmbExtension = New System.Windows.Forms.ComboBox()
        Me.uxlblAmbito = New System.Windows.Forms.Label()
        Me.uxcmbAmbito = New System.Windows.Forms.ComboBox()
        Me.uxbtnNuevo = New System.Windows.Forms.Button()
        Me.uxlblTipoPlan = New System.Windows.Forms.Label()
        Me.uxlstTipoPlan = New System.Windows.Forms.ListBox()
        Me.uxlblArchivo = New System.Windows.Forms.Label()
        Me.uxtxtArchivo = New System.Windows.Forms.TextBox()
        Me.uxgbxModalidad = New System.Windows.Forms.GroupBox()
        Me.uxchkSinModalidad = New System.Windows.Forms.CheckBox()
        Me.uxchkDistancia = New System.Windows.Forms.CheckBox()
        Me.uxchkTeleformacion = New System.Windows.Forms.CheckBox()
        Me.uxchkPresencial = New System.Windows.Forms.CheckBox()
        Me.uxchkMixtaTeleformacion = New System.Windows.Forms.CheckBox()
        Me.uxchkMixtaDistancia = New System.Windows.Forms.CheckBox()
        Me.uxlblObservaciones = New System.Windows.Forms.Label()
        Me.uxtxtObservaciones = New System.Windows.Forms.TextBox()
        Me.uxlblTipoDocumento = New System.Windows.Forms.Label()
        Me.uxlblNombre = New System.Windows.Forms.Label()
        Me.uxcmbTipoDocumento = New System.Windows.Forms.ComboBox()
        Me.uxtxtNombre = New System.Windows.Forms.TextBox()
        Me.uxlblExtension = New System.Windows.Forms.Label()
        Me.uxbtnGuardar = New System.Windows.Forms.Button()
        Me.uxbtnSalir = New System.Windows.Forms.Button()
        Me.gbxDocumentacion = New System.Windows.Forms.GroupBox()
        Me.uxchkConCodigoQR = New System.Windows.Forms.CheckBox()
        Me.uxcmbSegundaDocumentacion = New System.Windows.Forms.ComboBox()
        Me.uxchkSegundaDocumentacion = New System.Windows.Forms.CheckBox()
        Me.uxchkGeneraDocumentacion = New System.Windows.Forms.CheckBox()
        Me.uxcmbDocumentacion = New System.Windows.Forms.ComboBox()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxchkDocumentoSubidoFtpPortales = New System.Windows.Forms.CheckBox()
        Me.uxgbxCheckBox = New System.Windows.Forms.GroupBox()
        Me.uxgbxDatos.SuspendLayout()
        Me.uxgbxModalidad.SuspendLayout()
        Me.gbxDocumentacion.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbxCheckBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxgbxDatos
        '
        Me.uxgbxDatos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.uxgbxDatos.Controls.Add(Me.uxbtnSeleccionarArchivo)
        Me.uxgbxDatos.Controls.Add(Me.uxcmbTipoDato)
        Me.uxgbxDatos.Controls.Add(Me.uxlblTipoDatos)
        Me.uxgbxDatos.Controls.Add(Me.uxpckFecha)
        Me.uxgbxDatos.Controls.Add(Me.uxlblFecha)
        Me.uxgbxDatos.Controls.Add(Me.uxlblVersion)
        Me.uxgbxDatos.Controls.Add(Me.uxtxtVersion)
        Me.uxgbxDatos.Controls.Add(Me.uxcmbExtension)
        Me.uxgbxDatos.Controls.Add(Me.uxlblAmbito)
        Me.uxgbxDatos.Controls.Add(Me.uxcmbAmbito)
        Me.uxgbxDatos.Controls.Add(Me.uxbtnNuevo)
        Me.uxgbxDatos.Controls.Add(Me.uxlblTipoPlan)
        Me.uxgbxDatos.Controls.Add(Me.uxlstTipoPlan)
        Me.uxgbxDatos.Controls.Add(Me.uxlblArchivo)
        Me.uxgbxDatos.Controls.Add(Me.uxtxtArchivo)
        Me.uxgbxDatos.Controls.Add(Me.uxgbxModalidad)
        Me.uxgbxDatos.Controls.Add(Me.uxlblObservaciones)
        Me.uxgbxDatos.Controls.Add(Me.uxtxtObservaciones)
        Me.uxgbxDatos.Controls.Add(Me.uxlblTipoDocumento)
        Me.uxgbxDatos.Controls.Add(Me.uxlblNombre)
        Me.uxgbxDatos.Controls.Add(Me.uxcmbTipoDocumento)
        Me.uxgbxDatos.Controls.Add(Me.uxtxtNombre)
        Me.uxgbxDatos.Controls.Add(Me.uxlblExtension)
        Me.uxgbxDatos.Location = New System.Drawing.Point(12, 12)
        Me.uxgbxDatos.Name = "uxgbxDatos"
        Me.uxgbxDatos.Size = New System.Drawing.Size(498, 474)
        Me.uxgbxDatos.TabIndex = 0
        Me.uxgbxDatos.TabStop = False
        Me.uxgbxDatos.Text = "Datos del documento"
        '
        'uxbtnSeleccionarArchivo
        '
        Me.uxbtnSeleccionarArchivo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSeleccionarArchivo.Location = New System.Drawing.Point(326, 289)
        Me.uxbtnSeleccionarArchivo.Name = "uxbtnSeleccionarArchivo"
        Me.uxbtnSeleccionarArchivo.Size = New System.Drawing.Size(27, 23)
        Me.uxbtnSeleccionarArchivo.TabIndex = 12
        Me.uxbtnSeleccionarArchivo.Tag = ""
        Me.uxbtnSeleccionarArchivo.Text = "..."
        Me.uxbtnSeleccionarArchivo.UseVisualStyleBackColor = True
        '
        'uxcmbTipoDato
        '
        Me.uxcmbTipoDato.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbTipoDato.FormattingEnabled = True
        Me.uxcmbTipoDato.Location = New System.Drawing.Point(232, 317)
        Me.uxcmbTipoDato.Name = "uxcmbTipoDato"
        Me.uxcmbTipoDato.Size = New System.Drawing.Size(121, 21)
        Me.uxcmbTipoDato.TabIndex = 18
        '
        'uxlblTipoDatos
        '
        Me.uxlblTipoDatos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblTipoDatos.AutoSize = True
        Me.uxlblTipoDatos.Location = New System.Drawing.Point(167, 320)
        Me.uxlblTipoDatos.Name = "uxlblTipoDatos"
        Me.uxlblTipoDatos.Size = New System.Drawing.Size(57, 13)
        Me.uxlblTipoDatos.TabIndex = 17
        Me.uxlblTipoDatos.Text = "Tipo datos"
        '
        'uxpckFecha
        '
        Me.uxpckFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFecha.Location = New System.Drawing.Point(56, 317)
        Me.uxpckFecha.Name = "uxpckFecha"
        Me.uxpckFecha.ShowCheckBox = True
        Me.uxpckFecha.Size = New System.Drawing.Size(105, 20)
        Me.uxpckFecha.TabIndex = 16
        '
        'uxlblFecha
        '
        Me.uxlblFecha.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblFecha.AutoSize = True
        Me.uxlblFecha.Location = New System.Drawing.Point(7, 320)
        Me.uxlblFecha.Name = "uxlblFecha"
        Me.uxlblFecha.Size = New System.Drawing.Size(37, 13)
        Me.uxlblFecha.TabIndex = 15
        Me.uxlblFecha.Text = "Fecha"
        '
        'uxlblVersion
        '
        Me.uxlblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblVersion.AutoSize = True
        Me.uxlblVersion.Location = New System.Drawing.Point(359, 321)
        Me.uxlblVersion.Name = "uxlblVersion"
        Me.uxlblVersion.Size = New System.Drawing.Size(42, 13)
        Me.uxlblVersion.TabIndex = 19
        Me.uxlblVersion.Text = "Versión"
        '
        'uxtxtVersion
        '
        Me.uxtxtVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtVersion.Location = New System.Drawing.Point(418, 318)
        Me.uxtxtVersion.Name = "uxtxtVersion"
        Me.uxtxtVersion.Size = New System.Drawing.Size(74, 20)
        Me.uxtxtVersion.TabIndex = 20
        '
        'uxcmbExtension
        '
        Me.uxcmbExtension.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbExtension.FormattingEnabled = True
        Me.uxcmbExtension.Location = New System.Drawing.Point(418, 291)
        Me.uxcmbExtension.Name = "uxcmbExtension"
        Me.uxcmbExtension.Size = New System.Drawing.Size(74, 21)
        Me.uxcmbExtension.TabIndex = 14
        '
        'uxlblAmbito
        '
        Me.uxlblAmbito.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblAmbito.AutoSize = True
        Me.uxlblAmbito.Location = New System.Drawing.Point(7, 75)
        Me.uxlblAmbito.Name = "uxlblAmbito"
        Me.uxlblAmbito.Size = New System.Drawing.Size(39, 13)
        Me.uxlblAmbito.TabIndex = 5
        Me.uxlblAmbito.Text = "Ámbito"
        '
        'uxcmbAmbito
        '
        Me.uxcmbAmbito.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbAmbito.FormattingEnabled = True
        Me.uxcmbAmbito.Location = New System.Drawing.Point(99, 72)
        Me.uxcmbAmbito.Name = "uxcmbAmbito"
        Me.uxcmbAmbito.Size = New System.Drawing.Size(156, 21)
        Me.uxcmbAmbito.TabIndex = 6
        '
        'uxbtnNuevo
        '
        Me.uxbtnNuevo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnNuevo.Location = New System.Drawing.Point(427, 19)
        Me.uxbtnNuevo.Name = "uxbtnNuevo"
        Me.uxbtnNuevo.Size = New System.Drawing.Size(65, 21)
        Me.uxbtnNuevo.TabIndex = 2
        Me.uxbtnNuevo.Text = "Nuevo"
        Me.uxbtnNuevo.UseVisualStyleBackColor = True
        '
        'uxlblTipoPlan
        '
        Me.uxlblTipoPlan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblTipoPlan.AutoSize = True
        Me.uxlblTipoPlan.Location = New System.Drawing.Point(6, 344)
        Me.uxlblTipoPlan.Name = "uxlblTipoPlan"
        Me.uxlblTipoPlan.Size = New System.Drawing.Size(51, 13)
        Me.uxlblTipoPlan.TabIndex = 21
        Me.uxlblTipoPlan.Text = "Tipo plan"
        '
        'uxlstTipoPlan
        '
        Me.uxlstTipoPlan.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlstTipoPlan.FormattingEnabled = True
        Me.uxlstTipoPlan.Location = New System.Drawing.Point(6, 360)
        Me.uxlstTipoPlan.Name = "uxlstTipoPlan"
        Me.uxlstTipoPlan.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstTipoPlan.Size = New System.Drawing.Size(486, 95)
        Me.uxlstTipoPlan.TabIndex = 22
        '
        'uxlblArchivo
        '
        Me.uxlblArchivo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblArchivo.AutoSize = True
        Me.uxlblArchivo.Location = New System.Drawing.Point(7, 294)
        Me.uxlblArchivo.Name = "uxlblArchivo"
        Me.uxlblArchivo.Size = New System.Drawing.Size(43, 13)
        Me.uxlblArchivo.TabIndex = 10
        Me.uxlblArchivo.Text = "Archivo"
        '
        'uxtxtArchivo
        '
        Me.uxtxtArchivo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtArchivo.Location = New System.Drawing.Point(56, 291)
        Me.uxtxtArchivo.Name = "uxtxtArchivo"
        Me.uxtxtArchivo.Size = New System.Drawing.Size(264, 20)
        Me.uxtxtArchivo.TabIndex = 11
        '
        'uxgbxModalidad
        '
        Me.uxgbxModalidad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxModalidad.Controls.Add(Me.uxchkSinModalidad)
        Me.uxgbxModalidad.Controls.Add(Me.uxchkDistancia)
        Me.uxgbxModalidad.Controls.Add(Me.uxchkTeleformacion)
        Me.uxgbxModalidad.Controls.Add(Me.uxchkPresencial)
        Me.uxgbxModalidad.Controls.Add(Me.uxchkMixtaTeleformacion)
        Me.uxgbxModalidad.Controls.Add(Me.uxchkMixtaDistancia)
        Me.uxgbxModalidad.Location = New System.Drawing.Point(10, 216)
        Me.uxgbxModalidad.Name = "uxgbxModalidad"
        Me.uxgbxModalidad.Size = New System.Drawing.Size(482, 69)
        Me.uxgbxModalidad.TabIndex = 9
        Me.uxgbxModalidad.TabStop = False
        Me.uxgbxModalidad.Text = "Modalidad"
        '
        'uxchkSinModalidad
        '
        Me.uxchkSinModalidad.AutoSize = True
        Me.uxchkSinModalidad.Location = New System.Drawing.Point(366, 42)
        Me.uxchkSinModalidad.Name = "uxchkSinModalidad"
        Me.uxchkSinModalidad.Size = New System.Drawing.Size(92, 17)
        Me.uxchkSinModalidad.TabIndex = 5
        Me.uxchkSinModalidad.Text = "Sin modalidad"
        Me.uxchkSinModalidad.UseVisualStyleBackColor = True
        '
        'uxchkDistancia
        '
        Me.uxchkDistancia.AutoSize = True
        Me.uxchkDistancia.Location = New System.Drawing.Point(192, 19)
        Me.uxchkDistancia.Name = "uxchkDistancia"
        Me.uxchkDistancia.Size = New System.Drawing.Size(70, 17)
        Me.uxchkDistancia.TabIndex = 1
        Me.uxchkDistancia.Text = "Distancia"
        Me.uxchkDistancia.UseVisualStyleBackColor = True
        '
        'uxchkTeleformacion
        '
        Me.uxchkTeleformacion.AutoSize = True
        Me.uxchkTeleformacion.Location = New System.Drawing.Point(366, 19)
        Me.uxchkTeleformacion.Name = "uxchkTeleformacion"
        Me.uxchkTeleformacion.Size = New System.Drawing.Size(93, 17)
        Me.uxchkTeleformacion.TabIndex = 2
        Me.uxchkTeleformacion.Text = "Teleformación"
        Me.uxchkTeleformacion.UseVisualStyleBackColor = True
        '
        'uxchkPresencial
        '
        Me.uxchkPresencial.AutoSize = True
        Me.uxchkPresencial.Location = New System.Drawing.Point(6, 19)
        Me.uxchkPresencial.Name = "uxchkPresencial"
        Me.uxchkPresencial.Size = New System.Drawing.Size(75, 17)
        Me.uxchkPresencial.TabIndex = 0
        Me.uxchkPresencial.Text = "Presencial"
        Me.uxchkPresencial.UseVisualStyleBackColor = True
        '
        'uxchkMixtaTeleformacion
        '
        Me.uxchkMixtaTeleformacion.AutoSize = True
        Me.uxchkMixtaTeleformacion.Location = New System.Drawing.Point(192, 42)
        Me.uxchkMixtaTeleformacion.Name = "uxchkMixtaTeleformacion"
        Me.uxchkMixtaTeleformacion.Size = New System.Drawing.Size(117, 17)
        Me.uxchkMixtaTeleformacion.TabIndex = 4
        Me.uxchkMixtaTeleformacion.Text = "Mixta teleformación"
        Me.uxchkMixtaTeleformacion.UseVisualStyleBackColor = True
        '
        'uxchkMixtaDistancia
        '
        Me.uxchkMixtaDistancia.AutoSize = True
        Me.uxchkMixtaDistancia.Location = New System.Drawing.Point(6, 42)
        Me.uxchkMixtaDistancia.Name = "uxchkMixtaDistancia"
        Me.uxchkMixtaDistancia.Size = New System.Drawing.Size(96, 17)
        Me.uxchkMixtaDistancia.TabIndex = 3
        Me.uxchkMixtaDistancia.Text = "Mixta distancia"
        Me.uxchkMixtaDistancia.UseVisualStyleBackColor = True
        '
        'uxlblObservaciones
        '
        Me.uxlblObservaciones.AutoSize = True
        Me.uxlblObservaciones.Location = New System.Drawing.Point(6, 102)
        Me.uxlblObservaciones.Name = "uxlblObservaciones"
        Me.uxlblObservaciones.Size = New System.Drawing.Size(78, 13)
        Me.uxlblObservaciones.TabIndex = 7
        Me.uxlblObservaciones.Text = "Observaciones"
        '
        'uxtxtObservaciones
        '
        Me.uxtxtObservaciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtObservaciones.Location = New System.Drawing.Point(10, 118)
        Me.uxtxtObservaciones.Multiline = True
        Me.uxtxtObservaciones.Name = "uxtxtObservaciones"
        Me.uxtxtObservaciones.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.uxtxtObservaciones.Size = New System.Drawing.Size(482, 92)
        Me.uxtxtObservaciones.TabIndex = 8
        '
        'uxlblTipoDocumento
        '
        Me.uxlblTipoDocumento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblTipoDocumento.AutoSize = True
        Me.uxlblTipoDocumento.Location = New System.Drawing.Point(7, 22)
        Me.uxlblTipoDocumento.Name = "uxlblTipoDocumento"
        Me.uxlblTipoDocumento.Size = New System.Drawing.Size(84, 13)
        Me.uxlblTipoDocumento.TabIndex = 0
        Me.uxlblTipoDocumento.Text = "Tipo documento"
        '
        'uxlblNombre
        '
        Me.uxlblNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblNombre.AutoSize = True
        Me.uxlblNombre.Location = New System.Drawing.Point(7, 49)
        Me.uxlblNombre.Name = "uxlblNombre"
        Me.uxlblNombre.Size = New System.Drawing.Size(44, 13)
        Me.uxlblNombre.TabIndex = 3
        Me.uxlblNombre.Text = "Nombre"
        '
        'uxcmbTipoDocumento
        '
        Me.uxcmbTipoDocumento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbTipoDocumento.FormattingEnabled = True
        Me.uxcmbTipoDocumento.Location = New System.Drawing.Point(99, 19)
        Me.uxcmbTipoDocumento.Name = "uxcmbTipoDocumento"
        Me.uxcmbTipoDocumento.Size = New System.Drawing.Size(322, 21)
        Me.uxcmbTipoDocumento.TabIndex = 1
        '
        'uxtxtNombre
        '
        Me.uxtxtNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxErrorProvider.SetIconAlignment(Me.uxtxtNombre, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.uxtxtNombre.Location = New System.Drawing.Point(99, 46)
        Me.uxtxtNombre.Name = "uxtxtNombre"
        Me.uxtxtNombre.Size = New System.Drawing.Size(393, 20)
        Me.uxtxtNombre.TabIndex = 4
        '
        'uxlblExtension
        '
        Me.uxlblExtension.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblExtension.AutoSize = True
        Me.uxlblExtension.Location = New System.Drawing.Point(359, 294)
        Me.uxlblExtension.Name = "uxlblExtension"
        Me.uxlblExtension.Size = New System.Drawing.Size(53, 13)
        Me.uxlblExtension.TabIndex = 13
        Me.uxlblExtension.Text = "Extensión"
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.uxbtnGuardar.Location = New System.Drawing.Point(381, 570)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnGuardar.TabIndex = 1
        Me.uxbtnGuardar.Tag = "Guardar"
        Me.uxbtnGuardar.Text = "Guardar"
        Me.uxbtnGuardar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxbtnGuardar.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.uxbtnSalir.Location = New System.Drawing.Point(447, 570)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 2
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'gbxDocumentacion
        '
        Me.gbxDocumentacion.Controls.Add(Me.uxchkConCodigoQR)
        Me.gbxDocumentacion.Controls.Add(Me.uxcmbSegundaDocumentacion)
        Me.gbxDocumentacion.Controls.Add(Me.uxchkSegundaDocumentacion)
        Me.gbxDocumentacion.Controls.Add(Me.uxchkGeneraDocumentacion)
        Me.gbxDocumentacion.Controls.Add(Me.uxcmbDocumentacion)
        Me.gbxDocumentacion.Location = New System.Drawing.Point(12, 490)
        Me.gbxDocumentacion.Name = "gbxDocumentacion"
        Me.gbxDocumentacion.Size = New System.Drawing.Size(363, 126)
        Me.gbxDocumentacion.TabIndex = 0
        Me.gbxDocumentacion.TabStop = False
        Me.gbxDocumentacion.Text = "Documentación "
        '
        'uxchkConCodigoQR
        '
        Me.uxchkConCodigoQR.AutoSize = True
        Me.uxchkConCodigoQR.Location = New System.Drawing.Point(258, 19)
        Me.uxchkConCodigoQR.Name = "uxchkConCodigoQR"
        Me.uxchkConCodigoQR.Size = New System.Drawing.Size(99, 17)
        Me.uxchkConCodigoQR.TabIndex = 3
        Me.uxchkConCodigoQR.Text = "Con código QR"
        Me.uxchkConCodigoQR.UseVisualStyleBackColor = True
        '
        'uxcmbSegundaDocumentacion
        '
        Me.uxcmbSegundaDocumentacion.FormattingEnabled = True
        Me.uxcmbSegundaDocumentacion.Location = New System.Drawing.Point(10, 94)
        Me.uxcmbSegundaDocumentacion.Name = "uxcmbSegundaDocumentacion"
        Me.uxcmbSegundaDocumentacion.Size = New System.Drawing.Size(343, 21)
        Me.uxcmbSegundaDocumentacion.TabIndex = 6
        Me.uxcmbSegundaDocumentacion.Visible = False
        '
        'uxchkSegundaDocumentacion
        '
        Me.uxchkSegundaDocumentacion.AutoSize = True
        Me.uxchkSegundaDocumentacion.Enabled = False
        Me.uxchkSegundaDocumentacion.Location = New System.Drawing.Point(6, 73)
        Me.uxchkSegundaDocumentacion.Name = "uxchkSegundaDocumentacion"
        Me.uxchkSegundaDocumentacion.Size = New System.Drawing.Size(145, 17)
        Me.uxchkSegundaDocumentacion.TabIndex = 5
        Me.uxchkSegundaDocumentacion.Text = "Segunda documentacion"
        Me.uxchkSegundaDocumentacion.UseVisualStyleBackColor = True
        '
        'uxchkGeneraDocumentacion
        '
        Me.uxchkGeneraDocumentacion.AutoSize = True
        Me.uxchkGeneraDocumentacion.Location = New System.Drawing.Point(6, 19)
        Me.uxchkGeneraDocumentacion.Name = "uxchkGeneraDocumentacion"
        Me.uxchkGeneraDocumentacion.Size = New System.Drawing.Size(203, 17)
        Me.uxchkGeneraDocumentacion.TabIndex = 0
        Me.uxchkGeneraDocumentacion.Text = "El documento genera documentación"
        Me.uxchkGeneraDocumentacion.UseVisualStyleBackColor = True
        '
        'uxcmbDocumentacion
        '
        Me.uxcmbDocumentacion.FormattingEnabled = True
        Me.uxcmbDocumentacion.Location = New System.Drawing.Point(10, 44)
        Me.uxcmbDocumentacion.Name = "uxcmbDocumentacion"
        Me.uxcmbDocumentacion.Size = New System.Drawing.Size(343, 21)
        Me.uxcmbDocumentacion.TabIndex = 4
        Me.uxcmbDocumentacion.Visible = False
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxchkDocumentoSubidoFtpPortales
        '
        Me.uxchkDocumentoSubidoFtpPortales.Location = New System.Drawing.Point(11, 17)
        Me.uxchkDocumentoSubidoFtpPortales.Name = "uxchkDocumentoSubidoFtpPortales"
        Me.uxchkDocumentoSubidoFtpPortales.Size = New System.Drawing.Size(93, 46)
        Me.uxchkDocumentoSubidoFtpPortales.TabIndex = 4
        Me.uxchkDocumentoSubidoFtpPortales.Text = "Documento subido a Ftp portales"
        Me.uxchkDocumentoSubidoFtpPortales.UseVisualStyleBackColor = True
        '
        'uxgbxCheckBox
        '
        Me.uxgbxCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxCheckBox.Controls.Add(Me.uxchkDocumentoSubidoFtpPortales)
        Me.uxgbxCheckBox.Location = New System.Drawing.Point(385, 492)
        Me.uxgbxCheckBox.Name = "uxgbxCheckBox"
        Me.uxgbxCheckBox.Size = New System.Drawing.Size(121, 71)
        Me.uxgbxCheckBox.TabIndex = 3
        Me.uxgbxCheckBox.TabStop = False
        '
        'DocumentosGestionModiForm
        '
        Me.AcceptButton = Me.uxbtnGuardar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonSalir = Me.uxbtnSalir
        Me.CancelButton = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(522, 637)
        Me.Controls.Add(Me.uxgbxCheckBox)
        Me.Controls.Add(Me.gbxDocumentacion)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxgbxDatos)
        Me.DoubleBuffered = True
        Me.MinimumSize = New System.Drawing.Size(530, 641)
        Me.Name = "DocumentosGestionModiForm"
        Me.NombreId = "@iddocumentogestion"
        Me.NombreIdRegistro = "Iddocumentogestion"
        Me.ProcInsert = "up_fx_DocumentosGestion_Insert"
        Me.ProcSelect = "up_documentosgestion_Select"
        Me.ProcUpdate = "up_fx_DocumentosGestion_Update"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "CarpetaAzul16"
        Me.Text = "Añadir / modificar documentos"
        Me.uxgbxDatos.ResumeLayout(False)
        Me.uxgbxDatos.PerformLayout()
        Me.uxgbxModalidad.ResumeLayout(False)
        Me.uxgbxModalidad.PerformLayout()
        Me.gbxDocumentacion.ResumeLayout(False)
        Me.gbxDocumentacion.PerformLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbxCheckBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxgbxDatos As System.Windows.Forms.GroupBox
    Friend WithEvents uxlblTipoDocumento As System.Windows.Forms.Label
    Friend WithEvents uxlblNombre As System.Windows.Forms.Label
    Friend WithEvents uxcmbTipoDocumento As System.Windows.Forms.ComboBox
    Friend WithEvents uxtxtNombre As System.Windows.Forms.TextBox
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxchkTeleformacion As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkMixtaDistancia As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkMixtaTeleformacion As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkDistancia As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkPresencial As System.Windows.Forms.CheckBox
    Friend WithEvents uxlblObservaciones As System.Windows.Forms.Label
    Friend WithEvents uxtxtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents uxgbxModalidad As System.Windows.Forms.GroupBox
    Friend WithEvents uxlblArchivo As System.Windows.Forms.Label
    Friend WithEvents uxtxtArchivo As System.Windows.Forms.TextBox
    Friend WithEvents uxlblTipoPlan As System.Windows.Forms.Label
    Friend WithEvents uxlstTipoPlan As System.Windows.Forms.ListBox
    Friend WithEvents uxbtnNuevo As System.Windows.Forms.Button
    Friend WithEvents uxlblAmbito As System.Windows.Forms.Label
    Friend WithEvents uxcmbAmbito As System.Windows.Forms.ComboBox
    Friend WithEvents uxlblExtension As System.Windows.Forms.Label
    Friend WithEvents uxcmbExtension As System.Windows.Forms.ComboBox
    Friend WithEvents uxlblVersion As System.Windows.Forms.Label
    Friend WithEvents uxtxtVersion As System.Windows.Forms.TextBox
    Friend WithEvents uxpckFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblFecha As System.Windows.Forms.Label
    Friend WithEvents uxlblTipoDatos As System.Windows.Forms.Label
    Friend WithEvents uxchkSinModalidad As System.Windows.Forms.CheckBox
    Friend WithEvents uxcmbTipoDato As System.Windows.Forms.ComboBox
    Friend WithEvents uxbtnSeleccionarArchivo As System.Windows.Forms.Button
    Friend WithEvents gbxDocumentacion As System.Windows.Forms.GroupBox
    Friend WithEvents uxchkGeneraDocumentacion As System.Windows.Forms.CheckBox
    Friend WithEvents uxcmbDocumentacion As System.Windows.Forms.ComboBox
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxcmbSegundaDocumentacion As System.Windows.Forms.ComboBox
    Friend WithEvents uxchkSegundaDocumentacion As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkConCodigoQR As System.Windows.Forms.CheckBox
    Friend WithEvents uxgbxCheckBox As System.Windows.Forms.GroupBox
    Friend WithEvents uxchkDocumentoSubidoFtpPortales As System.Windows.Forms.CheckBox

End Class
