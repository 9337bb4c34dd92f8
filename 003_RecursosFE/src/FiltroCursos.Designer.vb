<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FiltroCursos
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.uxcmbEntidadImpartidora = New System.Windows.Forms.ComboBox()
        Me.uxcmbDelegacion = New System.Windows.Forms.ComboBox()
        Me.uxchkEntidadImpartidora = New System.Windows.Forms.CheckBox()
        Me.uxchkDelegacion = New System.Windows.Forms.CheckBox()
        Me.uxpckFechaBonificadoHasta = New System.Windows.Forms.DateTimePicker()
        Me.uxlblFechaBonificado = New System.Windows.Forms.Label()
        Me.uxpckFechaBonificadoDesde = New System.Windows.Forms.DateTimePicker()
        Me.uxchkFechaBonificado = New System.Windows.Forms.CheckBox()
        Me.uxlstModalidad = New System.Windows.Forms.ListBox()
        Me.uxchkModalidad = New System.Windows.Forms.CheckBox()
        Me.uxpckFechaComFTFEHasta = New System.Windows.Forms.DateTimePicker()
        Me.uxlblFechaComFTFE = New System.Windows.Forms.Label()
        Me.uxpckFechaComFTFEDesde = New System.Windows.Forms.DateTimePicker()
        Me.uxchkFechaComFTFE = New System.Windows.Forms.CheckBox()
        Me.uxlstEstado = New System.Windows.Forms.ListBox()
        Me.uxchkEstado = New System.Windows.Forms.CheckBox()
        Me.uxpckFechaFinHasta = New System.Windows.Forms.DateTimePicker()
        Me.uxlblFechaFin = New System.Windows.Forms.Label()
        Me.uxpckFechaFinDesde = New System.Windows.Forms.DateTimePicker()
        Me.uxchkFechaFin = New System.Windows.Forms.CheckBox()
        Me.uxtxtDenominacion = New System.Windows.Forms.TextBox()
        Me.uxchkDenominacion = New System.Windows.Forms.CheckBox()
        Me.uxtxtCodigoCurso = New System.Windows.Forms.TextBox()
        Me.uxchkCodigoCurso = New System.Windows.Forms.CheckBox()
        Me.uxlstTipoProducto = New System.Windows.Forms.ListBox()
        Me.uxchkTipoProducto = New System.Windows.Forms.CheckBox()
        Me.uxchkBonificado = New System.Windows.Forms.CheckBox()
        Me.uxpckFechaInicioHasta = New System.Windows.Forms.DateTimePicker()
        Me.uxlblFechaInicio = New System.Windows.Forms.Label()
        Me.uxpckFechaInicioDesde = New System.Windows.Forms.DateTimePicker()
        Me.uxchkFechaInicio = New System.Windows.Forms.CheckBox()
        Me.uxtxtCodigoAccion = New System.Windows.Forms.TextBox()
        Me.uxchkCodigoAccion = New System.Windows.Forms.CheckBox()
        Me.uxcmbBonificado = New Recursos.ComboBoxI()
        Me.uxcmbAgrupacion = New System.Windows.Forms.ComboBox()
        Me.uxchkAgrupacion = New System.Windows.Forms.CheckBox()
        Me.uxtxtAño = New Recursos.TextBoxI()
        Me.uxchkAño = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'uxcmbEntidadImpartidora
        '
        Me.uxcmbEntidadImpartidora.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbEntidadImpartidora.FormattingEnabled = True
        Me.uxcmbEntidadImpartidora.Location = New System.Drawing.Point(325, 46)
        Me.uxcmbEntidadImpartidora.Name = "uxcmbEntidadImpartidora"
        Me.uxcmbEntidadImpartidora.Size = New System.Drawing.Size(181, 21)
        Me.uxcmbEntidadImpartidora.TabIndex = 25
        Me.uxcmbEntidadImpartidora.Visible = False
        '
        'uxcmbDelegacion
        '
        Me.uxcmbDelegacion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbDelegacion.FormattingEnabled = True
        Me.uxcmbDelegacion.Location = New System.Drawing.Point(325, 23)
        Me.uxcmbDelegacion.Name = "uxcmbDelegacion"
        Me.uxcmbDelegacion.Size = New System.Drawing.Size(181, 21)
        Me.uxcmbDelegacion.TabIndex = 23
        Me.uxcmbDelegacion.Visible = False
        '
        'uxchkEntidadImpartidora
        '
        Me.uxchkEntidadImpartidora.AutoSize = True
        Me.uxchkEntidadImpartidora.Location = New System.Drawing.Point(250, 48)
        Me.uxchkEntidadImpartidora.Name = "uxchkEntidadImpartidora"
        Me.uxchkEntidadImpartidora.Size = New System.Drawing.Size(76, 17)
        Me.uxchkEntidadImpartidora.TabIndex = 24
        Me.uxchkEntidadImpartidora.Text = "Ent. impar."
        Me.uxchkEntidadImpartidora.UseVisualStyleBackColor = True
        '
        'uxchkDelegacion
        '
        Me.uxchkDelegacion.AutoSize = True
        Me.uxchkDelegacion.Location = New System.Drawing.Point(250, 25)
        Me.uxchkDelegacion.Name = "uxchkDelegacion"
        Me.uxchkDelegacion.Size = New System.Drawing.Size(80, 17)
        Me.uxchkDelegacion.TabIndex = 22
        Me.uxchkDelegacion.Text = "Delegación"
        Me.uxchkDelegacion.UseVisualStyleBackColor = True
        Me.uxchkDelegacion.Visible = False
        '
        'uxpckFechaBonificadoHasta
        '
        Me.uxpckFechaBonificadoHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaBonificadoHasta.Location = New System.Drawing.Point(424, 92)
        Me.uxpckFechaBonificadoHasta.Name = "uxpckFechaBonificadoHasta"
        Me.uxpckFechaBonificadoHasta.Size = New System.Drawing.Size(82, 20)
        Me.uxpckFechaBonificadoHasta.TabIndex = 31
        Me.uxpckFechaBonificadoHasta.Visible = False
        '
        'uxlblFechaBonificado
        '
        Me.uxlblFechaBonificado.AutoSize = True
        Me.uxlblFechaBonificado.Location = New System.Drawing.Point(409, 96)
        Me.uxlblFechaBonificado.Name = "uxlblFechaBonificado"
        Me.uxlblFechaBonificado.Size = New System.Drawing.Size(13, 13)
        Me.uxlblFechaBonificado.TabIndex = 30
        Me.uxlblFechaBonificado.Text = "a"
        Me.uxlblFechaBonificado.Visible = False
        '
        'uxpckFechaBonificadoDesde
        '
        Me.uxpckFechaBonificadoDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaBonificadoDesde.Location = New System.Drawing.Point(325, 92)
        Me.uxpckFechaBonificadoDesde.Name = "uxpckFechaBonificadoDesde"
        Me.uxpckFechaBonificadoDesde.Size = New System.Drawing.Size(82, 20)
        Me.uxpckFechaBonificadoDesde.TabIndex = 29
        Me.uxpckFechaBonificadoDesde.Visible = False
        '
        'uxchkFechaBonificado
        '
        Me.uxchkFechaBonificado.AutoSize = True
        Me.uxchkFechaBonificado.Location = New System.Drawing.Point(250, 94)
        Me.uxchkFechaBonificado.Name = "uxchkFechaBonificado"
        Me.uxchkFechaBonificado.Size = New System.Drawing.Size(74, 17)
        Me.uxchkFechaBonificado.TabIndex = 28
        Me.uxchkFechaBonificado.Text = "con fecha"
        Me.uxchkFechaBonificado.UseVisualStyleBackColor = True
        Me.uxchkFechaBonificado.Visible = False
        '
        'uxlstModalidad
        '
        Me.uxlstModalidad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlstModalidad.FormattingEnabled = True
        Me.uxlstModalidad.IntegralHeight = False
        Me.uxlstModalidad.Location = New System.Drawing.Point(734, 20)
        Me.uxlstModalidad.Name = "uxlstModalidad"
        Me.uxlstModalidad.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstModalidad.Size = New System.Drawing.Size(110, 90)
        Me.uxlstModalidad.TabIndex = 37
        Me.uxlstModalidad.Visible = False
        '
        'uxchkModalidad
        '
        Me.uxchkModalidad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkModalidad.AutoSize = True
        Me.uxchkModalidad.Location = New System.Drawing.Point(734, 2)
        Me.uxchkModalidad.Name = "uxchkModalidad"
        Me.uxchkModalidad.Size = New System.Drawing.Size(75, 17)
        Me.uxchkModalidad.TabIndex = 36
        Me.uxchkModalidad.Text = "Modalidad"
        Me.uxchkModalidad.UseVisualStyleBackColor = True
        '
        'uxpckFechaComFTFEHasta
        '
        Me.uxpckFechaComFTFEHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaComFTFEHasta.Location = New System.Drawing.Point(164, 91)
        Me.uxpckFechaComFTFEHasta.Name = "uxpckFechaComFTFEHasta"
        Me.uxpckFechaComFTFEHasta.Size = New System.Drawing.Size(82, 20)
        Me.uxpckFechaComFTFEHasta.TabIndex = 19
        Me.uxpckFechaComFTFEHasta.Visible = False
        '
        'uxlblFechaComFTFE
        '
        Me.uxlblFechaComFTFE.AutoSize = True
        Me.uxlblFechaComFTFE.Location = New System.Drawing.Point(149, 95)
        Me.uxlblFechaComFTFE.Name = "uxlblFechaComFTFE"
        Me.uxlblFechaComFTFE.Size = New System.Drawing.Size(13, 13)
        Me.uxlblFechaComFTFE.TabIndex = 18
        Me.uxlblFechaComFTFE.Text = "a"
        Me.uxlblFechaComFTFE.Visible = False
        '
        'uxpckFechaComFTFEDesde
        '
        Me.uxpckFechaComFTFEDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaComFTFEDesde.Location = New System.Drawing.Point(65, 91)
        Me.uxpckFechaComFTFEDesde.Name = "uxpckFechaComFTFEDesde"
        Me.uxpckFechaComFTFEDesde.Size = New System.Drawing.Size(82, 20)
        Me.uxpckFechaComFTFEDesde.TabIndex = 17
        Me.uxpckFechaComFTFEDesde.Visible = False
        '
        'uxchkFechaComFTFE
        '
        Me.uxchkFechaComFTFE.AutoSize = True
        Me.uxchkFechaComFTFE.Location = New System.Drawing.Point(1, 93)
        Me.uxchkFechaComFTFE.Name = "uxchkFechaComFTFE"
        Me.uxchkFechaComFTFE.Size = New System.Drawing.Size(65, 17)
        Me.uxchkFechaComFTFE.TabIndex = 16
        Me.uxchkFechaComFTFE.Text = "C. FTFE"
        Me.uxchkFechaComFTFE.UseVisualStyleBackColor = True
        '
        'uxlstEstado
        '
        Me.uxlstEstado.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlstEstado.FormattingEnabled = True
        Me.uxlstEstado.IntegralHeight = False
        Me.uxlstEstado.Location = New System.Drawing.Point(622, 20)
        Me.uxlstEstado.Name = "uxlstEstado"
        Me.uxlstEstado.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstEstado.Size = New System.Drawing.Size(110, 90)
        Me.uxlstEstado.TabIndex = 35
        Me.uxlstEstado.Visible = False
        '
        'uxchkEstado
        '
        Me.uxchkEstado.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkEstado.AutoSize = True
        Me.uxchkEstado.Location = New System.Drawing.Point(622, 2)
        Me.uxchkEstado.Name = "uxchkEstado"
        Me.uxchkEstado.Size = New System.Drawing.Size(59, 17)
        Me.uxchkEstado.TabIndex = 34
        Me.uxchkEstado.Text = "Estado"
        Me.uxchkEstado.UseVisualStyleBackColor = True
        '
        'uxpckFechaFinHasta
        '
        Me.uxpckFechaFinHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaFinHasta.Location = New System.Drawing.Point(164, 69)
        Me.uxpckFechaFinHasta.Name = "uxpckFechaFinHasta"
        Me.uxpckFechaFinHasta.Size = New System.Drawing.Size(82, 20)
        Me.uxpckFechaFinHasta.TabIndex = 15
        Me.uxpckFechaFinHasta.Visible = False
        '
        'uxlblFechaFin
        '
        Me.uxlblFechaFin.AutoSize = True
        Me.uxlblFechaFin.Location = New System.Drawing.Point(149, 73)
        Me.uxlblFechaFin.Name = "uxlblFechaFin"
        Me.uxlblFechaFin.Size = New System.Drawing.Size(13, 13)
        Me.uxlblFechaFin.TabIndex = 14
        Me.uxlblFechaFin.Text = "a"
        Me.uxlblFechaFin.Visible = False
        '
        'uxpckFechaFinDesde
        '
        Me.uxpckFechaFinDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaFinDesde.Location = New System.Drawing.Point(65, 69)
        Me.uxpckFechaFinDesde.Name = "uxpckFechaFinDesde"
        Me.uxpckFechaFinDesde.Size = New System.Drawing.Size(82, 20)
        Me.uxpckFechaFinDesde.TabIndex = 13
        Me.uxpckFechaFinDesde.Visible = False
        '
        'uxchkFechaFin
        '
        Me.uxchkFechaFin.AutoSize = True
        Me.uxchkFechaFin.Location = New System.Drawing.Point(1, 71)
        Me.uxchkFechaFin.Name = "uxchkFechaFin"
        Me.uxchkFechaFin.Size = New System.Drawing.Size(49, 17)
        Me.uxchkFechaFin.TabIndex = 12
        Me.uxchkFechaFin.Text = "F. fin"
        Me.uxchkFechaFin.UseVisualStyleBackColor = True
        '
        'uxtxtDenominacion
        '
        Me.uxtxtDenominacion.Location = New System.Drawing.Point(65, 23)
        Me.uxtxtDenominacion.MaxLength = 200
        Me.uxtxtDenominacion.Name = "uxtxtDenominacion"
        Me.uxtxtDenominacion.Size = New System.Drawing.Size(181, 20)
        Me.uxtxtDenominacion.TabIndex = 7
        Me.uxtxtDenominacion.Visible = False
        '
        'uxchkDenominacion
        '
        Me.uxchkDenominacion.AutoSize = True
        Me.uxchkDenominacion.Location = New System.Drawing.Point(1, 25)
        Me.uxchkDenominacion.Name = "uxchkDenominacion"
        Me.uxchkDenominacion.Size = New System.Drawing.Size(63, 17)
        Me.uxchkDenominacion.TabIndex = 6
        Me.uxchkDenominacion.Text = "Denom."
        Me.uxchkDenominacion.UseVisualStyleBackColor = True
        '
        'uxtxtCodigoCurso
        '
        Me.uxtxtCodigoCurso.Location = New System.Drawing.Point(126, 0)
        Me.uxtxtCodigoCurso.MaxLength = 200
        Me.uxtxtCodigoCurso.Name = "uxtxtCodigoCurso"
        Me.uxtxtCodigoCurso.Size = New System.Drawing.Size(41, 20)
        Me.uxtxtCodigoCurso.TabIndex = 3
        Me.uxtxtCodigoCurso.Visible = False
        '
        'uxchkCodigoCurso
        '
        Me.uxchkCodigoCurso.AutoSize = True
        Me.uxchkCodigoCurso.Location = New System.Drawing.Point(86, 2)
        Me.uxchkCodigoCurso.Name = "uxchkCodigoCurso"
        Me.uxchkCodigoCurso.Size = New System.Drawing.Size(46, 17)
        Me.uxchkCodigoCurso.TabIndex = 2
        Me.uxchkCodigoCurso.Text = "C.C."
        Me.uxchkCodigoCurso.UseVisualStyleBackColor = True
        '
        'uxlstTipoProducto
        '
        Me.uxlstTipoProducto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlstTipoProducto.FormattingEnabled = True
        Me.uxlstTipoProducto.IntegralHeight = False
        Me.uxlstTipoProducto.Location = New System.Drawing.Point(510, 20)
        Me.uxlstTipoProducto.Name = "uxlstTipoProducto"
        Me.uxlstTipoProducto.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstTipoProducto.Size = New System.Drawing.Size(110, 90)
        Me.uxlstTipoProducto.TabIndex = 33
        Me.uxlstTipoProducto.Visible = False
        '
        'uxchkTipoProducto
        '
        Me.uxchkTipoProducto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkTipoProducto.AutoSize = True
        Me.uxchkTipoProducto.Location = New System.Drawing.Point(510, 2)
        Me.uxchkTipoProducto.Name = "uxchkTipoProducto"
        Me.uxchkTipoProducto.Size = New System.Drawing.Size(107, 17)
        Me.uxchkTipoProducto.TabIndex = 32
        Me.uxchkTipoProducto.Text = "Tipo de producto"
        Me.uxchkTipoProducto.UseVisualStyleBackColor = True
        '
        'uxchkBonificado
        '
        Me.uxchkBonificado.AutoSize = True
        Me.uxchkBonificado.Location = New System.Drawing.Point(250, 71)
        Me.uxchkBonificado.Name = "uxchkBonificado"
        Me.uxchkBonificado.Size = New System.Drawing.Size(76, 17)
        Me.uxchkBonificado.TabIndex = 26
        Me.uxchkBonificado.Text = "Bonificado"
        Me.uxchkBonificado.UseVisualStyleBackColor = True
        '
        'uxpckFechaInicioHasta
        '
        Me.uxpckFechaInicioHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaInicioHasta.Location = New System.Drawing.Point(164, 46)
        Me.uxpckFechaInicioHasta.Name = "uxpckFechaInicioHasta"
        Me.uxpckFechaInicioHasta.Size = New System.Drawing.Size(82, 20)
        Me.uxpckFechaInicioHasta.TabIndex = 11
        Me.uxpckFechaInicioHasta.Visible = False
        '
        'uxlblFechaInicio
        '
        Me.uxlblFechaInicio.AutoSize = True
        Me.uxlblFechaInicio.Location = New System.Drawing.Point(149, 50)
        Me.uxlblFechaInicio.Name = "uxlblFechaInicio"
        Me.uxlblFechaInicio.Size = New System.Drawing.Size(13, 13)
        Me.uxlblFechaInicio.TabIndex = 10
        Me.uxlblFechaInicio.Text = "a"
        Me.uxlblFechaInicio.Visible = False
        '
        'uxpckFechaInicioDesde
        '
        Me.uxpckFechaInicioDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaInicioDesde.Location = New System.Drawing.Point(65, 46)
        Me.uxpckFechaInicioDesde.Name = "uxpckFechaInicioDesde"
        Me.uxpckFechaInicioDesde.Size = New System.Drawing.Size(82, 20)
        Me.uxpckFechaInicioDesde.TabIndex = 9
        Me.uxpckFechaInicioDesde.Visible = False
        '
        'uxchkFechaInicio
        '
        Me.uxchkFechaInicio.AutoSize = True
        Me.uxchkFechaInicio.Location = New System.Drawing.Point(1, 48)
        Me.uxchkFechaInicio.Name = "uxchkFechaInicio"
        Me.uxchkFechaInicio.Size = New System.Drawing.Size(62, 17)
        Me.uxchkFechaInicio.TabIndex = 8
        Me.uxchkFechaInicio.Text = "F. inicio"
        Me.uxchkFechaInicio.UseVisualStyleBackColor = True
        '
        'uxtxtCodigoAccion
        '
        Me.uxtxtCodigoAccion.Location = New System.Drawing.Point(41, 0)
        Me.uxtxtCodigoAccion.MaxLength = 200
        Me.uxtxtCodigoAccion.Name = "uxtxtCodigoAccion"
        Me.uxtxtCodigoAccion.Size = New System.Drawing.Size(41, 20)
        Me.uxtxtCodigoAccion.TabIndex = 1
        Me.uxtxtCodigoAccion.Visible = False
        '
        'uxchkCodigoAccion
        '
        Me.uxchkCodigoAccion.AutoSize = True
        Me.uxchkCodigoAccion.Location = New System.Drawing.Point(1, 2)
        Me.uxchkCodigoAccion.Name = "uxchkCodigoAccion"
        Me.uxchkCodigoAccion.Size = New System.Drawing.Size(46, 17)
        Me.uxchkCodigoAccion.TabIndex = 0
        Me.uxchkCodigoAccion.Text = "C.A."
        Me.uxchkCodigoAccion.UseVisualStyleBackColor = True
        '
        'uxcmbBonificado
        '
        Me.uxcmbBonificado.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbBonificado.DisplayMember = "Valor"
        Me.uxcmbBonificado.FormattingEnabled = True
        Me.uxcmbBonificado.Location = New System.Drawing.Point(325, 69)
        Me.uxcmbBonificado.MiembroMostrar = Nothing
        Me.uxcmbBonificado.MiembroValor = Nothing
        Me.uxcmbBonificado.Name = "uxcmbBonificado"
        Me.uxcmbBonificado.ProcSelect = Nothing
        Me.uxcmbBonificado.Size = New System.Drawing.Size(181, 21)
        Me.uxcmbBonificado.TabIndex = 27
        Me.uxcmbBonificado.ValueMember = "Valor"
        Me.uxcmbBonificado.Visible = False
        '
        'uxcmbAgrupacion
        '
        Me.uxcmbAgrupacion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbAgrupacion.FormattingEnabled = True
        Me.uxcmbAgrupacion.Location = New System.Drawing.Point(325, 0)
        Me.uxcmbAgrupacion.Name = "uxcmbAgrupacion"
        Me.uxcmbAgrupacion.Size = New System.Drawing.Size(181, 21)
        Me.uxcmbAgrupacion.TabIndex = 21
        Me.uxcmbAgrupacion.Visible = False
        '
        'uxchkAgrupacion
        '
        Me.uxchkAgrupacion.AutoSize = True
        Me.uxchkAgrupacion.Location = New System.Drawing.Point(250, 2)
        Me.uxchkAgrupacion.Name = "uxchkAgrupacion"
        Me.uxchkAgrupacion.Size = New System.Drawing.Size(80, 17)
        Me.uxchkAgrupacion.TabIndex = 20
        Me.uxchkAgrupacion.Text = "Agrupación"
        Me.uxchkAgrupacion.UseVisualStyleBackColor = True
        '
        'uxtxtAño
        '
        Me.uxtxtAño.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtAño.ForzarCero = True
        Me.uxtxtAño.Location = New System.Drawing.Point(211, 0)
        Me.uxtxtAño.MaxLength = 200
        Me.uxtxtAño.Name = "uxtxtAño"
        Me.uxtxtAño.Size = New System.Drawing.Size(35, 20)
        Me.uxtxtAño.TabIndex = 5
        Me.uxtxtAño.Text = "0"
        Me.uxtxtAño.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uxtxtAño.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.CaracterNumerico
        Me.uxtxtAño.Visible = False
        '
        'uxchkAño
        '
        Me.uxchkAño.AutoSize = True
        Me.uxchkAño.Location = New System.Drawing.Point(171, 2)
        Me.uxchkAño.Name = "uxchkAño"
        Me.uxchkAño.Size = New System.Drawing.Size(45, 17)
        Me.uxchkAño.TabIndex = 4
        Me.uxchkAño.Text = "Año"
        Me.uxchkAño.UseVisualStyleBackColor = True
        '
        'FiltroCursos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxtxtAño)
        Me.Controls.Add(Me.uxchkAño)
        Me.Controls.Add(Me.uxcmbAgrupacion)
        Me.Controls.Add(Me.uxchkAgrupacion)
        Me.Controls.Add(Me.uxcmbEntidadImpartidora)
        Me.Controls.Add(Me.uxcmbDelegacion)
        Me.Controls.Add(Me.uxchkEntidadImpartidora)
        Me.Controls.Add(Me.uxchkDelegacion)
        Me.Controls.Add(Me.uxpckFechaBonificadoHasta)
        Me.Controls.Add(Me.uxlblFechaBonificado)
        Me.Controls.Add(Me.uxpckFechaBonificadoDesde)
        Me.Controls.Add(Me.uxchkFechaBonificado)
        Me.Controls.Add(Me.uxcmbBonificado)
        Me.Controls.Add(Me.uxlstModalidad)
        Me.Controls.Add(Me.uxchkModalidad)
        Me.Controls.Add(Me.uxpckFechaComFTFEHasta)
        Me.Controls.Add(Me.uxlblFechaComFTFE)
        Me.Controls.Add(Me.uxpckFechaComFTFEDesde)
        Me.Controls.Add(Me.uxchkFechaComFTFE)
        Me.Controls.Add(Me.uxlstEstado)
        Me.Controls.Add(Me.uxchkEstado)
        Me.Controls.Add(Me.uxpckFechaFinHasta)
        Me.Controls.Add(Me.uxlblFechaFin)
        Me.Controls.Add(Me.uxpckFechaFinDesde)
        Me.Controls.Add(Me.uxchkFechaFin)
        Me.Controls.Add(Me.uxtxtDenominacion)
        Me.Controls.Add(Me.uxchkDenominacion)
        Me.Controls.Add(Me.uxtxtCodigoCurso)
        Me.Controls.Add(Me.uxchkCodigoCurso)
        Me.Controls.Add(Me.uxlstTipoProducto)
        Me.Controls.Add(Me.uxchkTipoProducto)
        Me.Controls.Add(Me.uxchkBonificado)
        Me.Controls.Add(Me.uxpckFechaInicioHasta)
        Me.Controls.Add(Me.uxlblFechaInicio)
        Me.Controls.Add(Me.uxpckFechaInicioDesde)
        Me.Controls.Add(Me.uxchkFechaInicio)
        Me.Controls.Add(Me.uxtxtCodigoAccion)
        Me.Controls.Add(Me.uxchkCodigoAccion)
        Me.Name = "FiltroCursos"
        Me.Size = New System.Drawing.Size(846, 113)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxcmbEntidadImpartidora As System.Windows.Forms.ComboBox
    Friend WithEvents uxcmbDelegacion As System.Windows.Forms.ComboBox
    Friend WithEvents uxchkEntidadImpartidora As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkDelegacion As System.Windows.Forms.CheckBox
    Friend WithEvents uxpckFechaBonificadoHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblFechaBonificado As System.Windows.Forms.Label
    Friend WithEvents uxpckFechaBonificadoDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxchkFechaBonificado As System.Windows.Forms.CheckBox
    Friend WithEvents uxcmbBonificado As Recursos.ComboBoxI
    Friend WithEvents uxlstModalidad As System.Windows.Forms.ListBox
    Friend WithEvents uxchkModalidad As System.Windows.Forms.CheckBox
    Friend WithEvents uxpckFechaComFTFEHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblFechaComFTFE As System.Windows.Forms.Label
    Friend WithEvents uxpckFechaComFTFEDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxchkFechaComFTFE As System.Windows.Forms.CheckBox
    Friend WithEvents uxlstEstado As System.Windows.Forms.ListBox
    Friend WithEvents uxchkEstado As System.Windows.Forms.CheckBox
    Friend WithEvents uxpckFechaFinHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblFechaFin As System.Windows.Forms.Label
    Friend WithEvents uxpckFechaFinDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxchkFechaFin As System.Windows.Forms.CheckBox
    Friend WithEvents uxtxtDenominacion As System.Windows.Forms.TextBox
    Friend WithEvents uxchkDenominacion As System.Windows.Forms.CheckBox
    Friend WithEvents uxtxtCodigoCurso As System.Windows.Forms.TextBox
    Friend WithEvents uxchkCodigoCurso As System.Windows.Forms.CheckBox
    Friend WithEvents uxlstTipoProducto As System.Windows.Forms.ListBox
    Friend WithEvents uxchkTipoProducto As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkBonificado As System.Windows.Forms.CheckBox
    Friend WithEvents uxpckFechaInicioHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblFechaInicio As System.Windows.Forms.Label
    Friend WithEvents uxpckFechaInicioDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxchkFechaInicio As System.Windows.Forms.CheckBox
    Friend WithEvents uxtxtCodigoAccion As System.Windows.Forms.TextBox
    Friend WithEvents uxchkCodigoAccion As System.Windows.Forms.CheckBox
    Friend WithEvents uxcmbAgrupacion As System.Windows.Forms.ComboBox
    Friend WithEvents uxchkAgrupacion As System.Windows.Forms.CheckBox
    Friend WithEvents uxtxtAño As Recursos.TextBoxI
    Friend WithEvents uxchkAño As System.Windows.Forms.CheckBox

End Class
