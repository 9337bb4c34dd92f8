Imports Recursos.Comun.ControlUX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalcularCoordenadasForm
    Inherits Recursos.Comun.ControlUX.GalvaraForm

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
        Dim ListaElemento3 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim ListaElemento4 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim ListaElemento1 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Dim ListaElemento2 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.uxcmbLatitud = New Recursos.LabelCombo()
        Me.uxtxtSegundosLatitud = New Recursos.LabelText()
        Me.uxtxtMinutosLatitud = New Recursos.LabelText()
        Me.uxtxtGradosLatitud = New Recursos.LabelText()
        Me.uxtxtLatitud = New Recursos.LabelText()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.uxcmbLongitud = New Recursos.LabelCombo()
        Me.uxtxtSegundosLongitud = New Recursos.LabelText()
        Me.uxtxtMinutosLongitud = New Recursos.LabelText()
        Me.uxtxtGradosLongitud = New Recursos.LabelText()
        Me.uxtxtLongitud = New Recursos.LabelText()
        Me.uxbtnModificar = New System.Windows.Forms.Button()
        Me.uxbtnSalir = New System.Windows.Forms.Button()
        Me.uxbtnMapaWeb = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.uxcmbLatitud)
        Me.GroupBox1.Controls.Add(Me.uxtxtSegundosLatitud)
        Me.GroupBox1.Controls.Add(Me.uxtxtMinutosLatitud)
        Me.GroupBox1.Controls.Add(Me.uxtxtGradosLatitud)
        Me.GroupBox1.Controls.Add(Me.uxtxtLatitud)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(316, 87)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Latitud"
        '
        'uxcmbLatitud
        '
        Me.uxcmbLatitud.AutoCubrir = False
        Me.uxcmbLatitud.AutoGuardar = False
        Me.uxcmbLatitud.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbLatitud.ColorFoco = System.Drawing.Color.LightCyan
        ListaElemento3.Nombre = "N"
        ListaElemento3.Valor = 0
        ListaElemento4.Nombre = "S"
        ListaElemento4.Valor = 1
        Me.uxcmbLatitud.CustomTable.Add(ListaElemento3)
        Me.uxcmbLatitud.CustomTable.Add(ListaElemento4)
        Me.uxcmbLatitud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbLatitud.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbLatitud.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbLatitud.FormularioLink = Nothing
        '
        'uxcmbLatitud.Label
        '
        Me.uxcmbLatitud.Label.AutoSize = True
        Me.uxcmbLatitud.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbLatitud.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxcmbLatitud.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbLatitud.Label.Name = "uxlblEtiqueta"
        Me.uxcmbLatitud.Label.Size = New System.Drawing.Size(11, 13)
        Me.uxcmbLatitud.Label.TabIndex = 0
        Me.uxcmbLatitud.Label.Text = "''"
        Me.uxcmbLatitud.Location = New System.Drawing.Point(241, 50)
        Me.uxcmbLatitud.MargenPanelControles = -100
        Me.uxcmbLatitud.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbLatitud.MiembroMostrar = Nothing
        Me.uxcmbLatitud.MiembroValor = Nothing
        Me.uxcmbLatitud.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbLatitud.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbLatitud.Name = "uxcmbLatitud"
        Me.uxcmbLatitud.NombreCampo = Nothing
        Me.uxcmbLatitud.NombreParametro = Nothing
        Me.uxcmbLatitud.ProcSelect = Nothing
        Me.uxcmbLatitud.Size = New System.Drawing.Size(63, 24)
        Me.uxcmbLatitud.TabIndex = 4
        Me.uxcmbLatitud.UsarCustomTable = True
        '
        'uxtxtSegundosLatitud
        '
        Me.uxtxtSegundosLatitud.AutoCubrir = False
        Me.uxtxtSegundosLatitud.AutoGuardar = False
        Me.uxtxtSegundosLatitud.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtSegundosLatitud.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtSegundosLatitud.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtSegundosLatitud.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtSegundosLatitud.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtSegundosLatitud.Formato = Nothing
        Me.uxtxtSegundosLatitud.ForzarCero = True
        '
        'uxtxtSegundosLatitud.Label
        '
        Me.uxtxtSegundosLatitud.Label.AutoSize = True
        Me.uxtxtSegundosLatitud.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtSegundosLatitud.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtSegundosLatitud.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtSegundosLatitud.Label.Name = "uxlblEtiqueta"
        Me.uxtxtSegundosLatitud.Label.Size = New System.Drawing.Size(9, 13)
        Me.uxtxtSegundosLatitud.Label.TabIndex = 0
        Me.uxtxtSegundosLatitud.Label.Text = "'"
        Me.uxtxtSegundosLatitud.Location = New System.Drawing.Point(180, 50)
        Me.uxtxtSegundosLatitud.MargenPanelControles = -100
        Me.uxtxtSegundosLatitud.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtSegundosLatitud.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtSegundosLatitud.Name = "uxtxtSegundosLatitud"
        Me.uxtxtSegundosLatitud.NombreCampo = Nothing
        Me.uxtxtSegundosLatitud.NombreParametro = Nothing
        Me.uxtxtSegundosLatitud.SeleccionarTodoEnFoco = True
        Me.uxtxtSegundosLatitud.Size = New System.Drawing.Size(54, 24)
        Me.uxtxtSegundosLatitud.TabIndex = 3
        Me.uxtxtSegundosLatitud.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uxtxtSegundosLatitud.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Real
        Me.uxtxtSegundosLatitud.ValorMaximo = 180
        Me.uxtxtSegundosLatitud.ValorMinimo = 0
        '
        'uxtxtMinutosLatitud
        '
        Me.uxtxtMinutosLatitud.AutoCubrir = False
        Me.uxtxtMinutosLatitud.AutoGuardar = False
        Me.uxtxtMinutosLatitud.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtMinutosLatitud.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtMinutosLatitud.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtMinutosLatitud.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtMinutosLatitud.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtMinutosLatitud.Formato = Nothing
        Me.uxtxtMinutosLatitud.ForzarCero = True
        '
        'uxtxtMinutosLatitud.Label
        '
        Me.uxtxtMinutosLatitud.Label.AutoSize = True
        Me.uxtxtMinutosLatitud.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtMinutosLatitud.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtMinutosLatitud.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtMinutosLatitud.Label.Name = "uxlblEtiqueta"
        Me.uxtxtMinutosLatitud.Label.Size = New System.Drawing.Size(11, 13)
        Me.uxtxtMinutosLatitud.Label.TabIndex = 0
        Me.uxtxtMinutosLatitud.Label.Text = "º"
        Me.uxtxtMinutosLatitud.Location = New System.Drawing.Point(133, 50)
        Me.uxtxtMinutosLatitud.MargenPanelControles = -100
        Me.uxtxtMinutosLatitud.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtMinutosLatitud.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtMinutosLatitud.Name = "uxtxtMinutosLatitud"
        Me.uxtxtMinutosLatitud.NombreCampo = Nothing
        Me.uxtxtMinutosLatitud.NombreParametro = Nothing
        Me.uxtxtMinutosLatitud.SeleccionarTodoEnFoco = True
        Me.uxtxtMinutosLatitud.Size = New System.Drawing.Size(41, 24)
        Me.uxtxtMinutosLatitud.TabIndex = 2
        Me.uxtxtMinutosLatitud.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uxtxtMinutosLatitud.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Entero
        Me.uxtxtMinutosLatitud.ValorMaximo = 59
        Me.uxtxtMinutosLatitud.ValorMinimo = 0
        '
        'uxtxtGradosLatitud
        '
        Me.uxtxtGradosLatitud.AutoCubrir = False
        Me.uxtxtGradosLatitud.AutoGuardar = False
        Me.uxtxtGradosLatitud.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtGradosLatitud.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtGradosLatitud.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtGradosLatitud.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtGradosLatitud.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtGradosLatitud.Formato = Nothing
        Me.uxtxtGradosLatitud.ForzarCero = True
        '
        'uxtxtGradosLatitud.Label
        '
        Me.uxtxtGradosLatitud.Label.AutoSize = True
        Me.uxtxtGradosLatitud.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtGradosLatitud.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtGradosLatitud.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtGradosLatitud.Label.Name = "uxlblEtiqueta"
        Me.uxtxtGradosLatitud.Label.Size = New System.Drawing.Size(84, 13)
        Me.uxtxtGradosLatitud.Label.TabIndex = 0
        Me.uxtxtGradosLatitud.Label.Text = "Grados/min/seg"
        Me.uxtxtGradosLatitud.Location = New System.Drawing.Point(21, 50)
        Me.uxtxtGradosLatitud.MargenPanelControles = -30
        Me.uxtxtGradosLatitud.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtGradosLatitud.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtGradosLatitud.Name = "uxtxtGradosLatitud"
        Me.uxtxtGradosLatitud.NombreCampo = Nothing
        Me.uxtxtGradosLatitud.NombreParametro = Nothing
        Me.uxtxtGradosLatitud.SeleccionarTodoEnFoco = True
        Me.uxtxtGradosLatitud.Size = New System.Drawing.Size(111, 24)
        Me.uxtxtGradosLatitud.TabIndex = 1
        Me.uxtxtGradosLatitud.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uxtxtGradosLatitud.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Entero
        Me.uxtxtGradosLatitud.ValorMaximo = 180
        Me.uxtxtGradosLatitud.ValorMinimo = 0
        '
        'uxtxtLatitud
        '
        Me.uxtxtLatitud.AutoCubrir = False
        Me.uxtxtLatitud.AutoGuardar = False
        Me.uxtxtLatitud.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtLatitud.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtLatitud.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtLatitud.Decimales = 6
        Me.uxtxtLatitud.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtLatitud.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtLatitud.Formato = Nothing
        Me.uxtxtLatitud.ForzarCero = True
        '
        'uxtxtLatitud.Label
        '
        Me.uxtxtLatitud.Label.AutoSize = True
        Me.uxtxtLatitud.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtLatitud.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtLatitud.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtLatitud.Label.Name = "uxlblEtiqueta"
        Me.uxtxtLatitud.Label.Size = New System.Drawing.Size(45, 13)
        Me.uxtxtLatitud.Label.TabIndex = 0
        Me.uxtxtLatitud.Label.Text = "Decimal"
        Me.uxtxtLatitud.Location = New System.Drawing.Point(21, 26)
        Me.uxtxtLatitud.MargenPanelControles = -30
        Me.uxtxtLatitud.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtLatitud.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtLatitud.Name = "uxtxtLatitud"
        Me.uxtxtLatitud.NombreCampo = Nothing
        Me.uxtxtLatitud.NombreParametro = Nothing
        Me.uxtxtLatitud.SeleccionarTodoEnFoco = True
        Me.uxtxtLatitud.Size = New System.Drawing.Size(283, 24)
        Me.uxtxtLatitud.TabIndex = 0
        Me.uxtxtLatitud.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uxtxtLatitud.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Real
        Me.uxtxtLatitud.ValorMaximo = 90
        Me.uxtxtLatitud.ValorMinimo = -90
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.uxcmbLongitud)
        Me.GroupBox2.Controls.Add(Me.uxtxtSegundosLongitud)
        Me.GroupBox2.Controls.Add(Me.uxtxtMinutosLongitud)
        Me.GroupBox2.Controls.Add(Me.uxtxtGradosLongitud)
        Me.GroupBox2.Controls.Add(Me.uxtxtLongitud)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 105)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(316, 86)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Longitud"
        '
        'uxcmbLongitud
        '
        Me.uxcmbLongitud.AutoCubrir = False
        Me.uxcmbLongitud.AutoGuardar = False
        Me.uxcmbLongitud.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbLongitud.ColorFoco = System.Drawing.Color.LightCyan
        ListaElemento1.Nombre = "E"
        ListaElemento1.Valor = 0
        ListaElemento2.Nombre = "O"
        ListaElemento2.Valor = 1
        Me.uxcmbLongitud.CustomTable.Add(ListaElemento1)
        Me.uxcmbLongitud.CustomTable.Add(ListaElemento2)
        Me.uxcmbLongitud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbLongitud.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbLongitud.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbLongitud.FormularioLink = Nothing
        '
        'uxcmbLongitud.Label
        '
        Me.uxcmbLongitud.Label.AutoSize = True
        Me.uxcmbLongitud.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbLongitud.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxcmbLongitud.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbLongitud.Label.Name = "uxlblEtiqueta"
        Me.uxcmbLongitud.Label.Size = New System.Drawing.Size(11, 13)
        Me.uxcmbLongitud.Label.TabIndex = 0
        Me.uxcmbLongitud.Label.Text = "''"
        Me.uxcmbLongitud.Location = New System.Drawing.Point(241, 49)
        Me.uxcmbLongitud.MargenPanelControles = -100
        Me.uxcmbLongitud.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbLongitud.MiembroMostrar = Nothing
        Me.uxcmbLongitud.MiembroValor = Nothing
        Me.uxcmbLongitud.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbLongitud.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbLongitud.Name = "uxcmbLongitud"
        Me.uxcmbLongitud.NombreCampo = Nothing
        Me.uxcmbLongitud.NombreParametro = Nothing
        Me.uxcmbLongitud.ProcSelect = Nothing
        Me.uxcmbLongitud.Size = New System.Drawing.Size(63, 24)
        Me.uxcmbLongitud.TabIndex = 4
        Me.uxcmbLongitud.UsarCustomTable = True
        '
        'uxtxtSegundosLongitud
        '
        Me.uxtxtSegundosLongitud.AutoCubrir = False
        Me.uxtxtSegundosLongitud.AutoGuardar = False
        Me.uxtxtSegundosLongitud.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtSegundosLongitud.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtSegundosLongitud.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtSegundosLongitud.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtSegundosLongitud.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtSegundosLongitud.Formato = Nothing
        Me.uxtxtSegundosLongitud.ForzarCero = True
        '
        'uxtxtSegundosLongitud.Label
        '
        Me.uxtxtSegundosLongitud.Label.AutoSize = True
        Me.uxtxtSegundosLongitud.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtSegundosLongitud.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtSegundosLongitud.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtSegundosLongitud.Label.Name = "uxlblEtiqueta"
        Me.uxtxtSegundosLongitud.Label.Size = New System.Drawing.Size(9, 13)
        Me.uxtxtSegundosLongitud.Label.TabIndex = 0
        Me.uxtxtSegundosLongitud.Label.Text = "'"
        Me.uxtxtSegundosLongitud.Location = New System.Drawing.Point(180, 49)
        Me.uxtxtSegundosLongitud.MargenPanelControles = -100
        Me.uxtxtSegundosLongitud.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtSegundosLongitud.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtSegundosLongitud.Name = "uxtxtSegundosLongitud"
        Me.uxtxtSegundosLongitud.NombreCampo = Nothing
        Me.uxtxtSegundosLongitud.NombreParametro = Nothing
        Me.uxtxtSegundosLongitud.SeleccionarTodoEnFoco = True
        Me.uxtxtSegundosLongitud.Size = New System.Drawing.Size(54, 24)
        Me.uxtxtSegundosLongitud.TabIndex = 3
        Me.uxtxtSegundosLongitud.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uxtxtSegundosLongitud.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Real
        Me.uxtxtSegundosLongitud.ValorMaximo = 180
        Me.uxtxtSegundosLongitud.ValorMinimo = 0
        '
        'uxtxtMinutosLongitud
        '
        Me.uxtxtMinutosLongitud.AutoCubrir = False
        Me.uxtxtMinutosLongitud.AutoGuardar = False
        Me.uxtxtMinutosLongitud.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtMinutosLongitud.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtMinutosLongitud.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtMinutosLongitud.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtMinutosLongitud.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtMinutosLongitud.Formato = Nothing
        Me.uxtxtMinutosLongitud.ForzarCero = True
        '
        'uxtxtMinutosLongitud.Label
        '
        Me.uxtxtMinutosLongitud.Label.AutoSize = True
        Me.uxtxtMinutosLongitud.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtMinutosLongitud.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtMinutosLongitud.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtMinutosLongitud.Label.Name = "uxlblEtiqueta"
        Me.uxtxtMinutosLongitud.Label.Size = New System.Drawing.Size(11, 13)
        Me.uxtxtMinutosLongitud.Label.TabIndex = 0
        Me.uxtxtMinutosLongitud.Label.Text = "º"
        Me.uxtxtMinutosLongitud.Location = New System.Drawing.Point(133, 49)
        Me.uxtxtMinutosLongitud.MargenPanelControles = -100
        Me.uxtxtMinutosLongitud.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtMinutosLongitud.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtMinutosLongitud.Name = "uxtxtMinutosLongitud"
        Me.uxtxtMinutosLongitud.NombreCampo = Nothing
        Me.uxtxtMinutosLongitud.NombreParametro = Nothing
        Me.uxtxtMinutosLongitud.SeleccionarTodoEnFoco = True
        Me.uxtxtMinutosLongitud.Size = New System.Drawing.Size(41, 24)
        Me.uxtxtMinutosLongitud.TabIndex = 2
        Me.uxtxtMinutosLongitud.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uxtxtMinutosLongitud.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Entero
        Me.uxtxtMinutosLongitud.ValorMaximo = 59
        Me.uxtxtMinutosLongitud.ValorMinimo = 0
        '
        'uxtxtGradosLongitud
        '
        Me.uxtxtGradosLongitud.AutoCubrir = False
        Me.uxtxtGradosLongitud.AutoGuardar = False
        Me.uxtxtGradosLongitud.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtGradosLongitud.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtGradosLongitud.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtGradosLongitud.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtGradosLongitud.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtGradosLongitud.Formato = Nothing
        Me.uxtxtGradosLongitud.ForzarCero = True
        '
        'uxtxtGradosLongitud.Label
        '
        Me.uxtxtGradosLongitud.Label.AutoSize = True
        Me.uxtxtGradosLongitud.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtGradosLongitud.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtGradosLongitud.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtGradosLongitud.Label.Name = "uxlblEtiqueta"
        Me.uxtxtGradosLongitud.Label.Size = New System.Drawing.Size(84, 13)
        Me.uxtxtGradosLongitud.Label.TabIndex = 0
        Me.uxtxtGradosLongitud.Label.Text = "Grados/min/seg"
        Me.uxtxtGradosLongitud.Location = New System.Drawing.Point(21, 49)
        Me.uxtxtGradosLongitud.MargenPanelControles = -30
        Me.uxtxtGradosLongitud.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtGradosLongitud.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtGradosLongitud.Name = "uxtxtGradosLongitud"
        Me.uxtxtGradosLongitud.NombreCampo = Nothing
        Me.uxtxtGradosLongitud.NombreParametro = Nothing
        Me.uxtxtGradosLongitud.SeleccionarTodoEnFoco = True
        Me.uxtxtGradosLongitud.Size = New System.Drawing.Size(111, 24)
        Me.uxtxtGradosLongitud.TabIndex = 1
        Me.uxtxtGradosLongitud.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uxtxtGradosLongitud.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Entero
        Me.uxtxtGradosLongitud.ValorMaximo = 180
        Me.uxtxtGradosLongitud.ValorMinimo = 0
        '
        'uxtxtLongitud
        '
        Me.uxtxtLongitud.AutoCubrir = False
        Me.uxtxtLongitud.AutoGuardar = False
        Me.uxtxtLongitud.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtLongitud.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtLongitud.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtLongitud.Decimales = 6
        Me.uxtxtLongitud.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtLongitud.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtLongitud.Formato = Nothing
        Me.uxtxtLongitud.ForzarCero = True
        '
        'uxtxtLongitud.Label
        '
        Me.uxtxtLongitud.Label.AutoSize = True
        Me.uxtxtLongitud.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtLongitud.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtLongitud.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtLongitud.Label.Name = "uxlblEtiqueta"
        Me.uxtxtLongitud.Label.Size = New System.Drawing.Size(45, 13)
        Me.uxtxtLongitud.Label.TabIndex = 0
        Me.uxtxtLongitud.Label.Text = "Decimal"
        Me.uxtxtLongitud.Location = New System.Drawing.Point(21, 25)
        Me.uxtxtLongitud.MargenPanelControles = -30
        Me.uxtxtLongitud.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtLongitud.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtLongitud.Name = "uxtxtLongitud"
        Me.uxtxtLongitud.NombreCampo = Nothing
        Me.uxtxtLongitud.NombreParametro = Nothing
        Me.uxtxtLongitud.SeleccionarTodoEnFoco = True
        Me.uxtxtLongitud.Size = New System.Drawing.Size(283, 24)
        Me.uxtxtLongitud.TabIndex = 0
        Me.uxtxtLongitud.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uxtxtLongitud.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Real
        Me.uxtxtLongitud.ValorMaximo = 180
        Me.uxtxtLongitud.ValorMinimo = -180
        '
        'uxbtnModificar
        '
        Me.uxbtnModificar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnModificar.Location = New System.Drawing.Point(192, 200)
        Me.uxbtnModificar.Name = "uxbtnModificar"
        Me.uxbtnModificar.Size = New System.Drawing.Size(70, 27)
        Me.uxbtnModificar.TabIndex = 5
        Me.uxbtnModificar.Tag = "Modificar16"
        Me.uxbtnModificar.Text = "Modificar"
        Me.uxbtnModificar.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.Location = New System.Drawing.Point(268, 200)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 27)
        Me.uxbtnSalir.TabIndex = 6
        Me.uxbtnSalir.Tag = "Salir16"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxbtnMapaWeb
        '
        Me.uxbtnMapaWeb.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxbtnMapaWeb.Location = New System.Drawing.Point(12, 202)
        Me.uxbtnMapaWeb.Name = "uxbtnMapaWeb"
        Me.uxbtnMapaWeb.Size = New System.Drawing.Size(21, 22)
        Me.uxbtnMapaWeb.TabIndex = 15
        Me.uxbtnMapaWeb.Tag = "Lugar16"
        Me.uxbtnMapaWeb.UseVisualStyleBackColor = True
        Me.uxbtnMapaWeb.Visible = False
        '
        'CalcularCoordenadasForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(336, 234)
        Me.Controls.Add(Me.uxbtnMapaWeb)
        Me.Controls.Add(Me.uxbtnModificar)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "CalcularCoordenadasForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Calculadora16"
        Me.Text = "Coordenadas"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents uxcmbLatitud As Recursos.LabelCombo
    Friend WithEvents uxtxtSegundosLatitud As Recursos.LabelText
    Friend WithEvents uxtxtMinutosLatitud As Recursos.LabelText
    Friend WithEvents uxtxtGradosLatitud As Recursos.LabelText
    Friend WithEvents uxtxtLatitud As Recursos.LabelText
    Friend WithEvents uxtxtLongitud As Recursos.LabelText
    Friend WithEvents uxtxtGradosLongitud As Recursos.LabelText
    Friend WithEvents uxtxtMinutosLongitud As Recursos.LabelText
    Friend WithEvents uxtxtSegundosLongitud As Recursos.LabelText
    Friend WithEvents uxcmbLongitud As Recursos.LabelCombo
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents uxbtnModificar As System.Windows.Forms.Button
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnMapaWeb As System.Windows.Forms.Button
End Class
