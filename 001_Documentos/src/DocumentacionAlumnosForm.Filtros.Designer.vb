Partial Class DocumentacionAlumnosForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar mediante el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentFiltros()
        Dim CustomTableRow10 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow20 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow30 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow11 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow12 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow13 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow14 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow1 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow2 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow3 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow4 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow5 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow6 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow7 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow8 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow9 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow15 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow16 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow17 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow18 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow19 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow31 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow32 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow21 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow22 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow23 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim CustomTableRow24 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Me.uxfltTipoEnvioDioploma.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltTipoEnvioDioploma.MiembroMostrar = "Nombre"
        Me.uxfltTipoEnvioDioploma.MiembroValor = "IdTipo"
        Me.uxfltTipoEnvioDioploma.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltTipoEnvioDioploma.Name = "uxfltTipoEnvioDioploma"
        Me.uxfltTipoEnvioDioploma.NombreParametro = "@IdTipoEnvioDiploma"
        Me.uxfltTipoEnvioDioploma.ParametrosSelect.Add(New System.Data.SqlClient.SqlParameter("@IdTipoDefinicion", System.Data.SqlDbType.[Int], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, "25"))
        Me.uxfltTipoEnvioDioploma.ProcSelect = "up_fx_Tipos_Select"
        Me.uxfltTipoEnvioDioploma.Size = New System.Drawing.Size(163, 24)
        Me.uxfltTipoEnvioDioploma.TabIndex = 55
        Me.uxfltTipoEnvioDioploma.UsarComboEscribe = True
        '
        'uxfltCIFEmpresa
        '
        Me.uxfltCIFEmpresa.BackColor = System.Drawing.Color.Transparent
        Me.uxfltCIFEmpresa.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfltCIFEmpresa.CheckBox.AutoSize = True
        Me.uxfltCIFEmpresa.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltCIFEmpresa.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltCIFEmpresa.CheckBox.Name = "uxchkFiltro"
        Me.uxfltCIFEmpresa.CheckBox.Size = New System.Drawing.Size(87, 17)
        Me.uxfltCIFEmpresa.CheckBox.TabIndex = 0
        Me.uxfltCIFEmpresa.CheckBox.Text = "CIF empresa"
        Me.uxfltCIFEmpresa.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltCIFEmpresa.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltCIFEmpresa.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltCIFEmpresa.Location = New System.Drawing.Point(342, 234)
        Me.uxfltCIFEmpresa.MargenPanelControles = -25
        Me.uxfltCIFEmpresa.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltCIFEmpresa.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltCIFEmpresa.Name = "uxfltCIFEmpresa"
        Me.uxfltCIFEmpresa.NombreParametro = "@CIFEmpresa"
        Me.uxfltCIFEmpresa.Size = New System.Drawing.Size(119, 24)
        Me.uxfltCIFEmpresa.TabIndex = 10
        Me.uxfltCIFEmpresa.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfltCIFEmpresa.TipoComparacion = Recursos.Comun.ControlUX.CadenaArgs.Igual
        Me.uxfltCIFEmpresa.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxfltIdTipoEstadoCertificacionCurso
        '
        Me.uxfltIdTipoEstadoCertificacionCurso.AutoCargarDatos = True
        Me.uxfltIdTipoEstadoCertificacionCurso.BackColor = System.Drawing.Color.Transparent
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.AutoSize = True
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.Name = "uxchkFiltro"
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.Size = New System.Drawing.Size(114, 17)
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.TabIndex = 0
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.Text = "Certificación curso"
        Me.uxfltIdTipoEstadoCertificacionCurso.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltIdTipoEstadoCertificacionCurso.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltIdTipoEstadoCertificacionCurso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxfltIdTipoEstadoCertificacionCurso.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltIdTipoEstadoCertificacionCurso.Location = New System.Drawing.Point(470, 258)
        Me.uxfltIdTipoEstadoCertificacionCurso.MargenPanelControles = 0
        Me.uxfltIdTipoEstadoCertificacionCurso.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltIdTipoEstadoCertificacionCurso.MiembroMostrar = "Nombre"
        Me.uxfltIdTipoEstadoCertificacionCurso.MiembroValor = "IdTipo"
        Me.uxfltIdTipoEstadoCertificacionCurso.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltIdTipoEstadoCertificacionCurso.Name = "uxfltIdTipoEstadoCertificacionCurso"
        Me.uxfltIdTipoEstadoCertificacionCurso.NombreParametro = "@IdTipoEstadoCertificacionCurso"
        Me.uxfltIdTipoEstadoCertificacionCurso.ParametrosSelect.Add(New System.Data.SqlClient.SqlParameter("@IdTipoDefinicion", System.Data.SqlDbType.[Int], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, "30"))
        Me.uxfltIdTipoEstadoCertificacionCurso.ProcSelect = "up_fx_Tipos_Select"
        Me.uxfltIdTipoEstadoCertificacionCurso.Size = New System.Drawing.Size(189, 24)
        Me.uxfltIdTipoEstadoCertificacionCurso.TabIndex = 57
        '
        'uxfltIdTipoEstadoFinalPlan
        '
        Me.uxfltIdTipoEstadoFinalPlan.AutoCargarDatos = True
        Me.uxfltIdTipoEstadoFinalPlan.BackColor = System.Drawing.Color.Transparent
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.AutoSize = True
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.Name = "uxchkFiltro"
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.Size = New System.Drawing.Size(105, 17)
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.TabIndex = 0
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.Text = "Estado final plan"
        Me.uxfltIdTipoEstadoFinalPlan.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltIdTipoEstadoFinalPlan.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltIdTipoEstadoFinalPlan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxfltIdTipoEstadoFinalPlan.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltIdTipoEstadoFinalPlan.Location = New System.Drawing.Point(253, 258)
        Me.uxfltIdTipoEstadoFinalPlan.MargenPanelControles = 8
        Me.uxfltIdTipoEstadoFinalPlan.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltIdTipoEstadoFinalPlan.MiembroMostrar = "Nombre"
        Me.uxfltIdTipoEstadoFinalPlan.MiembroValor = "IdTipo"
        Me.uxfltIdTipoEstadoFinalPlan.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltIdTipoEstadoFinalPlan.Name = "uxfltIdTipoEstadoFinalPlan"
        Me.uxfltIdTipoEstadoFinalPlan.NombreParametro = "@IdTipoEstadoFinalPlan"
        Me.uxfltIdTipoEstadoFinalPlan.ParametrosSelect.Add(New System.Data.SqlClient.SqlParameter("@IdTipoDefinicion", System.Data.SqlDbType.[Int], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, "29"))
        Me.uxfltIdTipoEstadoFinalPlan.ProcSelect = "up_fx_Tipos_Select"
        Me.uxfltIdTipoEstadoFinalPlan.Size = New System.Drawing.Size(209, 24)
        Me.uxfltIdTipoEstadoFinalPlan.TabIndex = 12
        '
        'uxfltIdTipoCustodiaPlan
        '
        Me.uxfltIdTipoCustodiaPlan.AutoCargarDatos = True
        Me.uxfltIdTipoCustodiaPlan.BackColor = System.Drawing.Color.Transparent
        Me.uxfltIdTipoCustodiaPlan.CheckBox.AutoSize = True
        Me.uxfltIdTipoCustodiaPlan.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltIdTipoCustodiaPlan.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltIdTipoCustodiaPlan.CheckBox.Name = "uxchkFiltro"
        Me.uxfltIdTipoCustodiaPlan.CheckBox.Size = New System.Drawing.Size(91, 17)
        Me.uxfltIdTipoCustodiaPlan.CheckBox.TabIndex = 0
        Me.uxfltIdTipoCustodiaPlan.CheckBox.Text = "Custodia plan"
        Me.uxfltIdTipoCustodiaPlan.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltIdTipoCustodiaPlan.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltIdTipoCustodiaPlan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxfltIdTipoCustodiaPlan.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltIdTipoCustodiaPlan.Location = New System.Drawing.Point(8, 258)
        Me.uxfltIdTipoCustodiaPlan.MargenPanelControles = -20
        Me.uxfltIdTipoCustodiaPlan.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltIdTipoCustodiaPlan.MiembroMostrar = "Nombre"
        Me.uxfltIdTipoCustodiaPlan.MiembroValor = "IdTipo"
        Me.uxfltIdTipoCustodiaPlan.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltIdTipoCustodiaPlan.Name = "uxfltIdTipoCustodiaPlan"
        Me.uxfltIdTipoCustodiaPlan.NombreParametro = "@IdTipoCustodiaPlan"
        Me.uxfltIdTipoCustodiaPlan.ParametrosSelect.Add(New System.Data.SqlClient.SqlParameter("@IdTipoDefinicion", System.Data.SqlDbType.[Int], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, "28"))
        Me.uxfltIdTipoCustodiaPlan.ProcSelect = "up_fx_Tipos_Select"
        Me.uxfltIdTipoCustodiaPlan.Size = New System.Drawing.Size(198, 24)
        Me.uxfltIdTipoCustodiaPlan.TabIndex = 11
        '
        'uxfltMedioConicimiento
        '
        Me.uxfltMedioConicimiento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxfltMedioConicimiento.AutoCargarDatos = True
        Me.uxfltMedioConicimiento.BackColor = System.Drawing.Color.Transparent
        Me.uxfltMedioConicimiento.CheckBox.AutoSize = True
        Me.uxfltMedioConicimiento.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltMedioConicimiento.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltMedioConicimiento.CheckBox.Name = "uxchkFiltro"
        Me.uxfltMedioConicimiento.CheckBox.Size = New System.Drawing.Size(85, 17)
        Me.uxfltMedioConicimiento.CheckBox.TabIndex = 0
        Me.uxfltMedioConicimiento.CheckBox.Text = "Med. conoc."
        Me.uxfltMedioConicimiento.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltMedioConicimiento.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltMedioConicimiento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxfltMedioConicimiento.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltMedioConicimiento.Location = New System.Drawing.Point(902, 231)
        Me.uxfltMedioConicimiento.MargenPanelControles = -30
        Me.uxfltMedioConicimiento.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltMedioConicimiento.MiembroMostrar = "Nombre"
        Me.uxfltMedioConicimiento.MiembroValor = "IdPreinscripcionTipoConocimiento"
        Me.uxfltMedioConicimiento.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltMedioConicimiento.Name = "uxfltMedioConicimiento"
        Me.uxfltMedioConicimiento.NombreParametro = "@IdPreinscripcionTipoConocimiento"
        Me.uxfltMedioConicimiento.ParametrosSelect.Add(New System.Data.SqlClient.SqlParameter("@Padres", System.Data.SqlDbType.[Int], 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, "1"))
        Me.uxfltMedioConicimiento.ProcSelect = "up_fx_Preinscripciones_TiposConocimiento_Select"
        Me.uxfltMedioConicimiento.Size = New System.Drawing.Size(223, 24)
        Me.uxfltMedioConicimiento.TabIndex = 56
        Me.uxfltMedioConicimiento.UsarComboEscribe = True
        '
        'uxfltServicioCambio
        '
        Me.uxfltServicioCambio.AnadirElementoSinAsignar = True
        Me.uxfltServicioCambio.AutoCargarDatos = True
        Me.uxfltServicioCambio.BackColor = System.Drawing.Color.Transparent
        Me.uxfltServicioCambio.CheckBox.AutoSize = True
        Me.uxfltServicioCambio.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltServicioCambio.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltServicioCambio.CheckBox.Name = "uxchkFiltro"
        Me.uxfltServicioCambio.CheckBox.Size = New System.Drawing.Size(88, 17)
        Me.uxfltServicioCambio.CheckBox.TabIndex = 0
        Me.uxfltServicioCambio.CheckBox.Text = "Serv. cambio"
        Me.uxfltServicioCambio.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltServicioCambio.ColorFoco = System.Drawing.Color.LightCyan
        CustomTableRow10.Nombre = "S/a"
        CustomTableRow10.Valor = -1
        CustomTableRow20.Nombre = "Sí"
        CustomTableRow20.Valor = 1
        CustomTableRow30.Nombre = "No"
        CustomTableRow30.Valor = 0
        Me.uxfltServicioCambio.CustomTable.Add(CustomTableRow10)
        Me.uxfltServicioCambio.CustomTable.Add(CustomTableRow20)
        Me.uxfltServicioCambio.CustomTable.Add(CustomTableRow30)
        Me.uxfltServicioCambio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxfltServicioCambio.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltServicioCambio.GenerarParametros = False
        Me.uxfltServicioCambio.Location = New System.Drawing.Point(661, 182)
        Me.uxfltServicioCambio.MargenPanelControles = -30
        Me.uxfltServicioCambio.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltServicioCambio.MiembroMostrar = "Nombre"
        Me.uxfltServicioCambio.MiembroValor = "IdTipo"
        Me.uxfltServicioCambio.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltServicioCambio.Name = "uxfltServicioCambio"
        Me.uxfltServicioCambio.NombreParametro = "@IdTipoServicioCambio"
        Me.uxfltServicioCambio.ParametrosSelect.Add(New System.Data.SqlClient.SqlParameter("@IdTipoDefinicion", System.Data.SqlDbType.[Int], 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, "23"))
        Me.uxfltServicioCambio.ProcSelect = "up_fx_Tipos_Select"
        Me.uxfltServicioCambio.Size = New System.Drawing.Size(130, 24)
        Me.uxfltServicioCambio.TabIndex = 37
        '
        'uxfltCodigoBarras
        '
        Me.uxfltCodigoBarras.BackColor = System.Drawing.Color.Transparent
        Me.uxfltCodigoBarras.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfltCodigoBarras.CheckBox.AutoSize = True
        Me.uxfltCodigoBarras.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltCodigoBarras.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltCodigoBarras.CheckBox.Name = "uxchkFiltro"
        Me.uxfltCodigoBarras.CheckBox.Size = New System.Drawing.Size(47, 17)
        Me.uxfltCodigoBarras.CheckBox.TabIndex = 0
        Me.uxfltCodigoBarras.CheckBox.Text = "C.B."
        Me.uxfltCodigoBarras.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltCodigoBarras.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltCodigoBarras.Estilo = Recursos.FiltroBase.EstiloControl.Horizontal
        Me.uxfltCodigoBarras.Location = New System.Drawing.Point(648, 107)
        Me.uxfltCodigoBarras.MargenPanelControles = -70
        Me.uxfltCodigoBarras.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltCodigoBarras.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltCodigoBarras.Name = "uxfltCodigoBarras"
        Me.uxfltCodigoBarras.NombreParametro = "@CodigoBarras"
        Me.uxfltCodigoBarras.Size = New System.Drawing.Size(103, 24)
        Me.uxfltCodigoBarras.TabIndex = 15
        Me.uxfltCodigoBarras.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfltCodigoBarras.TipoComparacion = Recursos.Comun.ControlUX.CadenaArgs.Igual
        Me.uxfltCodigoBarras.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxpckFechaDescargaDiplomaDesde
        '
        Me.uxpckFechaDescargaDiplomaDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaDescargaDiplomaDesde.Location = New System.Drawing.Point(940, 209)
        Me.uxpckFechaDescargaDiplomaDesde.Name = "uxpckFechaDescargaDiplomaDesde"
        Me.uxpckFechaDescargaDiplomaDesde.Size = New System.Drawing.Size(83, 21)
        Me.uxpckFechaDescargaDiplomaDesde.TabIndex = 48
        Me.uxpckFechaDescargaDiplomaDesde.Visible = False
        '
        'uxchkFechaDescargaDiploma
        '
        Me.uxchkFechaDescargaDiploma.AutoSize = True
        Me.uxchkFechaDescargaDiploma.Location = New System.Drawing.Point(797, 211)
        Me.uxchkFechaDescargaDiploma.Name = "uxchkFechaDescargaDiploma"
        Me.uxchkFechaDescargaDiploma.Size = New System.Drawing.Size(141, 17)
        Me.uxchkFechaDescargaDiploma.TabIndex = 47
        Me.uxchkFechaDescargaDiploma.Text = "Fecha descarga diploma"
        Me.uxchkFechaDescargaDiploma.UseVisualStyleBackColor = True
        '
        'uxcmbEstadoRevision
        '
        Me.uxcmbEstadoRevision.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbEstadoRevision.ColorFoco = System.Drawing.Color.LightCyan
        CustomTableRow11.Nombre = "Completa"
        CustomTableRow11.Valor = 0
        CustomTableRow12.Nombre = "Mal (devolución)"
        CustomTableRow12.Valor = 1
        CustomTableRow13.Nombre = "Incompleta"
        CustomTableRow13.Valor = 2
        CustomTableRow14.Nombre = "Cerrada con deficiencia"
        CustomTableRow14.Valor = 3
        Me.uxcmbEstadoRevision.CustomTable.Add(CustomTableRow11)
        Me.uxcmbEstadoRevision.CustomTable.Add(CustomTableRow12)
        Me.uxcmbEstadoRevision.CustomTable.Add(CustomTableRow13)
        Me.uxcmbEstadoRevision.CustomTable.Add(CustomTableRow14)
        Me.uxcmbEstadoRevision.DisplayMember = "Nombre"
        Me.uxcmbEstadoRevision.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbEstadoRevision.FormattingEnabled = True
        Me.uxcmbEstadoRevision.Location = New System.Drawing.Point(1025, 184)
        Me.uxcmbEstadoRevision.MiembroMostrar = Nothing
        Me.uxcmbEstadoRevision.MiembroValor = Nothing
        Me.uxcmbEstadoRevision.Name = "uxcmbEstadoRevision"
        Me.uxcmbEstadoRevision.ProcSelect = Nothing
        Me.uxcmbEstadoRevision.Size = New System.Drawing.Size(101, 21)
        Me.uxcmbEstadoRevision.TabIndex = 41
        Me.uxcmbEstadoRevision.UsarCustomTable = True
        Me.uxcmbEstadoRevision.ValueMember = "Valor"
        Me.uxcmbEstadoRevision.Visible = False
        '
        'uxcmbDiplomaDescargado
        '
        Me.uxcmbDiplomaDescargado.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbDiplomaDescargado.ColorFoco = System.Drawing.SystemColors.Window
        CustomTableRow1.Nombre = "No"
        CustomTableRow1.Valor = -1
        CustomTableRow2.Nombre = "Sí"
        CustomTableRow2.Valor = 3
        CustomTableRow3.Nombre = "Sí, por la web"
        CustomTableRow3.Valor = 0
        CustomTableRow4.Nombre = "Sí, descarga automática"
        CustomTableRow4.Valor = 1
        CustomTableRow5.Nombre = "Sí, por el personal de Telrivel"
        CustomTableRow5.Valor = 2
        Me.uxcmbDiplomaDescargado.CustomTable.Add(CustomTableRow1)
        Me.uxcmbDiplomaDescargado.CustomTable.Add(CustomTableRow2)
        Me.uxcmbDiplomaDescargado.CustomTable.Add(CustomTableRow3)
        Me.uxcmbDiplomaDescargado.CustomTable.Add(CustomTableRow4)
        Me.uxcmbDiplomaDescargado.CustomTable.Add(CustomTableRow5)
        Me.uxcmbDiplomaDescargado.DisplayMember = "Nombre"
        Me.uxcmbDiplomaDescargado.FormattingEnabled = True
        Me.uxcmbDiplomaDescargado.Location = New System.Drawing.Point(1044, 109)
        Me.uxcmbDiplomaDescargado.MiembroMostrar = Nothing
        Me.uxcmbDiplomaDescargado.MiembroValor = Nothing
        Me.uxcmbDiplomaDescargado.Name = "uxcmbDiplomaDescargado"
        Me.uxcmbDiplomaDescargado.ProcSelect = Nothing
        Me.uxcmbDiplomaDescargado.Size = New System.Drawing.Size(82, 21)
        Me.uxcmbDiplomaDescargado.TabIndex = 21
        Me.uxcmbDiplomaDescargado.UsarComboEscribe = True
        Me.uxcmbDiplomaDescargado.UsarCustomTable = True
        Me.uxcmbDiplomaDescargado.ValueMember = "Valor"
        Me.uxcmbDiplomaDescargado.Visible = False
        '
        'uxpckFechaDescargaDiplomaHasta
        '
        Me.uxpckFechaDescargaDiplomaHasta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaDescargaDiplomaHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaDescargaDiplomaHasta.Location = New System.Drawing.Point(1041, 209)
        Me.uxpckFechaDescargaDiplomaHasta.Name = "uxpckFechaDescargaDiplomaHasta"
        Me.uxpckFechaDescargaDiplomaHasta.Size = New System.Drawing.Size(84, 21)
        Me.uxpckFechaDescargaDiplomaHasta.TabIndex = 50
        Me.uxpckFechaDescargaDiplomaHasta.Visible = False
        '
        'uxchkDiplomaDescargado
        '
        Me.uxchkDiplomaDescargado.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkDiplomaDescargado.AutoSize = True
        Me.uxchkDiplomaDescargado.Location = New System.Drawing.Point(973, 111)
        Me.uxchkDiplomaDescargado.Name = "uxchkDiplomaDescargado"
        Me.uxchkDiplomaDescargado.Size = New System.Drawing.Size(76, 17)
        Me.uxchkDiplomaDescargado.TabIndex = 20
        Me.uxchkDiplomaDescargado.Text = "Dipl. desc."
        Me.uxchkDiplomaDescargado.UseVisualStyleBackColor = True
        '
        'uxchkEstadoRevision
        '
        Me.uxchkEstadoRevision.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkEstadoRevision.AutoSize = True
        Me.uxchkEstadoRevision.Location = New System.Drawing.Point(945, 186)
        Me.uxchkEstadoRevision.Name = "uxchkEstadoRevision"
        Me.uxchkEstadoRevision.Size = New System.Drawing.Size(85, 17)
        Me.uxchkEstadoRevision.TabIndex = 40
        Me.uxchkEstadoRevision.Text = "Est. revisión"
        Me.uxchkEstadoRevision.UseVisualStyleBackColor = True
        '
        'uxcmbAlumnoRevisado
        '
        Me.uxcmbAlumnoRevisado.ColorFoco = System.Drawing.SystemColors.Window
        CustomTableRow6.Nombre = "No"
        CustomTableRow6.Valor = 0
        CustomTableRow7.Nombre = "Si"
        CustomTableRow7.Valor = 1
        Me.uxcmbAlumnoRevisado.CustomTable.Add(CustomTableRow6)
        Me.uxcmbAlumnoRevisado.CustomTable.Add(CustomTableRow7)
        Me.uxcmbAlumnoRevisado.DisplayMember = "Nombre"
        Me.uxcmbAlumnoRevisado.FormattingEnabled = True
        Me.uxcmbAlumnoRevisado.Location = New System.Drawing.Point(906, 159)
        Me.uxcmbAlumnoRevisado.MiembroMostrar = Nothing
        Me.uxcmbAlumnoRevisado.MiembroValor = Nothing
        Me.uxcmbAlumnoRevisado.Name = "uxcmbAlumnoRevisado"
        Me.uxcmbAlumnoRevisado.ProcSelect = Nothing
        Me.uxcmbAlumnoRevisado.Size = New System.Drawing.Size(36, 21)
        Me.uxcmbAlumnoRevisado.TabIndex = 33
        Me.uxcmbAlumnoRevisado.UsarComboEscribe = True
        Me.uxcmbAlumnoRevisado.UsarCustomTable = True
        Me.uxcmbAlumnoRevisado.ValueMember = "Valor"
        Me.uxcmbAlumnoRevisado.Visible = False
        '
        'uxchkAlumnoRevisado
        '
        Me.uxchkAlumnoRevisado.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkAlumnoRevisado.AutoSize = True
        Me.uxchkAlumnoRevisado.Location = New System.Drawing.Point(797, 161)
        Me.uxchkAlumnoRevisado.Name = "uxchkAlumnoRevisado"
        Me.uxchkAlumnoRevisado.Size = New System.Drawing.Size(105, 17)
        Me.uxchkAlumnoRevisado.TabIndex = 32
        Me.uxchkAlumnoRevisado.Text = "Alumno revisado"
        Me.uxchkAlumnoRevisado.UseVisualStyleBackColor = True
        '
        'uxcmbIOrdenEnvDiploma
        '
        Me.uxcmbIOrdenEnvDiploma.ColorFoco = System.Drawing.SystemColors.Window
        CustomTableRow8.Nombre = "No"
        CustomTableRow8.Valor = 0
        CustomTableRow9.Nombre = "Si"
        CustomTableRow9.Valor = 1
        Me.uxcmbIOrdenEnvDiploma.CustomTable.Add(CustomTableRow8)
        Me.uxcmbIOrdenEnvDiploma.CustomTable.Add(CustomTableRow9)
        Me.uxcmbIOrdenEnvDiploma.DisplayMember = "Nombre"
        Me.uxcmbIOrdenEnvDiploma.FormattingEnabled = True
        Me.uxcmbIOrdenEnvDiploma.Location = New System.Drawing.Point(567, 209)
        Me.uxcmbIOrdenEnvDiploma.MiembroMostrar = Nothing
        Me.uxcmbIOrdenEnvDiploma.MiembroValor = Nothing
        Me.uxcmbIOrdenEnvDiploma.Name = "uxcmbIOrdenEnvDiploma"
        Me.uxcmbIOrdenEnvDiploma.ProcSelect = Nothing
        Me.uxcmbIOrdenEnvDiploma.Size = New System.Drawing.Size(41, 21)
        Me.uxcmbIOrdenEnvDiploma.TabIndex = 43
        Me.uxcmbIOrdenEnvDiploma.UsarCustomTable = True
        Me.uxcmbIOrdenEnvDiploma.ValueMember = "Valor"
        Me.uxcmbIOrdenEnvDiploma.Visible = False
        '
        'uxcmbDocumentacionPendiente
        '
        Me.uxcmbDocumentacionPendiente.ColorFoco = System.Drawing.SystemColors.Window
        CustomTableRow15.Nombre = "No"
        CustomTableRow15.Valor = 0
        CustomTableRow16.Nombre = "Sí"
        CustomTableRow16.Valor = 1
        Me.uxcmbDocumentacionPendiente.CustomTable.Add(CustomTableRow15)
        Me.uxcmbDocumentacionPendiente.CustomTable.Add(CustomTableRow16)
        Me.uxcmbDocumentacionPendiente.DisplayMember = "Nombre"
        Me.uxcmbDocumentacionPendiente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbDocumentacionPendiente.FormattingEnabled = True
        Me.uxcmbDocumentacionPendiente.Location = New System.Drawing.Point(906, 184)
        Me.uxcmbDocumentacionPendiente.MiembroMostrar = Nothing
        Me.uxcmbDocumentacionPendiente.MiembroValor = Nothing
        Me.uxcmbDocumentacionPendiente.Name = "uxcmbDocumentacionPendiente"
        Me.uxcmbDocumentacionPendiente.ProcSelect = Nothing
        Me.uxcmbDocumentacionPendiente.Size = New System.Drawing.Size(36, 21)
        Me.uxcmbDocumentacionPendiente.TabIndex = 39
        Me.uxcmbDocumentacionPendiente.UsarCustomTable = True
        Me.uxcmbDocumentacionPendiente.ValueMember = "Valor"
        Me.uxcmbDocumentacionPendiente.Visible = False
        '
        'uxcmbCentroCaptador
        '
        Me.uxcmbCentroCaptador.FormattingEnabled = True
        Me.uxcmbCentroCaptador.Location = New System.Drawing.Point(567, 159)
        Me.uxcmbCentroCaptador.Name = "uxcmbCentroCaptador"
        Me.uxcmbCentroCaptador.Size = New System.Drawing.Size(226, 21)
        Me.uxcmbCentroCaptador.TabIndex = 31
        Me.uxcmbCentroCaptador.Visible = False
        '
        'uxchkAlumnosRequerirDocumentacion
        '
        Me.uxchkAlumnosRequerirDocumentacion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkAlumnosRequerirDocumentacion.AutoSize = True
        Me.uxchkAlumnosRequerirDocumentacion.Checked = True
        Me.uxchkAlumnosRequerirDocumentacion.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxchkAlumnosRequerirDocumentacion.Location = New System.Drawing.Point(470, 186)
        Me.uxchkAlumnosRequerirDocumentacion.Name = "uxchkAlumnosRequerirDocumentacion"
        Me.uxchkAlumnosRequerirDocumentacion.Size = New System.Drawing.Size(191, 17)
        Me.uxchkAlumnosRequerirDocumentacion.TabIndex = 36
        Me.uxchkAlumnosRequerirDocumentacion.Text = "Alumnos a los que requerir docum."
        Me.uxchkAlumnosRequerirDocumentacion.UseVisualStyleBackColor = True
        '
        'uxchkCentroCaptador
        '
        Me.uxchkCentroCaptador.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkCentroCaptador.AutoSize = True
        Me.uxchkCentroCaptador.Location = New System.Drawing.Point(470, 161)
        Me.uxchkCentroCaptador.Name = "uxchkCentroCaptador"
        Me.uxchkCentroCaptador.Size = New System.Drawing.Size(105, 17)
        Me.uxchkCentroCaptador.TabIndex = 30
        Me.uxchkCentroCaptador.Text = "Centro captador"
        Me.uxchkCentroCaptador.UseVisualStyleBackColor = True
        '
        'uxlstDocumentacion
        '
        Me.uxlstDocumentacion.FormattingEnabled = True
        Me.uxlstDocumentacion.Location = New System.Drawing.Point(878, 34)
        Me.uxlstDocumentacion.Name = "uxlstDocumentacion"
        Me.uxlstDocumentacion.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstDocumentacion.Size = New System.Drawing.Size(213, 17)
        Me.uxlstDocumentacion.TabIndex = 4
        Me.uxlstDocumentacion.Visible = False
        '
        'uxchkDocumentacion
        '
        Me.uxchkDocumentacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkDocumentacion.AutoSize = True
        Me.uxchkDocumentacion.Location = New System.Drawing.Point(783, 34)
        Me.uxchkDocumentacion.Name = "uxchkDocumentacion"
        Me.uxchkDocumentacion.Size = New System.Drawing.Size(99, 17)
        Me.uxchkDocumentacion.TabIndex = 3
        Me.uxchkDocumentacion.Text = "Documentación"
        Me.uxchkDocumentacion.UseVisualStyleBackColor = True
        Me.uxchkDocumentacion.Visible = False
        '
        'uxcmbDocumentacion
        '
        Me.uxcmbDocumentacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbDocumentacion.ColorFoco = System.Drawing.SystemColors.Window
        CustomTableRow17.Nombre = "No"
        CustomTableRow17.Valor = 0
        CustomTableRow18.Nombre = "Sí"
        CustomTableRow18.Valor = 1
        CustomTableRow19.Nombre = "N.R."
        CustomTableRow19.Valor = 2
        Me.uxcmbDocumentacion.CustomTable.Add(CustomTableRow17)
        Me.uxcmbDocumentacion.CustomTable.Add(CustomTableRow18)
        Me.uxcmbDocumentacion.CustomTable.Add(CustomTableRow19)
        Me.uxcmbDocumentacion.DisplayMember = "Nombre"
        Me.uxcmbDocumentacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbDocumentacion.FormattingEnabled = True
        Me.uxcmbDocumentacion.Location = New System.Drawing.Point(1096, 32)
        Me.uxcmbDocumentacion.MiembroMostrar = Nothing
        Me.uxcmbDocumentacion.MiembroValor = Nothing
        Me.uxcmbDocumentacion.Name = "uxcmbDocumentacion"
        Me.uxcmbDocumentacion.ProcSelect = Nothing
        Me.uxcmbDocumentacion.Size = New System.Drawing.Size(37, 21)
        Me.uxcmbDocumentacion.TabIndex = 6
        Me.uxcmbDocumentacion.UsarCustomTable = True
        Me.uxcmbDocumentacion.ValueMember = "Valor"
        Me.uxcmbDocumentacion.Visible = False
        '
        'uxchkOrdenEnvioDiploma
        '
        Me.uxchkOrdenEnvioDiploma.AutoSize = True
        Me.uxchkOrdenEnvioDiploma.Location = New System.Drawing.Point(470, 211)
        Me.uxchkOrdenEnvioDiploma.Name = "uxchkOrdenEnvioDiploma"
        Me.uxchkOrdenEnvioDiploma.Size = New System.Drawing.Size(102, 17)
        Me.uxchkOrdenEnvioDiploma.TabIndex = 42
        Me.uxchkOrdenEnvioDiploma.Text = "Orden env. dip."
        Me.uxchkOrdenEnvioDiploma.UseVisualStyleBackColor = True
        '
        'uxpckOrdenEnvioDiplomaFechaHasta
        '
        Me.uxpckOrdenEnvioDiplomaFechaHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckOrdenEnvioDiplomaFechaHasta.Location = New System.Drawing.Point(713, 209)
        Me.uxpckOrdenEnvioDiplomaFechaHasta.Name = "uxpckOrdenEnvioDiplomaFechaHasta"
        Me.uxpckOrdenEnvioDiplomaFechaHasta.Size = New System.Drawing.Size(80, 21)
        Me.uxpckOrdenEnvioDiplomaFechaHasta.TabIndex = 46
        Me.uxpckOrdenEnvioDiplomaFechaHasta.Visible = False
        '
        'uxlblOrdenEnvioDiplomaFecha
        '
        Me.uxlblOrdenEnvioDiplomaFecha.AutoSize = True
        Me.uxlblOrdenEnvioDiplomaFecha.Location = New System.Drawing.Point(698, 213)
        Me.uxlblOrdenEnvioDiplomaFecha.Name = "uxlblOrdenEnvioDiplomaFecha"
        Me.uxlblOrdenEnvioDiplomaFecha.Size = New System.Drawing.Size(13, 13)
        Me.uxlblOrdenEnvioDiplomaFecha.TabIndex = 45
        Me.uxlblOrdenEnvioDiplomaFecha.Text = "a"
        Me.uxlblOrdenEnvioDiplomaFecha.Visible = False
        '
        'uxpckOrdenEnvioDiplomaFechaDesde
        '
        Me.uxpckOrdenEnvioDiplomaFechaDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckOrdenEnvioDiplomaFechaDesde.Location = New System.Drawing.Point(614, 209)
        Me.uxpckOrdenEnvioDiplomaFechaDesde.Name = "uxpckOrdenEnvioDiplomaFechaDesde"
        Me.uxpckOrdenEnvioDiplomaFechaDesde.Size = New System.Drawing.Size(80, 21)
        Me.uxpckOrdenEnvioDiplomaFechaDesde.TabIndex = 44
        Me.uxpckOrdenEnvioDiplomaFechaDesde.Visible = False
        '
        'uxcmbProvLugar
        '
        Me.uxcmbProvLugar.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.uxcmbProvLugar.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.uxcmbProvLugar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbProvLugar.FormattingEnabled = True
        Me.uxcmbProvLugar.Location = New System.Drawing.Point(232, 234)
        Me.uxcmbProvLugar.Name = "uxcmbProvLugar"
        Me.uxcmbProvLugar.Size = New System.Drawing.Size(103, 21)
        Me.uxcmbProvLugar.TabIndex = 9
        Me.uxcmbProvLugar.Visible = False
        '
        'uxchkProvLugar
        '
        Me.uxchkProvLugar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkProvLugar.AutoSize = True
        Me.uxchkProvLugar.Location = New System.Drawing.Point(154, 236)
        Me.uxchkProvLugar.Name = "uxchkProvLugar"
        Me.uxchkProvLugar.Size = New System.Drawing.Size(79, 17)
        Me.uxchkProvLugar.TabIndex = 8
        Me.uxchkProvLugar.Text = "Prov. lugar"
        Me.uxchkProvLugar.UseVisualStyleBackColor = True
        '
        'uxtxtLocalidad
        '
        Me.uxtxtLocalidad.Location = New System.Drawing.Point(74, 234)
        Me.uxtxtLocalidad.MaxLength = 200
        Me.uxtxtLocalidad.Name = "uxtxtLocalidad"
        Me.uxtxtLocalidad.Size = New System.Drawing.Size(74, 21)
        Me.uxtxtLocalidad.TabIndex = 7
        Me.uxtxtLocalidad.Visible = False
        '
        'uxchkLocalidad
        '
        Me.uxchkLocalidad.AutoSize = True
        Me.uxchkLocalidad.Location = New System.Drawing.Point(8, 236)
        Me.uxchkLocalidad.Name = "uxchkLocalidad"
        Me.uxchkLocalidad.Size = New System.Drawing.Size(70, 17)
        Me.uxchkLocalidad.TabIndex = 6
        Me.uxchkLocalidad.Text = "Localidad"
        Me.uxchkLocalidad.UseVisualStyleBackColor = True
        '
        'uxchkDocumentacionPendiente
        '
        Me.uxchkDocumentacionPendiente.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkDocumentacionPendiente.AutoSize = True
        Me.uxchkDocumentacionPendiente.Location = New System.Drawing.Point(797, 186)
        Me.uxchkDocumentacionPendiente.Name = "uxchkDocumentacionPendiente"
        Me.uxchkDocumentacionPendiente.Size = New System.Drawing.Size(99, 17)
        Me.uxchkDocumentacionPendiente.TabIndex = 38
        Me.uxchkDocumentacionPendiente.Text = "Doc. pendiente"
        Me.uxchkDocumentacionPendiente.UseVisualStyleBackColor = True
        '
        'uxlstIEstadoFinalTelrivel
        '
        Me.uxlstIEstadoFinalTelrivel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlstIEstadoFinalTelrivel.AutoCargarDatos = True
        Me.uxlstIEstadoFinalTelrivel.ColorFoco = System.Drawing.SystemColors.Window
        Me.uxlstIEstadoFinalTelrivel.DisplayMember = "Valor"
        Me.uxlstIEstadoFinalTelrivel.FormattingEnabled = True
        Me.uxlstIEstadoFinalTelrivel.Location = New System.Drawing.Point(1025, 136)
        Me.uxlstIEstadoFinalTelrivel.MiembroMostrar = "Nombre"
        Me.uxlstIEstadoFinalTelrivel.MiembroValor = "IdEstadoFinal"
        Me.uxlstIEstadoFinalTelrivel.Name = "uxlstIEstadoFinalTelrivel"
        Me.uxlstIEstadoFinalTelrivel.ProcSelect = "up_fx_EstadosFinales_Select"
        Me.uxlstIEstadoFinalTelrivel.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstIEstadoFinalTelrivel.Size = New System.Drawing.Size(101, 17)
        Me.uxlstIEstadoFinalTelrivel.TabIndex = 29
        Me.uxlstIEstadoFinalTelrivel.ValueMember = "Valor"
        Me.uxlstIEstadoFinalTelrivel.Visible = False
        '
        'uxlstIEstadoFinal
        '
        Me.uxlstIEstadoFinal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlstIEstadoFinal.AutoCargarDatos = True
        Me.uxlstIEstadoFinal.ColorFoco = System.Drawing.SystemColors.Window
        Me.uxlstIEstadoFinal.DisplayMember = "Valor"
        Me.uxlstIEstadoFinal.FormattingEnabled = True
        Me.uxlstIEstadoFinal.Location = New System.Drawing.Point(1025, 161)
        Me.uxlstIEstadoFinal.MiembroMostrar = "Nombre"
        Me.uxlstIEstadoFinal.MiembroValor = "IdEstadoFinal"
        Me.uxlstIEstadoFinal.Name = "uxlstIEstadoFinal"
        Me.uxlstIEstadoFinal.ProcSelect = "up_fx_EstadosFinales_Select"
        Me.uxlstIEstadoFinal.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.uxlstIEstadoFinal.Size = New System.Drawing.Size(101, 17)
        Me.uxlstIEstadoFinal.TabIndex = 35
        Me.uxlstIEstadoFinal.ValueMember = "Valor"
        Me.uxlstIEstadoFinal.Visible = False
        '
        'uxcmbIAluCaptado
        '
        Me.uxcmbIAluCaptado.ColorFoco = System.Drawing.SystemColors.Window
        CustomTableRow31.Nombre = "No"
        CustomTableRow31.Valor = 0
        CustomTableRow32.Nombre = "Si"
        CustomTableRow32.Valor = 1
        Me.uxcmbIAluCaptado.CustomTable.Add(CustomTableRow31)
        Me.uxcmbIAluCaptado.CustomTable.Add(CustomTableRow32)
        Me.uxcmbIAluCaptado.DisplayMember = "Nombre"
        Me.uxcmbIAluCaptado.FormattingEnabled = True
        Me.uxcmbIAluCaptado.Location = New System.Drawing.Point(756, 134)
        Me.uxcmbIAluCaptado.MiembroMostrar = Nothing
        Me.uxcmbIAluCaptado.MiembroValor = Nothing
        Me.uxcmbIAluCaptado.Name = "uxcmbIAluCaptado"
        Me.uxcmbIAluCaptado.ProcSelect = Nothing
        Me.uxcmbIAluCaptado.Size = New System.Drawing.Size(37, 21)
        Me.uxcmbIAluCaptado.TabIndex = 25
        Me.uxcmbIAluCaptado.UsarCustomTable = True
        Me.uxcmbIAluCaptado.ValueMember = "Valor"
        Me.uxcmbIAluCaptado.Visible = False
        '
        'uxchkAluCaptado
        '
        Me.uxchkAluCaptado.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkAluCaptado.AutoSize = True
        Me.uxchkAluCaptado.Location = New System.Drawing.Point(648, 136)
        Me.uxchkAluCaptado.Name = "uxchkAluCaptado"
        Me.uxchkAluCaptado.Size = New System.Drawing.Size(103, 17)
        Me.uxchkAluCaptado.TabIndex = 24
        Me.uxchkAluCaptado.Text = "Alumno captado"
        Me.uxchkAluCaptado.UseVisualStyleBackColor = True
        '
        'uxcmbILlamadaRecDocumentacion
        '
        Me.uxcmbILlamadaRecDocumentacion.ColorFoco = System.Drawing.SystemColors.Window
        CustomTableRow21.Nombre = "No"
        CustomTableRow21.Valor = 0
        CustomTableRow22.Nombre = "Si"
        CustomTableRow22.Valor = 1
        Me.uxcmbILlamadaRecDocumentacion.CustomTable.Add(CustomTableRow21)
        Me.uxcmbILlamadaRecDocumentacion.CustomTable.Add(CustomTableRow22)
        Me.uxcmbILlamadaRecDocumentacion.DisplayMember = "Nombre"
        Me.uxcmbILlamadaRecDocumentacion.FormattingEnabled = True
        Me.uxcmbILlamadaRecDocumentacion.Location = New System.Drawing.Point(906, 134)
        Me.uxcmbILlamadaRecDocumentacion.MiembroMostrar = Nothing
        Me.uxcmbILlamadaRecDocumentacion.MiembroValor = Nothing
        Me.uxcmbILlamadaRecDocumentacion.Name = "uxcmbILlamadaRecDocumentacion"
        Me.uxcmbILlamadaRecDocumentacion.ProcSelect = Nothing
        Me.uxcmbILlamadaRecDocumentacion.Size = New System.Drawing.Size(36, 21)
        Me.uxcmbILlamadaRecDocumentacion.TabIndex = 27
        Me.uxcmbILlamadaRecDocumentacion.UsarCustomTable = True
        Me.uxcmbILlamadaRecDocumentacion.ValueMember = "Valor"
        Me.uxcmbILlamadaRecDocumentacion.Visible = False
        '
        'uxchkLlamadaReclDocumentacion
        '
        Me.uxchkLlamadaReclDocumentacion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkLlamadaReclDocumentacion.AutoSize = True
        Me.uxchkLlamadaReclDocumentacion.Location = New System.Drawing.Point(797, 136)
        Me.uxchkLlamadaReclDocumentacion.Name = "uxchkLlamadaReclDocumentacion"
        Me.uxchkLlamadaReclDocumentacion.Size = New System.Drawing.Size(113, 17)
        Me.uxchkLlamadaReclDocumentacion.TabIndex = 26
        Me.uxchkLlamadaReclDocumentacion.Text = "Llamada recl. doc."
        Me.uxchkLlamadaReclDocumentacion.UseVisualStyleBackColor = True
        '
        'uxcmbIMailEnviado
        '
        Me.uxcmbIMailEnviado.ColorFoco = System.Drawing.SystemColors.Window
        CustomTableRow23.Nombre = "No"
        CustomTableRow23.Valor = 0
        CustomTableRow24.Nombre = "Si"
        CustomTableRow24.Valor = 1
        Me.uxcmbIMailEnviado.CustomTable.Add(CustomTableRow23)
        Me.uxcmbIMailEnviado.CustomTable.Add(CustomTableRow24)
        Me.uxcmbIMailEnviado.DisplayMember = "Nombre"
        Me.uxcmbIMailEnviado.FormattingEnabled = True
        Me.uxcmbIMailEnviado.Location = New System.Drawing.Point(824, 109)
        Me.uxcmbIMailEnviado.MiembroMostrar = Nothing
        Me.uxcmbIMailEnviado.MiembroValor = Nothing
        Me.uxcmbIMailEnviado.Name = "uxcmbIMailEnviado"
        Me.uxcmbIMailEnviado.ProcSelect = Nothing
        Me.uxcmbIMailEnviado.Size = New System.Drawing.Size(36, 21)
        Me.uxcmbIMailEnviado.TabIndex = 17
        Me.uxcmbIMailEnviado.UsarCustomTable = True
        Me.uxcmbIMailEnviado.ValueMember = "Valor"
        Me.uxcmbIMailEnviado.Visible = False
        '
        'uxchkMailEnviado
        '
        Me.uxchkMailEnviado.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkMailEnviado.AutoSize = True
        Me.uxchkMailEnviado.Location = New System.Drawing.Point(758, 111)
        Me.uxchkMailEnviado.Name = "uxchkMailEnviado"
        Me.uxchkMailEnviado.Size = New System.Drawing.Size(69, 17)
        Me.uxchkMailEnviado.TabIndex = 16
        Me.uxchkMailEnviado.Text = "Mail env."
        Me.uxchkMailEnviado.UseVisualStyleBackColor = True
        '
        'uxcmbISmsEnviado
        '
        Me.uxcmbISmsEnviado.ColorFoco = System.Drawing.SystemColors.Window
    End Sub

End Class
