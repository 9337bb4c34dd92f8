<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TareasModiForm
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
        Dim TooltipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim TooltipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Me.uxbtnGuardar = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxgbx = New System.Windows.Forms.GroupBox
        Me.uxcmbFase = New Recursos.LabelCombo
        Me.uxtxtComentario = New Recursos.LabelText
        Me.uxtxtDescripcion = New Recursos.LabelText
        Me.uxpckFechaInicio = New Recursos.LabelDate
        Me.uxpckFechaFin = New Recursos.LabelDate
        Me.uxpckFechaComprobacion = New Recursos.LabelDate
        Me.uxcmbAsignadaA = New Recursos.LabelCombo
        Me.uxcmbCreadaPor = New Recursos.LabelCombo
        Me.uxcmbTipoTarea = New Recursos.LabelCombo
        Me.uxcmbProyecto = New Recursos.LabelCombo
        Me.uxpckFecha = New Recursos.LabelDate
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxGroupBoxHoras = New System.Windows.Forms.GroupBox
        Me.uxnudHorasReales = New Recursos.LabelNumeric
        Me.uxnudHorasEstimadas = New Recursos.LabelNumeric
        Me.uxGroupBoxTiempos = New System.Windows.Forms.GroupBox
        Me.uxpckFechaTiempo = New Recursos.LabelDate
        Me.uxtxtComentarioTiempo = New Recursos.LabelText
        Me.uxnudHorasTiempo = New Recursos.LabelNumeric
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbx.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxGroupBoxHoras.SuspendLayout()
        Me.uxGroupBoxTiempos.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(653, 504)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnGuardar.TabIndex = 2
        Me.uxbtnGuardar.Tag = "Guardar"
        Me.uxbtnGuardar.Text = "Guardar"
        Me.uxbtnGuardar.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.Location = New System.Drawing.Point(719, 504)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 3
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxgbx
        '
        Me.uxgbx.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbx.Controls.Add(Me.uxcmbFase)
        Me.uxgbx.Controls.Add(Me.uxtxtComentario)
        Me.uxgbx.Controls.Add(Me.uxtxtDescripcion)
        Me.uxgbx.Controls.Add(Me.uxpckFechaInicio)
        Me.uxgbx.Controls.Add(Me.uxpckFechaFin)
        Me.uxgbx.Controls.Add(Me.uxpckFechaComprobacion)
        Me.uxgbx.Controls.Add(Me.uxcmbAsignadaA)
        Me.uxgbx.Controls.Add(Me.uxcmbCreadaPor)
        Me.uxgbx.Controls.Add(Me.uxcmbTipoTarea)
        Me.uxgbx.Controls.Add(Me.uxcmbProyecto)
        Me.uxgbx.Controls.Add(Me.uxpckFecha)
        Me.uxgbx.Location = New System.Drawing.Point(6, 6)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(773, 456)
        Me.uxgbx.TabIndex = 0
        Me.uxgbx.TabStop = False
        Me.uxgbx.Text = "Datos de la tarea"
        '
        'uxcmbFase
        '
        Me.uxcmbFase.AnadirElementoSinAsignar = True
        Me.uxcmbFase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbFase.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbFase.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbFase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbFase.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbFase.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbFase.FormularioLink = Nothing
        Me.uxcmbFase.Label.AutoSize = True
        Me.uxcmbFase.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbFase.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxcmbFase.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbFase.Label.Name = "uxlblEtiqueta"
        Me.uxcmbFase.Label.Size = New System.Drawing.Size(30, 13)
        Me.uxcmbFase.Label.TabIndex = 0
        Me.uxcmbFase.Label.Text = "Fase"
        Me.uxcmbFase.Location = New System.Drawing.Point(15, 47)
        Me.uxcmbFase.MargenPanelControles = -40
        Me.uxcmbFase.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbFase.MiembroMostrar = "CodigoYNombre"
        Me.uxcmbFase.MiembroValor = "IdFase"
        Me.uxcmbFase.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbFase.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbFase.Name = "uxcmbFase"
        Me.uxcmbFase.NombreCampo = "IdFase"
        Me.uxcmbFase.NombreParametro = "@IdFase"
        Me.uxcmbFase.ProcSelect = "up_fx_FasesProyectos_Select"
        Me.uxcmbFase.Size = New System.Drawing.Size(735, 24)
        Me.uxcmbFase.TabIndex = 1
        '
        'uxtxtComentario
        '
        Me.uxtxtComentario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtComentario.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtComentario.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtComentario.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtComentario.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtComentario.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtComentario.Formato = Nothing
        Me.uxtxtComentario.Label.AutoSize = True
        Me.uxtxtComentario.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtComentario.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtComentario.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtComentario.Label.Name = "uxlblEtiqueta"
        Me.uxtxtComentario.Label.Size = New System.Drawing.Size(60, 13)
        Me.uxtxtComentario.Label.TabIndex = 0
        Me.uxtxtComentario.Label.Text = "Comentario"
        Me.uxtxtComentario.Location = New System.Drawing.Point(15, 309)
        Me.uxtxtComentario.MargenPanelControles = 0
        Me.uxtxtComentario.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtComentario.MaxLength = 2000
        Me.uxtxtComentario.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtComentario.Multiline = True
        Me.uxtxtComentario.Name = "uxtxtComentario"
        Me.uxtxtComentario.NombreCampo = "Comentario"
        Me.uxtxtComentario.NombreParametro = "@Comentario"
        Me.uxtxtComentario.Size = New System.Drawing.Size(735, 136)
        Me.uxtxtComentario.TabIndex = 10
        Me.uxtxtComentario.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtComentario.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        Me.uxtxtComentario.UtilizarCorrectorOrtografico = True
        '
        'uxtxtDescripcion
        '
        Me.uxtxtDescripcion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtDescripcion.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtDescripcion.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtDescripcion.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtDescripcion.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtDescripcion.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtDescripcion.Formato = Nothing
        Me.uxtxtDescripcion.Label.AutoSize = True
        Me.uxtxtDescripcion.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtDescripcion.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtDescripcion.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtDescripcion.Label.Name = "uxlblEtiqueta"
        Me.uxtxtDescripcion.Label.Size = New System.Drawing.Size(63, 13)
        Me.uxtxtDescripcion.Label.TabIndex = 0
        Me.uxtxtDescripcion.Label.Text = "Descripción"
        Me.uxtxtDescripcion.Location = New System.Drawing.Point(15, 167)
        Me.uxtxtDescripcion.MargenPanelControles = 0
        Me.uxtxtDescripcion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtDescripcion.MaxLength = 2000
        Me.uxtxtDescripcion.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtDescripcion.Multiline = True
        Me.uxtxtDescripcion.Name = "uxtxtDescripcion"
        Me.uxtxtDescripcion.NombreCampo = "Descripcion"
        Me.uxtxtDescripcion.NombreParametro = "@Descripcion"
        Me.uxtxtDescripcion.Size = New System.Drawing.Size(735, 136)
        Me.uxtxtDescripcion.TabIndex = 9
        Me.uxtxtDescripcion.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtDescripcion.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        Me.uxtxtDescripcion.UtilizarCorrectorOrtografico = True
        '
        'uxpckFechaInicio
        '
        Me.uxpckFechaInicio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaInicio.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaInicio.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxpckFechaInicio.DateChecked = False
        Me.uxpckFechaInicio.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.Auto
        Me.uxpckFechaInicio.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxpckFechaInicio.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxpckFechaInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaInicio.Label.AutoSize = True
        Me.uxpckFechaInicio.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaInicio.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxpckFechaInicio.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxpckFechaInicio.Label.Name = "uxlblEtiqueta"
        Me.uxpckFechaInicio.Label.Size = New System.Drawing.Size(43, 13)
        Me.uxpckFechaInicio.Label.TabIndex = 0
        Me.uxpckFechaInicio.Label.Text = "F. inicio"
        Me.uxpckFechaInicio.Location = New System.Drawing.Point(526, 77)
        Me.uxpckFechaInicio.MargenPanelControles = -20
        Me.uxpckFechaInicio.Margin = New System.Windows.Forms.Padding(0)
        Me.uxpckFechaInicio.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxpckFechaInicio.Name = "uxpckFechaInicio"
        Me.uxpckFechaInicio.NombreCampo = "FIniciada"
        Me.uxpckFechaInicio.NombreParametro = "@FIniciada"
        Me.uxpckFechaInicio.Size = New System.Drawing.Size(224, 24)
        Me.uxpckFechaInicio.TabIndex = 6
        '
        'uxpckFechaFin
        '
        Me.uxpckFechaFin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaFin.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaFin.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxpckFechaFin.DateChecked = False
        Me.uxpckFechaFin.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.Auto
        Me.uxpckFechaFin.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxpckFechaFin.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxpckFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaFin.Label.AutoSize = True
        Me.uxpckFechaFin.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaFin.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxpckFechaFin.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxpckFechaFin.Label.Name = "uxlblEtiqueta"
        Me.uxpckFechaFin.Label.Size = New System.Drawing.Size(30, 13)
        Me.uxpckFechaFin.Label.TabIndex = 0
        Me.uxpckFechaFin.Label.Text = "F. fin"
        Me.uxpckFechaFin.Location = New System.Drawing.Point(526, 107)
        Me.uxpckFechaFin.MargenPanelControles = -20
        Me.uxpckFechaFin.Margin = New System.Windows.Forms.Padding(0)
        Me.uxpckFechaFin.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxpckFechaFin.Name = "uxpckFechaFin"
        Me.uxpckFechaFin.NombreCampo = "FRealizada"
        Me.uxpckFechaFin.NombreParametro = "@FRealizada"
        Me.uxpckFechaFin.Size = New System.Drawing.Size(224, 24)
        Me.uxpckFechaFin.TabIndex = 7
        '
        'uxpckFechaComprobacion
        '
        Me.uxpckFechaComprobacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaComprobacion.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaComprobacion.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxpckFechaComprobacion.DateChecked = False
        Me.uxpckFechaComprobacion.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.Auto
        Me.uxpckFechaComprobacion.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxpckFechaComprobacion.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxpckFechaComprobacion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaComprobacion.Label.AutoSize = True
        Me.uxpckFechaComprobacion.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaComprobacion.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxpckFechaComprobacion.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxpckFechaComprobacion.Label.Name = "uxlblEtiqueta"
        Me.uxpckFechaComprobacion.Label.Size = New System.Drawing.Size(86, 13)
        Me.uxpckFechaComprobacion.Label.TabIndex = 0
        Me.uxpckFechaComprobacion.Label.Text = "F. comprobación"
        Me.uxpckFechaComprobacion.Location = New System.Drawing.Point(526, 137)
        Me.uxpckFechaComprobacion.MargenPanelControles = -20
        Me.uxpckFechaComprobacion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxpckFechaComprobacion.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxpckFechaComprobacion.Name = "uxpckFechaComprobacion"
        Me.uxpckFechaComprobacion.NombreCampo = "FComprobada"
        Me.uxpckFechaComprobacion.NombreParametro = "@FComprobada"
        Me.uxpckFechaComprobacion.Size = New System.Drawing.Size(224, 24)
        Me.uxpckFechaComprobacion.TabIndex = 8
        '
        'uxcmbAsignadaA
        '
        Me.uxcmbAsignadaA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbAsignadaA.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbAsignadaA.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbAsignadaA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbAsignadaA.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbAsignadaA.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbAsignadaA.FormularioLink = Nothing
        Me.uxcmbAsignadaA.Label.AutoSize = True
        Me.uxcmbAsignadaA.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbAsignadaA.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxcmbAsignadaA.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbAsignadaA.Label.Name = "uxlblEtiqueta"
        Me.uxcmbAsignadaA.Label.Size = New System.Drawing.Size(60, 13)
        Me.uxcmbAsignadaA.Label.TabIndex = 0
        Me.uxcmbAsignadaA.Label.Text = "Asignada a"
        Me.uxcmbAsignadaA.Location = New System.Drawing.Point(15, 137)
        Me.uxcmbAsignadaA.MargenPanelControles = -40
        Me.uxcmbAsignadaA.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbAsignadaA.MiembroMostrar = "NombreCompleto"
        Me.uxcmbAsignadaA.MiembroValor = "IdClientePersonal"
        Me.uxcmbAsignadaA.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbAsignadaA.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbAsignadaA.Name = "uxcmbAsignadaA"
        Me.uxcmbAsignadaA.NombreCampo = "IdAsignadaClientePersonal"
        Me.uxcmbAsignadaA.NombreParametro = "@IdAsignadaClientePersonal"
        Me.uxcmbAsignadaA.ProcSelect = "up_fx_ClientesPersonal_Select"
        Me.uxcmbAsignadaA.Size = New System.Drawing.Size(479, 24)
        Me.uxcmbAsignadaA.TabIndex = 5
        Me.uxcmbAsignadaA.UsarComboEscribe = True
        '
        'uxcmbCreadaPor
        '
        Me.uxcmbCreadaPor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbCreadaPor.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbCreadaPor.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbCreadaPor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbCreadaPor.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbCreadaPor.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbCreadaPor.FormularioLink = Nothing
        Me.uxcmbCreadaPor.Label.AutoSize = True
        Me.uxcmbCreadaPor.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbCreadaPor.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxcmbCreadaPor.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbCreadaPor.Label.Name = "uxlblEtiqueta"
        Me.uxcmbCreadaPor.Label.Size = New System.Drawing.Size(59, 13)
        Me.uxcmbCreadaPor.Label.TabIndex = 0
        Me.uxcmbCreadaPor.Label.Text = "Creada por"
        Me.uxcmbCreadaPor.Location = New System.Drawing.Point(15, 107)
        Me.uxcmbCreadaPor.MargenPanelControles = -40
        Me.uxcmbCreadaPor.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbCreadaPor.MiembroMostrar = "NombreCompleto"
        Me.uxcmbCreadaPor.MiembroValor = "IdClientePersonal"
        Me.uxcmbCreadaPor.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbCreadaPor.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbCreadaPor.Name = "uxcmbCreadaPor"
        Me.uxcmbCreadaPor.NombreCampo = "IdCreadaClientePersonal"
        Me.uxcmbCreadaPor.NombreParametro = "@IdCreadaClientePersonal"
        Me.uxcmbCreadaPor.ProcSelect = "up_fx_ClientesPersonal_Select"
        Me.uxcmbCreadaPor.Size = New System.Drawing.Size(479, 24)
        Me.uxcmbCreadaPor.TabIndex = 4
        Me.uxcmbCreadaPor.UsarComboEscribe = True
        '
        'uxcmbTipoTarea
        '
        Me.uxcmbTipoTarea.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbTipoTarea.AutoCargarDatos = True
        Me.uxcmbTipoTarea.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbTipoTarea.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbTipoTarea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbTipoTarea.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbTipoTarea.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbTipoTarea.FormularioLink = Nothing
        Me.uxcmbTipoTarea.Label.AutoSize = True
        Me.uxcmbTipoTarea.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbTipoTarea.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxcmbTipoTarea.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbTipoTarea.Label.Name = "uxlblEtiqueta"
        Me.uxcmbTipoTarea.Label.Size = New System.Drawing.Size(70, 13)
        Me.uxcmbTipoTarea.Label.TabIndex = 0
        Me.uxcmbTipoTarea.Label.Text = "Tipo de tarea"
        Me.uxcmbTipoTarea.Location = New System.Drawing.Point(186, 77)
        Me.uxcmbTipoTarea.MargenPanelControles = -12
        Me.uxcmbTipoTarea.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbTipoTarea.MiembroMostrar = "Nombre"
        Me.uxcmbTipoTarea.MiembroValor = "IdTareaTipo"
        Me.uxcmbTipoTarea.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbTipoTarea.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbTipoTarea.Name = "uxcmbTipoTarea"
        Me.uxcmbTipoTarea.NombreCampo = "IdTareaTipo"
        Me.uxcmbTipoTarea.NombreParametro = "@IdTareaTipo"
        Me.uxcmbTipoTarea.ParametrosSelect.Add(New System.Data.SqlClient.SqlParameter("@VisibleParaPersonalClientes", System.Data.SqlDbType.TinyInt, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, "1"))
        Me.uxcmbTipoTarea.ProcSelect = "up_fx_TareasTipos_Select"
        Me.uxcmbTipoTarea.Size = New System.Drawing.Size(308, 24)
        Me.uxcmbTipoTarea.TabIndex = 3
        Me.uxcmbTipoTarea.UsarComboEscribe = True
        '
        'uxcmbProyecto
        '
        Me.uxcmbProyecto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbProyecto.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbProyecto.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbProyecto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbProyecto.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbProyecto.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbProyecto.FormularioLink = Nothing
        Me.uxcmbProyecto.Label.AutoSize = True
        Me.uxcmbProyecto.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbProyecto.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxcmbProyecto.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbProyecto.Label.Name = "uxlblEtiqueta"
        Me.uxcmbProyecto.Label.Size = New System.Drawing.Size(49, 13)
        Me.uxcmbProyecto.Label.TabIndex = 0
        Me.uxcmbProyecto.Label.Text = "Proyecto"
        Me.uxcmbProyecto.Location = New System.Drawing.Point(15, 17)
        Me.uxcmbProyecto.MargenPanelControles = -40
        Me.uxcmbProyecto.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbProyecto.MiembroMostrar = "CodigoYNombre"
        Me.uxcmbProyecto.MiembroValor = "IdProyecto"
        Me.uxcmbProyecto.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbProyecto.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbProyecto.Name = "uxcmbProyecto"
        Me.uxcmbProyecto.NombreCampo = "IdProyecto"
        Me.uxcmbProyecto.NombreParametro = "@IdProyecto"
        Me.uxcmbProyecto.ProcSelect = "up_fx_Proyectos_Select_Corto"
        Me.uxcmbProyecto.Size = New System.Drawing.Size(735, 24)
        Me.uxcmbProyecto.TabIndex = 0
        '
        'uxpckFecha
        '
        Me.uxpckFecha.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFecha.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxpckFecha.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.Auto
        Me.uxpckFecha.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxpckFecha.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxpckFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFecha.Label.AutoSize = True
        Me.uxpckFecha.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFecha.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxpckFecha.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxpckFecha.Label.Name = "uxlblEtiqueta"
        Me.uxpckFecha.Label.Size = New System.Drawing.Size(37, 13)
        Me.uxpckFecha.Label.TabIndex = 0
        Me.uxpckFecha.Label.Text = "Fecha"
        Me.uxpckFecha.Location = New System.Drawing.Point(15, 77)
        Me.uxpckFecha.MargenPanelControles = -40
        Me.uxpckFecha.Margin = New System.Windows.Forms.Padding(0)
        Me.uxpckFecha.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxpckFecha.Name = "uxpckFecha"
        Me.uxpckFecha.NombreCampo = "Fecha"
        Me.uxpckFecha.NombreParametro = "@Fecha"
        Me.uxpckFecha.ShowCheckBox = False
        Me.uxpckFecha.Size = New System.Drawing.Size(158, 24)
        Me.uxpckFecha.TabIndex = 2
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
        Me.uxMenuGrid.Size = New System.Drawing.Size(186, 186)
        '
        'uxGroupBoxHoras
        '
        Me.uxGroupBoxHoras.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxGroupBoxHoras.Controls.Add(Me.uxnudHorasReales)
        Me.uxGroupBoxHoras.Controls.Add(Me.uxnudHorasEstimadas)
        Me.uxGroupBoxHoras.Location = New System.Drawing.Point(6, 460)
        Me.uxGroupBoxHoras.Name = "uxGroupBoxHoras"
        Me.uxGroupBoxHoras.Size = New System.Drawing.Size(256, 84)
        Me.uxGroupBoxHoras.TabIndex = 1
        Me.uxGroupBoxHoras.TabStop = False
        '
        'uxnudHorasReales
        '
        Me.uxnudHorasReales.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxnudHorasReales.AutoGuardar = False
        Me.uxnudHorasReales.BackColor = System.Drawing.Color.Transparent
        Me.uxnudHorasReales.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxnudHorasReales.DecimalPlaces = 2
        Me.uxnudHorasReales.Enabled = False
        Me.uxnudHorasReales.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxnudHorasReales.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxnudHorasReales.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.uxnudHorasReales.Label.AutoSize = True
        Me.uxnudHorasReales.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxnudHorasReales.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxnudHorasReales.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxnudHorasReales.Label.Name = "uxlblEtiqueta"
        Me.uxnudHorasReales.Label.Size = New System.Drawing.Size(140, 13)
        Me.uxnudHorasReales.Label.TabIndex = 0
        Me.uxnudHorasReales.Label.Text = "Horas reales  (form. decimal)"
        Me.uxnudHorasReales.Location = New System.Drawing.Point(10, 56)
        Me.uxnudHorasReales.MantenerDatosParaSiguienteRegistro = False
        Me.uxnudHorasReales.MargenPanelControles = 50
        Me.uxnudHorasReales.Margin = New System.Windows.Forms.Padding(0)
        Me.uxnudHorasReales.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.uxnudHorasReales.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.uxnudHorasReales.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxnudHorasReales.Name = "uxnudHorasReales"
        Me.uxnudHorasReales.NombreCampo = "HReales"
        Me.uxnudHorasReales.NombreParametro = Nothing
        Me.uxnudHorasReales.SeleccionarTodoEnFoco = True
        Me.uxnudHorasReales.Size = New System.Drawing.Size(231, 24)
        Me.uxnudHorasReales.TabIndex = 1
        Me.uxnudHorasReales.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uxnudHorasReales.ThousandsSeparator = False
        Me.uxnudHorasReales.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        '
        'uxnudHorasEstimadas
        '
        Me.uxnudHorasEstimadas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxnudHorasEstimadas.BackColor = System.Drawing.Color.Transparent
        Me.uxnudHorasEstimadas.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxnudHorasEstimadas.DecimalPlaces = 2
        Me.uxnudHorasEstimadas.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxnudHorasEstimadas.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxnudHorasEstimadas.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.uxnudHorasEstimadas.Label.AutoSize = True
        Me.uxnudHorasEstimadas.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxnudHorasEstimadas.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxnudHorasEstimadas.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxnudHorasEstimadas.Label.Name = "uxlblEtiqueta"
        Me.uxnudHorasEstimadas.Label.Size = New System.Drawing.Size(156, 13)
        Me.uxnudHorasEstimadas.Label.TabIndex = 0
        Me.uxnudHorasEstimadas.Label.Text = "Horas estimadas (form. decimal)"
        Me.uxnudHorasEstimadas.Location = New System.Drawing.Point(10, 21)
        Me.uxnudHorasEstimadas.MargenPanelControles = 50
        Me.uxnudHorasEstimadas.Margin = New System.Windows.Forms.Padding(0)
        Me.uxnudHorasEstimadas.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.uxnudHorasEstimadas.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.uxnudHorasEstimadas.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxnudHorasEstimadas.Name = "uxnudHorasEstimadas"
        Me.uxnudHorasEstimadas.NombreCampo = "HorasEstimadas"
        Me.uxnudHorasEstimadas.NombreParametro = "@HorasEstimadas"
        Me.uxnudHorasEstimadas.SeleccionarTodoEnFoco = True
        Me.uxnudHorasEstimadas.Size = New System.Drawing.Size(231, 24)
        Me.uxnudHorasEstimadas.TabIndex = 0
        Me.uxnudHorasEstimadas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uxnudHorasEstimadas.ThousandsSeparator = False
        Me.uxnudHorasEstimadas.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        '
        'uxGroupBoxTiempos
        '
        Me.uxGroupBoxTiempos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxGroupBoxTiempos.Controls.Add(Me.uxpckFechaTiempo)
        Me.uxGroupBoxTiempos.Controls.Add(Me.uxtxtComentarioTiempo)
        Me.uxGroupBoxTiempos.Controls.Add(Me.uxnudHorasTiempo)
        Me.uxGroupBoxTiempos.Location = New System.Drawing.Point(6, 460)
        Me.uxGroupBoxTiempos.Name = "uxGroupBoxTiempos"
        Me.uxGroupBoxTiempos.Size = New System.Drawing.Size(632, 84)
        Me.uxGroupBoxTiempos.TabIndex = 4
        Me.uxGroupBoxTiempos.TabStop = False
        Me.uxGroupBoxTiempos.Text = "Asignar tiempos"
        Me.uxGroupBoxTiempos.Visible = False
        '
        'uxpckFechaTiempo
        '
        Me.uxpckFechaTiempo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaTiempo.AutoCubrir = False
        Me.uxpckFechaTiempo.AutoGuardar = False
        Me.uxpckFechaTiempo.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaTiempo.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxpckFechaTiempo.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.Auto
        Me.uxpckFechaTiempo.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxpckFechaTiempo.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxpckFechaTiempo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaTiempo.Label.AutoSize = True
        Me.uxpckFechaTiempo.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxpckFechaTiempo.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxpckFechaTiempo.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxpckFechaTiempo.Label.Name = "uxlblEtiqueta"
        Me.uxpckFechaTiempo.Label.Size = New System.Drawing.Size(37, 13)
        Me.uxpckFechaTiempo.Label.TabIndex = 0
        Me.uxpckFechaTiempo.Label.Text = "Fecha"
        Me.uxpckFechaTiempo.Location = New System.Drawing.Point(457, 20)
        Me.uxpckFechaTiempo.MargenPanelControles = -50
        Me.uxpckFechaTiempo.Margin = New System.Windows.Forms.Padding(0)
        Me.uxpckFechaTiempo.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxpckFechaTiempo.Name = "uxpckFechaTiempo"
        Me.uxpckFechaTiempo.NombreCampo = "Fecha"
        Me.uxpckFechaTiempo.NombreParametro = "@Fecha"
        Me.uxpckFechaTiempo.ShowCheckBox = False
        Me.uxpckFechaTiempo.Size = New System.Drawing.Size(149, 24)
        Me.uxpckFechaTiempo.TabIndex = 1
        '
        'uxtxtComentarioTiempo
        '
        Me.uxtxtComentarioTiempo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtComentarioTiempo.AutoCubrir = False
        Me.uxtxtComentarioTiempo.AutoGuardar = False
        Me.uxtxtComentarioTiempo.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtComentarioTiempo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtComentarioTiempo.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtComentarioTiempo.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtComentarioTiempo.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtComentarioTiempo.Formato = Nothing
        Me.uxtxtComentarioTiempo.Label.AutoSize = True
        Me.uxtxtComentarioTiempo.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtComentarioTiempo.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtComentarioTiempo.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtComentarioTiempo.Label.Name = "uxlblEtiqueta"
        Me.uxtxtComentarioTiempo.Label.Size = New System.Drawing.Size(60, 13)
        Me.uxtxtComentarioTiempo.Label.TabIndex = 0
        Me.uxtxtComentarioTiempo.Label.Text = "Comentario"
        Me.uxtxtComentarioTiempo.Location = New System.Drawing.Point(8, 18)
        Me.uxtxtComentarioTiempo.MargenPanelControles = -40
        Me.uxtxtComentarioTiempo.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtComentarioTiempo.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtComentarioTiempo.Multiline = True
        Me.uxtxtComentarioTiempo.Name = "uxtxtComentarioTiempo"
        Me.uxtxtComentarioTiempo.NombreCampo = "Observaciones"
        Me.uxtxtComentarioTiempo.NombreParametro = "@Observaciones"
        Me.uxtxtComentarioTiempo.Size = New System.Drawing.Size(434, 59)
        Me.uxtxtComentarioTiempo.TabIndex = 0
        Me.uxtxtComentarioTiempo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtComentarioTiempo.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        Me.uxtxtComentarioTiempo.UtilizarCorrectorOrtografico = True
        '
        'uxnudHorasTiempo
        '
        Me.uxnudHorasTiempo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxnudHorasTiempo.AutoCubrir = False
        Me.uxnudHorasTiempo.AutoGuardar = False
        Me.uxnudHorasTiempo.BackColor = System.Drawing.Color.Transparent
        Me.uxnudHorasTiempo.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxnudHorasTiempo.DecimalPlaces = 2
        Me.uxnudHorasTiempo.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxnudHorasTiempo.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxnudHorasTiempo.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.uxnudHorasTiempo.Label.AutoSize = True
        Me.uxnudHorasTiempo.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxnudHorasTiempo.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxnudHorasTiempo.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxnudHorasTiempo.Label.Name = "uxlblEtiqueta"
        Me.uxnudHorasTiempo.Label.Size = New System.Drawing.Size(38, 13)
        Me.uxnudHorasTiempo.Label.TabIndex = 0
        Me.uxnudHorasTiempo.Label.Text = "Horas "
        Me.uxnudHorasTiempo.Location = New System.Drawing.Point(457, 50)
        Me.uxnudHorasTiempo.MargenPanelControles = -50
        Me.uxnudHorasTiempo.Margin = New System.Windows.Forms.Padding(0)
        Me.uxnudHorasTiempo.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.uxnudHorasTiempo.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.uxnudHorasTiempo.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxnudHorasTiempo.Name = "uxnudHorasTiempo"
        Me.uxnudHorasTiempo.NombreCampo = "HorasEstimadas"
        Me.uxnudHorasTiempo.NombreParametro = "@HorasEstimadas"
        Me.uxnudHorasTiempo.SeleccionarTodoEnFoco = True
        Me.uxnudHorasTiempo.Size = New System.Drawing.Size(148, 24)
        Me.uxnudHorasTiempo.TabIndex = 2
        Me.uxnudHorasTiempo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uxnudHorasTiempo.ThousandsSeparator = False
        Me.uxnudHorasTiempo.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        '
        'TareasModiForm
        '
        Me.AcceptButton = Me.uxbtnGuardar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.uxgbx)
        Me.Controls.Add(Me.uxGroupBoxHoras)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.Controls.Add(Me.uxGroupBoxTiempos)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionInformes.CampoEmail = Nothing
        Me.InformacionInformes.CampoIdentificador = Nothing
        Me.InformacionInformes.FiltroComboSociedad = Nothing
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "TareasModiForm"
        Me.NombreId = "@IdTarea"
        Me.NombreIdRegistro = "IdTarea"
        Me.ProcDelete = "up_fx_Tareas_Delete"
        Me.ProcInsert = "up_fx_Tareas_Insert_Solicitantes"
        Me.ProcSelect = "up_fx_Tareas_Select"
        Me.ProcUpdate = "up_fx_Tareas_Update_Solicitantes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "PortapapelesModificar16"
        Me.Text = "Añadir / modificar tarea"
        TooltipRow1.Control = Me.uxbtnGuardar
        TooltipRow1.Texto = "Guarda los cambios realizados."
        TooltipRow2.Control = Me.uxbtnSalir
        TooltipRow2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(TooltipRow1)
        Me.ToolTipColeccion.Add(TooltipRow2)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbx.ResumeLayout(False)
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxGroupBoxHoras.ResumeLayout(False)
        Me.uxGroupBoxTiempos.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxcmbProyecto As Recursos.LabelCombo
    Friend WithEvents uxpckFecha As Recursos.LabelDate
    Friend WithEvents uxcmbFase As Recursos.LabelCombo
    Friend WithEvents uxtxtComentario As Recursos.LabelText
    Friend WithEvents uxtxtDescripcion As Recursos.LabelText
    Friend WithEvents uxpckFechaInicio As Recursos.LabelDate
    Friend WithEvents uxpckFechaFin As Recursos.LabelDate
    Friend WithEvents uxpckFechaComprobacion As Recursos.LabelDate
    Friend WithEvents uxcmbAsignadaA As Recursos.LabelCombo
    Friend WithEvents uxcmbCreadaPor As Recursos.LabelCombo
    Friend WithEvents uxcmbTipoTarea As Recursos.LabelCombo
    Friend WithEvents uxGroupBoxHoras As System.Windows.Forms.GroupBox
    Friend WithEvents uxnudHorasReales As Recursos.LabelNumeric
    Friend WithEvents uxnudHorasEstimadas As Recursos.LabelNumeric
    Friend WithEvents uxGroupBoxTiempos As System.Windows.Forms.GroupBox
    Friend WithEvents uxpckFechaTiempo As Recursos.LabelDate
    Friend WithEvents uxtxtComentarioTiempo As Recursos.LabelText
    Friend WithEvents uxnudHorasTiempo As Recursos.LabelNumeric

End Class
