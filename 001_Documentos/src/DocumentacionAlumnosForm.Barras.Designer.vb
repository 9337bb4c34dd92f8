Partial Public Class DocumentacionAlumnosForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentBarras()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentacionAlumnosForm))
        Dim CustomTableRow7 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow8 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow9 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow10 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        '
        'uxcmbISmsEnviado
        '
        CustomTableRow7.Nombre = "No"
        CustomTableRow7.Valor = 0
        CustomTableRow8.Nombre = "Si"
        CustomTableRow8.Valor = 1
        Me.uxcmbISmsEnviado.CustomTable.Add(CustomTableRow7)
        Me.uxcmbISmsEnviado.CustomTable.Add(CustomTableRow8)
        Me.uxcmbISmsEnviado.DisplayMember = "Nombre"
        Me.uxcmbISmsEnviado.FormattingEnabled = True
        Me.uxcmbISmsEnviado.Location = New System.Drawing.Point(927, 109)
        Me.uxcmbISmsEnviado.MiembroMostrar = Nothing
        Me.uxcmbISmsEnviado.MiembroValor = Nothing
        Me.uxcmbISmsEnviado.Name = "uxcmbISmsEnviado"
        Me.uxcmbISmsEnviado.ProcSelect = Nothing
        Me.uxcmbISmsEnviado.Size = New System.Drawing.Size(36, 21)
        Me.uxcmbISmsEnviado.TabIndex = 19
        Me.uxcmbISmsEnviado.UsarCustomTable = True
        Me.uxcmbISmsEnviado.ValueMember = "Valor"
        Me.uxcmbISmsEnviado.Visible = False
        '
        'uxchkSMSEnviado
        '
        Me.uxchkSMSEnviado.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkSMSEnviado.AutoSize = True
        Me.uxchkSMSEnviado.Location = New System.Drawing.Point(866, 111)
        Me.uxchkSMSEnviado.Name = "uxchkSMSEnviado"
        Me.uxchkSMSEnviado.Size = New System.Drawing.Size(71, 17)
        Me.uxchkSMSEnviado.TabIndex = 18
        Me.uxchkSMSEnviado.Text = "SMS env."
        Me.uxchkSMSEnviado.UseVisualStyleBackColor = True
        '
        'uxcmbRetrasoOrdenEnvDip
        '
        Me.uxcmbRetrasoOrdenEnvDip.ColorFoco = System.Drawing.SystemColors.Window
        CustomTableRow9.Nombre = "No"
        CustomTableRow9.Valor = 0
        CustomTableRow10.Nombre = "Si"
        CustomTableRow10.Valor = 1
        Me.uxcmbRetrasoOrdenEnvDip.CustomTable.Add(CustomTableRow9)
        Me.uxcmbRetrasoOrdenEnvDip.CustomTable.Add(CustomTableRow10)
        Me.uxcmbRetrasoOrdenEnvDip.DisplayMember = "Nombre"
        Me.uxcmbRetrasoOrdenEnvDip.FormattingEnabled = True
        Me.uxcmbRetrasoOrdenEnvDip.Location = New System.Drawing.Point(969, 6)
        Me.uxcmbRetrasoOrdenEnvDip.MiembroMostrar = Nothing
        Me.uxcmbRetrasoOrdenEnvDip.MiembroValor = Nothing
        Me.uxcmbRetrasoOrdenEnvDip.Name = "uxcmbRetrasoOrdenEnvDip"
        Me.uxcmbRetrasoOrdenEnvDip.ProcSelect = Nothing
        Me.uxcmbRetrasoOrdenEnvDip.Size = New System.Drawing.Size(40, 21)
        Me.uxcmbRetrasoOrdenEnvDip.TabIndex = 2
        Me.uxcmbRetrasoOrdenEnvDip.UsarCustomTable = True
        Me.uxcmbRetrasoOrdenEnvDip.ValueMember = "Valor"
        Me.uxcmbRetrasoOrdenEnvDip.Visible = False
        '
        'uxchkRetrasoOrdeEnvDip
        '
        Me.uxchkRetrasoOrdeEnvDip.AutoSize = True
        Me.uxchkRetrasoOrdeEnvDip.Location = New System.Drawing.Point(830, 10)
        Me.uxchkRetrasoOrdeEnvDip.Name = "uxchkRetrasoOrdeEnvDip"
        Me.uxchkRetrasoOrdeEnvDip.Size = New System.Drawing.Size(133, 17)
        Me.uxchkRetrasoOrdeEnvDip.TabIndex = 1
        Me.uxchkRetrasoOrdeEnvDip.Text = "Retraso ord. env. dip."
        Me.uxchkRetrasoOrdeEnvDip.UseVisualStyleBackColor = True
        Me.uxchkRetrasoOrdeEnvDip.Visible = False
        '
        'uxpckFechaExpDipHasta
        '
        Me.uxpckFechaExpDipHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaExpDipHasta.Location = New System.Drawing.Point(654, 234)
        Me.uxpckFechaExpDipHasta.Name = "uxpckFechaExpDipHasta"
        Me.uxpckFechaExpDipHasta.Size = New System.Drawing.Size(76, 21)
        Me.uxpckFechaExpDipHasta.TabIndex = 54
        Me.uxpckFechaExpDipHasta.Visible = False
        '
        'uxpckFechaExpDipDesde
        '
        Me.uxpckFechaExpDipDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaExpDipDesde.Location = New System.Drawing.Point(567, 234)
        Me.uxpckFechaExpDipDesde.Name = "uxpckFechaExpDipDesde"
        Me.uxpckFechaExpDipDesde.Size = New System.Drawing.Size(76, 21)
        Me.uxpckFechaExpDipDesde.TabIndex = 52
        Me.uxpckFechaExpDipDesde.Visible = False
        '
        'uxchkFechaExpDiploma
        '
        Me.uxchkFechaExpDiploma.AutoSize = True
        Me.uxchkFechaExpDiploma.Location = New System.Drawing.Point(470, 236)
        Me.uxchkFechaExpDiploma.Name = "uxchkFechaExpDiploma"
        Me.uxchkFechaExpDiploma.Size = New System.Drawing.Size(101, 17)
        Me.uxchkFechaExpDiploma.TabIndex = 51
        Me.uxchkFechaExpDiploma.Text = "Fecha exp. dip."
        Me.uxchkFechaExpDiploma.UseVisualStyleBackColor = True
        '
        'uxchkEstadofinalTelrivel
        '
        Me.uxchkEstadofinalTelrivel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkEstadofinalTelrivel.AutoSize = True
        Me.uxchkEstadofinalTelrivel.Location = New System.Drawing.Point(945, 136)
        Me.uxchkEstadofinalTelrivel.Name = "uxchkEstadofinalTelrivel"
        Me.uxchkEstadofinalTelrivel.Size = New System.Drawing.Size(80, 17)
        Me.uxchkEstadofinalTelrivel.TabIndex = 28
        Me.uxchkEstadofinalTelrivel.Text = "Est. Telrivel"
        Me.uxchkEstadofinalTelrivel.UseVisualStyleBackColor = True
        '
        'uxchkEstadoFinal
        '
        Me.uxchkEstadoFinal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkEstadoFinal.AutoSize = True
        Me.uxchkEstadoFinal.Location = New System.Drawing.Point(945, 161)
        Me.uxchkEstadoFinal.Name = "uxchkEstadoFinal"
        Me.uxchkEstadoFinal.Size = New System.Drawing.Size(68, 17)
        Me.uxchkEstadoFinal.TabIndex = 34
        Me.uxchkEstadoFinal.Text = "Est. final"
        Me.uxchkEstadoFinal.UseVisualStyleBackColor = True
        '
        'uxtxtNif
        '
        Me.uxtxtNif.Location = New System.Drawing.Point(567, 134)
        Me.uxtxtNif.Name = "uxtxtNif"
        Me.uxtxtNif.Size = New System.Drawing.Size(75, 21)
        Me.uxtxtNif.TabIndex = 23
        Me.uxtxtNif.Visible = False
        '
        'uxchkNif
        '
        Me.uxchkNif.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkNif.AutoSize = True
        Me.uxchkNif.Location = New System.Drawing.Point(470, 136)
        Me.uxchkNif.Name = "uxchkNif"
        Me.uxchkNif.Size = New System.Drawing.Size(43, 17)
        Me.uxchkNif.TabIndex = 22
        Me.uxchkNif.Text = "NIF"
        Me.uxchkNif.UseVisualStyleBackColor = True
        '
        'uxtxtNombre
        '
        Me.uxtxtNombre.Location = New System.Drawing.Point(567, 109)
        Me.uxtxtNombre.Name = "uxtxtNombre"
        Me.uxtxtNombre.Size = New System.Drawing.Size(75, 21)
        Me.uxtxtNombre.TabIndex = 14
        Me.uxtxtNombre.Visible = False
        '
        'uxchkNombre
        '
        Me.uxchkNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkNombre.AutoSize = True
        Me.uxchkNombre.Location = New System.Drawing.Point(470, 111)
        Me.uxchkNombre.Name = "uxchkNombre"
        Me.uxchkNombre.Size = New System.Drawing.Size(100, 17)
        Me.uxchkNombre.TabIndex = 13
        Me.uxchkNombre.Text = "Nombre alumno"
        Me.uxchkNombre.UseVisualStyleBackColor = True
        '
        'uxbtnBuscar
        '
        Me.uxbtnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnBuscar.Location = New System.Drawing.Point(1067, 32)
        Me.uxbtnBuscar.Name = "uxbtnBuscar"
        Me.uxbtnBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.uxbtnBuscar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnBuscar.TabIndex = 5
        Me.uxbtnBuscar.Tag = "Buscar"
        Me.uxbtnBuscar.Text = "Buscar"
        Me.uxbtnBuscar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxbtnBuscar.UseVisualStyleBackColor = True
        '
        'uxFiltroCursos
        '
        Me.uxFiltroCursos.BackColor = System.Drawing.Color.Transparent
        Me.uxFiltroCursos.DelimitadorCadenasIds = Global.Microsoft.VisualBasic.ChrW(44)
        Me.uxFiltroCursos.Location = New System.Drawing.Point(2, 105)
        Me.uxFiltroCursos.MinimumSize = New System.Drawing.Size(465, 130)
        Me.uxFiltroCursos.Name = "uxFiltroCursos"
        Me.uxFiltroCursos.ProcedimientoCentros = "up_fx_Academias_Select_Corto"
        Me.uxFiltroCursos.ProcedimientoEstados = "up_fx_EstadosCursos_Select"
        Me.uxFiltroCursos.ProcedimientoLugares = "up_fx_Lugares_Select_Corto"
        Me.uxFiltroCursos.QuitarDelimitadorFinalCadenasIds = True
        Me.uxFiltroCursos.Size = New System.Drawing.Size(465, 135)
        Me.uxFiltroCursos.TabIndex = 5
        '
        'uxFiltroPA
        '
        Me.uxFiltroPA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxFiltroPA.BackColor = System.Drawing.Color.Transparent
        Me.uxFiltroPA.DelimitadorCadenasIds = Global.Microsoft.VisualBasic.ChrW(44)
        Me.uxFiltroPA.Location = New System.Drawing.Point(2, 10)
        Me.uxFiltroPA.MostrarFiltrosAvanzados = True
        Me.uxFiltroPA.Name = "uxFiltroPA"
        Me.uxFiltroPA.ProcedimientoAcciones = "up_fx_AccionesFormativas_Select"
        Me.uxFiltroPA.ProcedimientoAnos = "up_fx_Anos_Select"
        Me.uxFiltroPA.ProcedimientoModalidades = "up_fx_Modalidades_Select"
        Me.uxFiltroPA.ProcedimientoPlanes = "up_fx_PlanesFormativos_Select"
        Me.uxFiltroPA.ProcedimientoTiposPlan = "up_fx_TiposPlanes_Select"
        Me.uxFiltroPA.QuitarDelimitadorFinalCadenasIds = True
        Me.uxFiltroPA.Size = New System.Drawing.Size(1059, 102)
        Me.uxFiltroPA.TabIndex = 0
        '
        'uxlblFechaDescargaDiploma
        '
        Me.uxlblFechaDescargaDiploma.AutoSize = True
        Me.uxlblFechaDescargaDiploma.Location = New System.Drawing.Point(1024, 213)
        Me.uxlblFechaDescargaDiploma.Name = "uxlblFechaDescargaDiploma"
        Me.uxlblFechaDescargaDiploma.Size = New System.Drawing.Size(13, 13)
        Me.uxlblFechaDescargaDiploma.TabIndex = 49
        Me.uxlblFechaDescargaDiploma.Text = "a"
        Me.uxlblFechaDescargaDiploma.Visible = False
        '
        'uxlblFechaExpDip
        '
        Me.uxlblFechaExpDip.AutoSize = True
        Me.uxlblFechaExpDip.Location = New System.Drawing.Point(642, 238)
        Me.uxlblFechaExpDip.Name = "uxlblFechaExpDip"
        Me.uxlblFechaExpDip.Size = New System.Drawing.Size(13, 13)
        Me.uxlblFechaExpDip.TabIndex = 53
        Me.uxlblFechaExpDip.Text = "a"
        Me.uxlblFechaExpDip.Visible = False
        '
        'uxToolStripAlumnosSeleccionados
        '
        Me.uxToolStripAlumnosSeleccionados.BackgroundImage = CType(resources.GetObject("uxToolStripAlumnosSeleccionados.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripAlumnosSeleccionados.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripAlumnosSeleccionados.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripAlumnosSeleccionados.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripAlumnosSeleccionados.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida, Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida, Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida, Me.uxToolStripButtonAlumnosTodaSeleccionadaOk, Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar, Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada})
        Me.uxToolStripAlumnosSeleccionados.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripAlumnosSeleccionados.Location = New System.Drawing.Point(6, 0)
        Me.uxToolStripAlumnosSeleccionados.Name = "uxToolStripAlumnosSeleccionados"
        Me.uxToolStripAlumnosSeleccionados.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripAlumnosSeleccionados.Size = New System.Drawing.Size(147, 27)
        Me.uxToolStripAlumnosSeleccionados.TabIndex = 16
        Me.uxToolStripAlumnosSeleccionados.Text = "Alumnos seleccionados"
        '
        'uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida
        '
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.AutoSize = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.AutoToolTip = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.Name = "uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.Text = "PuntoRojo16"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.ToolTipText = "Alumnos: toda la documentación seleccionada a ""No recibida"""
        '
        'uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida
        '
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.AutoSize = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.AutoToolTip = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.Name = "uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.Text = "PuntoVerdeClaro16"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.ToolTipText = "Alumnos: toda la documentación seleccionada a ""No requerida"""
        '
        'uxToolStripButtonAlumnosTodaSeleccionadaRecibida
        '
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.AutoSize = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.AutoToolTip = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.Name = "uxToolStripButtonAlumnosTodaSeleccionadaRecibida"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.Text = "PuntoNaranja16"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaRecibida.ToolTipText = "Alumnos: toda la documentación seleccionada a ""Recibida"""
        '
        'uxToolStripButtonAlumnosTodaSeleccionadaOk
        '
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.AutoSize = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.AutoToolTip = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.Name = "uxToolStripButtonAlumnosTodaSeleccionadaOk"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.Text = "PuntoVerde16"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaOk.ToolTipText = "Alumnos: toda la documentación seleccionada a ""OK / Válida"""
        '
        'uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar
        '
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.AutoSize = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.AutoToolTip = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.Name = "uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.Text = "PuntoRojo16"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.ToolTipText = "Alumnos: toda la documentación seleccionada a ""KO / Pendiente de reclamar"""
        '
        'uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada
        '
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.AutoSize = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.AutoToolTip = False
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.Name = "uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.Text = "PuntoRojoAnaranjado16"
        Me.uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.ToolTipText = "Alumnos: toda la documentación seleccionada a ""KO / Reclamada"""
        '
        'uxToolStripMailSms
        '
        Me.uxToolStripMailSms.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripMailSms.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripMailSms.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripMailSms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonEnviarMail, Me.uxToolStripButtonEnviarSms, Me.uxToolStripButtonControlEnvio, Me.uxToolStripButtonEnviosAlumno, Me.uxToolStripButtonAvisoEncuesta})
        Me.uxToolStripMailSms.Location = New System.Drawing.Point(215, 0)
        Me.uxToolStripMailSms.Name = "uxToolStripMailSms"
        Me.uxToolStripMailSms.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripMailSms.Size = New System.Drawing.Size(119, 27)
        Me.uxToolStripMailSms.TabIndex = 0
        Me.uxToolStripMailSms.Text = "Mail/Sms"
        '
        'uxToolStripButtonEnviarMail
        '
        Me.uxToolStripButtonEnviarMail.AutoSize = False
        Me.uxToolStripButtonEnviarMail.AutoToolTip = False
        Me.uxToolStripButtonEnviarMail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEnviarMail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEnviarMail.Name = "uxToolStripButtonEnviarMail"
        Me.uxToolStripButtonEnviarMail.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEnviarMail.Text = "MailSalida16"
        Me.uxToolStripButtonEnviarMail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonEnviarMail.ToolTipText = "Enviar Mail"
        '
        'uxToolStripButtonEnviarSms
        '
        Me.uxToolStripButtonEnviarSms.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEnviarSms.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEnviarSms.Name = "uxToolStripButtonEnviarSms"
        Me.uxToolStripButtonEnviarSms.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonEnviarSms.Text = "SMS16"
        Me.uxToolStripButtonEnviarSms.ToolTipText = "Enviar Sms"
        '
        'uxToolStripButtonControlEnvio
        '
        Me.uxToolStripButtonControlEnvio.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonControlEnvio.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonControlEnvio.Name = "uxToolStripButtonControlEnvio"
        Me.uxToolStripButtonControlEnvio.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonControlEnvio.Text = "Ampliar16"
        Me.uxToolStripButtonControlEnvio.ToolTipText = "Control de envíos"
        '
        'uxToolStripButtonEnviosAlumno
        '
        Me.uxToolStripButtonEnviosAlumno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEnviosAlumno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEnviosAlumno.Name = "uxToolStripButtonEnviosAlumno"
        Me.uxToolStripButtonEnviosAlumno.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonEnviosAlumno.Tag = ""
        Me.uxToolStripButtonEnviosAlumno.Text = "Contacto16"
        Me.uxToolStripButtonEnviosAlumno.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonEnviosAlumno.ToolTipText = "Envíos al alumno seleccionado"
        '
        'uxToolStripButtonAvisoEncuesta
        '
        Me.uxToolStripButtonAvisoEncuesta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAvisoEncuesta.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAvisoEncuesta.Name = "uxToolStripButtonAvisoEncuesta"
        Me.uxToolStripButtonAvisoEncuesta.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonAvisoEncuesta.Tag = ""
        Me.uxToolStripButtonAvisoEncuesta.Text = "MailSalidaAzul16"
        Me.uxToolStripButtonAvisoEncuesta.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonAvisoEncuesta.ToolTipText = "Enviar mail de realización de encuesta"
        '
        'uxToolStripLlamadas
        '
        Me.uxToolStripLlamadas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripLlamadas.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripLlamadas.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripLlamadas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonNuevaLlamada, Me.uxToolStripButtonTipoLlamadas, Me.uxToolStripButtonControlLlamadas})
        Me.uxToolStripLlamadas.Location = New System.Drawing.Point(334, 0)
        Me.uxToolStripLlamadas.Name = "uxToolStripLlamadas"
        Me.uxToolStripLlamadas.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripLlamadas.Size = New System.Drawing.Size(73, 27)
        Me.uxToolStripLlamadas.TabIndex = 1
        Me.uxToolStripLlamadas.Text = "Llamadas"
        '
        'uxToolStripButtonNuevaLlamada
        '
        Me.uxToolStripButtonNuevaLlamada.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonNuevaLlamada.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonNuevaLlamada.Name = "uxToolStripButtonNuevaLlamada"
        Me.uxToolStripButtonNuevaLlamada.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonNuevaLlamada.Text = "LlamadaNueva16"
        Me.uxToolStripButtonNuevaLlamada.ToolTipText = "Nueva llamada"
        '
        'uxToolStripButtonTipoLlamadas
        '
        Me.uxToolStripButtonTipoLlamadas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonTipoLlamadas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonTipoLlamadas.Name = "uxToolStripButtonTipoLlamadas"
        Me.uxToolStripButtonTipoLlamadas.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonTipoLlamadas.Text = "Llamada16"
        Me.uxToolStripButtonTipoLlamadas.ToolTipText = "Tipos de llamadas"
        '
        'uxToolStripButtonControlLlamadas
        '
        Me.uxToolStripButtonControlLlamadas.AutoSize = False
        Me.uxToolStripButtonControlLlamadas.AutoToolTip = False
        Me.uxToolStripButtonControlLlamadas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonControlLlamadas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonControlLlamadas.Name = "uxToolStripButtonControlLlamadas"
        Me.uxToolStripButtonControlLlamadas.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonControlLlamadas.Text = "Llamada16"
        Me.uxToolStripButtonControlLlamadas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonControlLlamadas.ToolTipText = "Control de llamadas"
        '
        'uxToolStripAlumnos
        '
        Me.uxToolStripAlumnos.BackgroundImage = CType(resources.GetObject("uxToolStripAlumnos.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripAlumnos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripAlumnos.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripAlumnos.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripAlumnos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonModificarAlumno, Me.uxToolStripButtonModificarAlumnoCurso, Me.uxToolStripButtonEstadoFinalAlumno, Me.uxToolStripButtonBloqueoAlumno, Me.uxToolStripButtonBloqueoAlumnoCurso, Me.uxToolStripButtonVerCambiosEstado, Me.uxToolStripButtonCombinarPdf})
        Me.uxToolStripAlumnos.Location = New System.Drawing.Point(458, 0)
        Me.uxToolStripAlumnos.Name = "uxToolStripAlumnos"
        Me.uxToolStripAlumnos.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripAlumnos.Size = New System.Drawing.Size(171, 27)
        Me.uxToolStripAlumnos.TabIndex = 2
        Me.uxToolStripAlumnos.Text = "Alumnos"
        '
        'uxToolStripButtonModificarAlumno
        '
        Me.uxToolStripButtonModificarAlumno.AutoSize = False
        Me.uxToolStripButtonModificarAlumno.AutoToolTip = False
        Me.uxToolStripButtonModificarAlumno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonModificarAlumno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonModificarAlumno.Name = "uxToolStripButtonModificarAlumno"
        Me.uxToolStripButtonModificarAlumno.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonModificarAlumno.Text = "GruposModificar16"
        Me.uxToolStripButtonModificarAlumno.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonModificarAlumno.ToolTipText = "Modificar alumno"
        '
        'uxToolStripButtonModificarAlumnoCurso
        '
        Me.uxToolStripButtonModificarAlumnoCurso.AutoSize = False
        Me.uxToolStripButtonModificarAlumnoCurso.AutoToolTip = False
        Me.uxToolStripButtonModificarAlumnoCurso.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonModificarAlumnoCurso.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonModificarAlumnoCurso.Name = "uxToolStripButtonModificarAlumnoCurso"
        Me.uxToolStripButtonModificarAlumnoCurso.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonModificarAlumnoCurso.Text = "Casa16"
        Me.uxToolStripButtonModificarAlumnoCurso.ToolTipText = "Modificar alumno en el curso"
        '
        'uxToolStripButtonEstadoFinalAlumno
        '
        Me.uxToolStripButtonEstadoFinalAlumno.AutoSize = False
        Me.uxToolStripButtonEstadoFinalAlumno.AutoToolTip = False
        Me.uxToolStripButtonEstadoFinalAlumno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEstadoFinalAlumno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEstadoFinalAlumno.Name = "uxToolStripButtonEstadoFinalAlumno"
        Me.uxToolStripButtonEstadoFinalAlumno.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEstadoFinalAlumno.Text = "CheckSiAmarillo16"
        Me.uxToolStripButtonEstadoFinalAlumno.ToolTipText = "Estado final de los alumnos seleccionados"
        '
        'uxToolStripButtonBloqueoAlumno
        '
        Me.uxToolStripButtonBloqueoAlumno.AutoSize = False
        Me.uxToolStripButtonBloqueoAlumno.AutoToolTip = False
        Me.uxToolStripButtonBloqueoAlumno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonBloqueoAlumno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonBloqueoAlumno.Name = "uxToolStripButtonBloqueoAlumno"
        Me.uxToolStripButtonBloqueoAlumno.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonBloqueoAlumno.Text = "BloquearAmarillo16"
        Me.uxToolStripButtonBloqueoAlumno.ToolTipText = "Bloqueo / desbloqueo del alumno"
        '
        'uxToolStripButtonBloqueoAlumnoCurso
        '
        Me.uxToolStripButtonBloqueoAlumnoCurso.AutoSize = False
        Me.uxToolStripButtonBloqueoAlumnoCurso.AutoToolTip = False
        Me.uxToolStripButtonBloqueoAlumnoCurso.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonBloqueoAlumnoCurso.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonBloqueoAlumnoCurso.Name = "uxToolStripButtonBloqueoAlumnoCurso"
        Me.uxToolStripButtonBloqueoAlumnoCurso.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonBloqueoAlumnoCurso.Text = "BloquearVioleta16"
        Me.uxToolStripButtonBloqueoAlumnoCurso.ToolTipText = "Bloqueo / desbloqueo del alumno en este curso"
        '
        'uxToolStripButtonVerCambiosEstado
        '
        Me.uxToolStripButtonVerCambiosEstado.AutoSize = False
        Me.uxToolStripButtonVerCambiosEstado.AutoToolTip = False
        Me.uxToolStripButtonVerCambiosEstado.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonVerCambiosEstado.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonVerCambiosEstado.Name = "uxToolStripButtonVerCambiosEstado"
        Me.uxToolStripButtonVerCambiosEstado.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonVerCambiosEstado.Text = "Buscar16"
        Me.uxToolStripButtonVerCambiosEstado.ToolTipText = "Ver cambios de estado"
        '
        'uxToolStripButtonCombinarPdf
        '
        Me.uxToolStripButtonCombinarPdf.AutoSize = False
        Me.uxToolStripButtonCombinarPdf.AutoToolTip = False
        Me.uxToolStripButtonCombinarPdf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonCombinarPdf.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonCombinarPdf.Name = "uxToolStripButtonCombinarPdf"
        Me.uxToolStripButtonCombinarPdf.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonCombinarPdf.Tag = ""
        Me.uxToolStripButtonCombinarPdf.Text = "PDF16"
        Me.uxToolStripButtonCombinarPdf.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonCombinarPdf.ToolTipText = "Combinar pdf"
        '
        'uxToolStripDatos
        '
        Me.uxToolStripDatos.BackgroundImage = CType(resources.GetObject("uxToolStripDatos.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripDatos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripDatos.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripDatos.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripDatos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonFiltrar, Me.uxToolStripButtonBuscar})
        Me.uxToolStripDatos.Location = New System.Drawing.Point(660, 0)
        Me.uxToolStripDatos.Name = "uxToolStripDatos"
        Me.uxToolStripDatos.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripDatos.Size = New System.Drawing.Size(51, 27)
        Me.uxToolStripDatos.TabIndex = 3
        Me.uxToolStripDatos.Text = "Datos"
        '
        'uxToolStripButtonFiltrar
        '
        Me.uxToolStripButtonFiltrar.AutoSize = False
        Me.uxToolStripButtonFiltrar.AutoToolTip = False
        Me.uxToolStripButtonFiltrar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonFiltrar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonFiltrar.Name = "uxToolStripButtonFiltrar"
        Me.uxToolStripButtonFiltrar.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonFiltrar.Text = "CheckSi16"
        Me.uxToolStripButtonFiltrar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonFiltrar.ToolTipText = "Mostrar/Ocultar Filtros"
        '
        'uxToolStripButtonBuscar
        '
        Me.uxToolStripButtonBuscar.AutoSize = False
        Me.uxToolStripButtonBuscar.AutoToolTip = False
        Me.uxToolStripButtonBuscar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonBuscar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonBuscar.Name = "uxToolStripButtonBuscar"
        Me.uxToolStripButtonBuscar.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonBuscar.Text = "Buscar16"
        Me.uxToolStripButtonBuscar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonBuscar.ToolTipText = "Buscar"
        '
        'uxToolStripInformes
        '
        Me.uxToolStripInformes.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripInformes.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripInformes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonExcelDocumentacionPendiente, Me.uxToolStripButtonDocumentacionPendiente, Me.uxToolStripButtonExcelInformeSolicitudVidalaboral, Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados, Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN})
        Me.uxToolStripInformes.Location = New System.Drawing.Point(711, 0)
        Me.uxToolStripInformes.Name = "uxToolStripInformes"
        Me.uxToolStripInformes.Size = New System.Drawing.Size(123, 27)
        Me.uxToolStripInformes.TabIndex = 4
        Me.uxToolStripInformes.Text = "Informes documentación"
        '
        'uxToolStripButtonExcelDocumentacionPendiente
        '
        Me.uxToolStripButtonExcelDocumentacionPendiente.AutoSize = False
        Me.uxToolStripButtonExcelDocumentacionPendiente.AutoToolTip = False
        Me.uxToolStripButtonExcelDocumentacionPendiente.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonExcelDocumentacionPendiente.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonExcelDocumentacionPendiente.Name = "uxToolStripButtonExcelDocumentacionPendiente"
        Me.uxToolStripButtonExcelDocumentacionPendiente.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonExcelDocumentacionPendiente.Text = "Excel16"
        Me.uxToolStripButtonExcelDocumentacionPendiente.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonExcelDocumentacionPendiente.ToolTipText = "Documentación pendiente"
        '
        'uxToolStripButtonDocumentacionPendiente
        '
        Me.uxToolStripButtonDocumentacionPendiente.AutoSize = False
        Me.uxToolStripButtonDocumentacionPendiente.AutoToolTip = False
        Me.uxToolStripButtonDocumentacionPendiente.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDocumentacionPendiente.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDocumentacionPendiente.Name = "uxToolStripButtonDocumentacionPendiente"
        Me.uxToolStripButtonDocumentacionPendiente.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonDocumentacionPendiente.Text = "Word16"
        Me.uxToolStripButtonDocumentacionPendiente.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonDocumentacionPendiente.ToolTipText = "Documentación pendiente"
        '
        'uxToolStripButtonExcelInformeSolicitudVidalaboral
        '
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.AutoSize = False
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.AutoToolTip = False
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.Name = "uxToolStripButtonExcelInformeSolicitudVidalaboral"
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.Text = "Excel16"
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboral.ToolTipText = "Informe de solicitud de vida laboral (todos)"
        '
        'uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados
        '
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.AutoSize = False
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.AutoToolTip = False
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.Name = "uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados"
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.Text = "Excel16"
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados.ToolTipText = "Informe de solicitud de vida laboral (sólo empleados)"
        '
        'uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN
        '
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.AutoSize = False
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.AutoToolTip = False
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.Name = "uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN"
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.Text = "Excel16"
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN.ToolTipText = "Informe de solicitud de vida laboral (CYLAREN)"
        '
    End Sub

End Class
