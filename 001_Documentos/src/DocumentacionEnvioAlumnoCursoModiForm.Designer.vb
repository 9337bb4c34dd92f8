Imports Recursos
Imports Recursos.Comun

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentacionEnvioAlumnoCursoModiForm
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
        Me.components = New System.ComponentModel.Container
        Dim CustomTableRowColeccion1 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRowColeccion7 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRowColeccion8 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRowColeccion9 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRowColeccion10 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentacionEnvioAlumnoCursoModiForm))
        Dim CustomTableRowColeccion2 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRowColeccion3 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRowColeccion4 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRowColeccion5 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRowColeccion6 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRowColeccion7_2 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRowColeccion8_2 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRowColeccion9_2 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim ToolTipRow11 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim ToolTipRow18 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Me.uxbtnGuardar = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxgbxDatos = New System.Windows.Forms.GroupBox
        Me.uxcmbResultado = New Recursos.ComboBoxI
        Me.uxpckFechaRecepcion = New System.Windows.Forms.DateTimePicker
        Me.uxlblResultado = New System.Windows.Forms.Label
        Me.uxlblFechaComprobacion = New System.Windows.Forms.Label
        Me.uxpckFechaVerificacion = New System.Windows.Forms.DateTimePicker
        Me.uxlblFechaRecepcion = New System.Windows.Forms.Label
        Me.uxlblRecepcion = New System.Windows.Forms.Label
        Me.uxtxtNumRecepcion = New System.Windows.Forms.TextBox
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.uxcmbEstadoFinal = New Recursos.ComboBoxI
        Me.uxcmbEstadoFinalTelrivel = New Recursos.ComboBoxI
        Me.uxpckFechaJustificacion = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.uxgbxDatos.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(271, 241)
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
        Me.uxbtnSalir.Location = New System.Drawing.Point(337, 241)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 2
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxgbxDatos
        '
        Me.uxgbxDatos.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.uxgbxDatos.Controls.Add(Me.uxcmbResultado)
        Me.uxgbxDatos.Controls.Add(Me.uxpckFechaRecepcion)
        Me.uxgbxDatos.Controls.Add(Me.uxlblResultado)
        Me.uxgbxDatos.Controls.Add(Me.uxlblFechaComprobacion)
        Me.uxgbxDatos.Controls.Add(Me.uxpckFechaVerificacion)
        Me.uxgbxDatos.Controls.Add(Me.uxlblFechaRecepcion)
        Me.uxgbxDatos.Controls.Add(Me.uxlblRecepcion)
        Me.uxgbxDatos.Controls.Add(Me.uxtxtNumRecepcion)
        Me.uxgbxDatos.Location = New System.Drawing.Point(8, 2)
        Me.uxgbxDatos.Name = "uxgbxDatos"
        Me.uxgbxDatos.Size = New System.Drawing.Size(389, 125)
        Me.uxgbxDatos.TabIndex = 0
        Me.uxgbxDatos.TabStop = False
        Me.uxgbxDatos.Tag = "Correo16"
        Me.uxgbxDatos.Text = "Datos del envío"
        '
        'uxcmbResultado
        '
        Me.uxcmbResultado.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxcmbResultado.ColorFoco = System.Drawing.Color.LightCyan
        CustomTableRowColeccion1.Nombre = "Completa"
        CustomTableRowColeccion1.Valor = 0
        CustomTableRowColeccion7.Nombre = "Mal (devolución)"
        CustomTableRowColeccion7.Valor = 1
        CustomTableRowColeccion8.Nombre = "Incompleta"
        CustomTableRowColeccion8.Valor = 2
        CustomTableRowColeccion9.Nombre = "Cerrada con deficiencia"
        CustomTableRowColeccion9.Valor = 3
        Me.uxcmbResultado.CustomTable.Add(CustomTableRowColeccion1)
        Me.uxcmbResultado.CustomTable.Add(CustomTableRowColeccion7)
        Me.uxcmbResultado.CustomTable.Add(CustomTableRowColeccion8)
        Me.uxcmbResultado.CustomTable.Add(CustomTableRowColeccion9)
        Me.uxcmbResultado.DisplayMember = "Nombre"
        Me.uxcmbResultado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbResultado.FormattingEnabled = True
        Me.uxcmbResultado.Location = New System.Drawing.Point(231, 96)
        Me.uxcmbResultado.MiembroMostrar = Nothing
        Me.uxcmbResultado.MiembroValor = Nothing
        Me.uxcmbResultado.Name = "uxcmbResultado"
        Me.uxcmbResultado.ProcSelect = Nothing
        Me.uxcmbResultado.Size = New System.Drawing.Size(124, 21)
        Me.uxcmbResultado.TabIndex = 12
        Me.uxcmbResultado.UsarCustomTable = True
        Me.uxcmbResultado.ValueMember = "Valor"
        '
        'uxpckFechaRecepcion
        '
        Me.uxpckFechaRecepcion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaRecepcion.Checked = False
        Me.uxpckFechaRecepcion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaRecepcion.Location = New System.Drawing.Point(256, 42)
        Me.uxpckFechaRecepcion.Name = "uxpckFechaRecepcion"
        Me.uxpckFechaRecepcion.ShowCheckBox = True
        Me.uxpckFechaRecepcion.ShowUpDown = True
        Me.uxpckFechaRecepcion.Size = New System.Drawing.Size(99, 21)
        Me.uxpckFechaRecepcion.TabIndex = 3
        Me.uxpckFechaRecepcion.Value = New Date(2007, 2, 7, 0, 0, 0, 0)
        '
        'uxlblResultado
        '
        Me.uxlblResultado.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlblResultado.AutoSize = True
        Me.uxlblResultado.Location = New System.Drawing.Point(15, 99)
        Me.uxlblResultado.Name = "uxlblResultado"
        Me.uxlblResultado.Size = New System.Drawing.Size(138, 13)
        Me.uxlblResultado.TabIndex = 6
        Me.uxlblResultado.Text = "Resultado de la verificación"
        '
        'uxlblFechaComprobacion
        '
        Me.uxlblFechaComprobacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlblFechaComprobacion.AutoSize = True
        Me.uxlblFechaComprobacion.Location = New System.Drawing.Point(15, 72)
        Me.uxlblFechaComprobacion.Name = "uxlblFechaComprobacion"
        Me.uxlblFechaComprobacion.Size = New System.Drawing.Size(179, 13)
        Me.uxlblFechaComprobacion.TabIndex = 4
        Me.uxlblFechaComprobacion.Text = "F. de verificación de documentación"
        '
        'uxpckFechaVerificacion
        '
        Me.uxpckFechaVerificacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaVerificacion.Checked = False
        Me.uxpckFechaVerificacion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaVerificacion.Location = New System.Drawing.Point(256, 69)
        Me.uxpckFechaVerificacion.Name = "uxpckFechaVerificacion"
        Me.uxpckFechaVerificacion.ShowCheckBox = True
        Me.uxpckFechaVerificacion.ShowUpDown = True
        Me.uxpckFechaVerificacion.Size = New System.Drawing.Size(99, 21)
        Me.uxpckFechaVerificacion.TabIndex = 5
        Me.uxpckFechaVerificacion.Value = New Date(2007, 2, 7, 0, 0, 0, 0)
        '
        'uxlblFechaRecepcion
        '
        Me.uxlblFechaRecepcion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlblFechaRecepcion.AutoSize = True
        Me.uxlblFechaRecepcion.Location = New System.Drawing.Point(15, 45)
        Me.uxlblFechaRecepcion.Name = "uxlblFechaRecepcion"
        Me.uxlblFechaRecepcion.Size = New System.Drawing.Size(171, 13)
        Me.uxlblFechaRecepcion.TabIndex = 2
        Me.uxlblFechaRecepcion.Text = "F. de recepción de documentación"
        '
        'uxlblRecepcion
        '
        Me.uxlblRecepcion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlblRecepcion.AutoSize = True
        Me.uxlblRecepcion.Location = New System.Drawing.Point(15, 18)
        Me.uxlblRecepcion.Name = "uxlblRecepcion"
        Me.uxlblRecepcion.Size = New System.Drawing.Size(83, 13)
        Me.uxlblRecepcion.TabIndex = 0
        Me.uxlblRecepcion.Text = "Nº de recepción"
        '
        'uxtxtNumRecepcion
        '
        Me.uxtxtNumRecepcion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxtxtNumRecepcion.Enabled = False
        Me.uxtxtNumRecepcion.Location = New System.Drawing.Point(231, 15)
        Me.uxtxtNumRecepcion.Name = "uxtxtNumRecepcion"
        Me.uxtxtNumRecepcion.Size = New System.Drawing.Size(124, 21)
        Me.uxtxtNumRecepcion.TabIndex = 1
        Me.uxtxtNumRecepcion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.AllowMerge = False
        Me.uxMenuGrid.Grid = Nothing
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(61, 4)
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupBox1.Controls.Add(Me.uxcmbEstadoFinal)
        Me.GroupBox1.Controls.Add(Me.uxcmbEstadoFinalTelrivel)
        Me.GroupBox1.Controls.Add(Me.uxpckFechaJustificacion)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 130)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(389, 103)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "Correo16"
        '
        'uxcmbEstadoFinal
        '
        Me.uxcmbEstadoFinal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxcmbEstadoFinal.ColorFoco = System.Drawing.Color.LightCyan
        CustomTableRowColeccion2.Nombre = "Sin asignar"
        CustomTableRowColeccion2.Valor = 0
        CustomTableRowColeccion3.Nombre = "No presentado"
        CustomTableRowColeccion3.Valor = 1
        CustomTableRowColeccion4.Nombre = "Válido finalizado"
        CustomTableRowColeccion4.Valor = 2
        CustomTableRowColeccion5.Nombre = "Válido abandono"
        CustomTableRowColeccion5.Valor = 3
        CustomTableRowColeccion6.Nombre = "No válido"
        CustomTableRowColeccion6.Valor = 4
        Me.uxcmbEstadoFinal.CustomTable.Add(CustomTableRowColeccion2)
        Me.uxcmbEstadoFinal.CustomTable.Add(CustomTableRowColeccion3)
        Me.uxcmbEstadoFinal.CustomTable.Add(CustomTableRowColeccion4)
        Me.uxcmbEstadoFinal.CustomTable.Add(CustomTableRowColeccion5)
        Me.uxcmbEstadoFinal.CustomTable.Add(CustomTableRowColeccion6)
        Me.uxcmbEstadoFinal.DisplayMember = "Nombre"
        Me.uxcmbEstadoFinal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbEstadoFinal.Enabled = False
        Me.uxcmbEstadoFinal.FormattingEnabled = True
        Me.uxcmbEstadoFinal.Location = New System.Drawing.Point(231, 45)
        Me.uxcmbEstadoFinal.MiembroMostrar = Nothing
        Me.uxcmbEstadoFinal.MiembroValor = Nothing
        Me.uxcmbEstadoFinal.Name = "uxcmbEstadoFinal"
        Me.uxcmbEstadoFinal.ProcSelect = Nothing
        Me.uxcmbEstadoFinal.Size = New System.Drawing.Size(124, 21)
        Me.uxcmbEstadoFinal.TabIndex = 13
        Me.uxcmbEstadoFinal.UsarCustomTable = True
        Me.uxcmbEstadoFinal.ValueMember = "Valor"
        '
        'uxcmbEstadoFinalTelrivel
        '
        Me.uxcmbEstadoFinalTelrivel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxcmbEstadoFinalTelrivel.ColorFoco = System.Drawing.Color.LightCyan
        CustomTableRowColeccion10.Nombre = "Sin asignar"
        CustomTableRowColeccion10.Valor = 0
        CustomTableRowColeccion7_2.Nombre = "Válido finalizado"
        CustomTableRowColeccion7_2.Valor = 2
        CustomTableRowColeccion8_2.Nombre = "Válido abandono"
        CustomTableRowColeccion8_2.Valor = 3
        CustomTableRowColeccion9_2.Nombre = "No válido"
        CustomTableRowColeccion9_2.Valor = 4
        Me.uxcmbEstadoFinalTelrivel.CustomTable.Add(CustomTableRowColeccion10)
        Me.uxcmbEstadoFinalTelrivel.CustomTable.Add(CustomTableRowColeccion7_2)
        Me.uxcmbEstadoFinalTelrivel.CustomTable.Add(CustomTableRowColeccion8_2)
        Me.uxcmbEstadoFinalTelrivel.CustomTable.Add(CustomTableRowColeccion9_2)
        Me.uxcmbEstadoFinalTelrivel.DisplayMember = "Nombre"
        Me.uxcmbEstadoFinalTelrivel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbEstadoFinalTelrivel.Enabled = False
        Me.uxcmbEstadoFinalTelrivel.FormattingEnabled = True
        Me.uxcmbEstadoFinalTelrivel.Location = New System.Drawing.Point(231, 72)
        Me.uxcmbEstadoFinalTelrivel.MiembroMostrar = Nothing
        Me.uxcmbEstadoFinalTelrivel.MiembroValor = Nothing
        Me.uxcmbEstadoFinalTelrivel.Name = "uxcmbEstadoFinalTelrivel"
        Me.uxcmbEstadoFinalTelrivel.ProcSelect = Nothing
        Me.uxcmbEstadoFinalTelrivel.Size = New System.Drawing.Size(124, 21)
        Me.uxcmbEstadoFinalTelrivel.TabIndex = 12
        Me.uxcmbEstadoFinalTelrivel.UsarCustomTable = True
        Me.uxcmbEstadoFinalTelrivel.ValueMember = "Valor"
        '
        'uxpckFechaJustificacion
        '
        Me.uxpckFechaJustificacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxpckFechaJustificacion.Checked = False
        Me.uxpckFechaJustificacion.Enabled = False
        Me.uxpckFechaJustificacion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFechaJustificacion.Location = New System.Drawing.Point(256, 18)
        Me.uxpckFechaJustificacion.Name = "uxpckFechaJustificacion"
        Me.uxpckFechaJustificacion.ShowCheckBox = True
        Me.uxpckFechaJustificacion.ShowUpDown = True
        Me.uxpckFechaJustificacion.Size = New System.Drawing.Size(99, 21)
        Me.uxpckFechaJustificacion.TabIndex = 3
        Me.uxpckFechaJustificacion.Value = New Date(2007, 2, 7, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Estado final Telrivel"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Estado final"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(210, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Fecha estado final (F. Jusiticación alumno)"
        '
        'DocumentacionEnvioAlumnoCursoModiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(409, 308)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.uxgbxDatos)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "DocumentacionEnvioAlumnoCursoModiForm"
        Me.NombreId = "@IdDocumentacionEnvio"
        Me.NombreIdRegistro = "IdDocumentacionEnvio"
        Me.ProcDelete = ""
        Me.ProcInsert = "up_fx_DocumentacionEnvioAlumnoCurso_Insert"
        Me.ProcSelect = "up_fx_DocumentacionEnvioAlumnoCurso_Select"
        Me.ProcUpdate = "up_fx_DocumentacionEnvioAlumnoCurso_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Correo16"
        Me.Text = "Añadir / modificar envíos"
        ToolTipRow11.Control = Me.uxbtnGuardar
        ToolTipRow11.Texto = "Guarda los cambios realizados."
        ToolTipRow18.Control = Me.uxbtnSalir
        ToolTipRow18.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(ToolTipRow11)
        Me.ToolTipColeccion.Add(ToolTipRow18)
        Me.uxgbxDatos.ResumeLayout(False)
        Me.uxgbxDatos.PerformLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbxDatos As System.Windows.Forms.GroupBox
    Friend WithEvents uxlblFechaComprobacion As System.Windows.Forms.Label
    Friend WithEvents uxpckFechaVerificacion As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblFechaRecepcion As System.Windows.Forms.Label
    Friend WithEvents uxlblRecepcion As System.Windows.Forms.Label
    Friend WithEvents uxtxtNumRecepcion As System.Windows.Forms.TextBox
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxpckFechaRecepcion As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblResultado As System.Windows.Forms.Label
    Friend WithEvents uxcmbResultado As Recursos.ComboBoxI
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents uxcmbEstadoFinal As Recursos.ComboBoxI
    Friend WithEvents uxcmbEstadoFinalTelrivel As Recursos.ComboBoxI
    Friend WithEvents uxpckFechaJustificacion As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
