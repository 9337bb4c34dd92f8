<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlataformasElearningInstanciasUsuariosModiForm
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
        Me.uxcmbInstancia = New Recursos.LabelCombo
        Me.uxtxtDescripcion = New Recursos.LabelText
        Me.uxtxtRepetirContraseña = New Recursos.LabelText
        Me.uxtxtContraseña = New Recursos.LabelText
        Me.uxtxtUsuario = New Recursos.LabelText
        Me.uxcmbTipo = New Recursos.LabelCombo
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbx.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(342, 274)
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
        Me.uxbtnSalir.Location = New System.Drawing.Point(408, 274)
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
        Me.uxgbx.Controls.Add(Me.uxcmbInstancia)
        Me.uxgbx.Controls.Add(Me.uxtxtDescripcion)
        Me.uxgbx.Controls.Add(Me.uxtxtRepetirContraseña)
        Me.uxgbx.Controls.Add(Me.uxtxtContraseña)
        Me.uxgbx.Controls.Add(Me.uxtxtUsuario)
        Me.uxgbx.Controls.Add(Me.uxcmbTipo)
        Me.uxgbx.Location = New System.Drawing.Point(6, 6)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(462, 262)
        Me.uxgbx.TabIndex = 0
        Me.uxgbx.TabStop = False
        Me.uxgbx.Text = "Datos del usuario"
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
        Me.uxcmbInstancia.Location = New System.Drawing.Point(48, 115)
        Me.uxcmbInstancia.MargenPanelControles = -10
        Me.uxcmbInstancia.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbInstancia.MiembroMostrar = "NombreLargo"
        Me.uxcmbInstancia.MiembroValor = "IdPlataformaElearningInstancia"
        Me.uxcmbInstancia.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbInstancia.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbInstancia.Name = "uxcmbInstancia"
        Me.uxcmbInstancia.NombreCampo = "IdPlataformaElearningInstancia"
        Me.uxcmbInstancia.NombreParametro = "@IdPlataformaElearningInstancia"
        Me.uxcmbInstancia.ProcSelect = "up_pe_PlataformasElearningInstancias_Select"
        Me.uxcmbInstancia.Size = New System.Drawing.Size(366, 24)
        Me.uxcmbInstancia.TabIndex = 2
        '
        'uxtxtDescripcion
        '
        Me.uxtxtDescripcion.AutoCubrir = False
        Me.uxtxtDescripcion.AutoGuardar = False
        Me.uxtxtDescripcion.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtDescripcion.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtDescripcion.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtDescripcion.Enabled = False
        Me.uxtxtDescripcion.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtDescripcion.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtDescripcion.Formato = Nothing
        Me.uxtxtDescripcion.Label.AutoSize = True
        Me.uxtxtDescripcion.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtDescripcion.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxtxtDescripcion.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtDescripcion.Label.Name = "uxlblEtiqueta"
        Me.uxtxtDescripcion.Label.Size = New System.Drawing.Size(61, 13)
        Me.uxtxtDescripcion.Label.TabIndex = 0
        Me.uxtxtDescripcion.Label.Text = "Descripción"
        Me.uxtxtDescripcion.Location = New System.Drawing.Point(48, 64)
        Me.uxtxtDescripcion.MargenPanelControles = -10
        Me.uxtxtDescripcion.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtDescripcion.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtDescripcion.Name = "uxtxtDescripcion"
        Me.uxtxtDescripcion.NombreCampo = Nothing
        Me.uxtxtDescripcion.NombreParametro = Nothing
        Me.uxtxtDescripcion.Size = New System.Drawing.Size(366, 24)
        Me.uxtxtDescripcion.TabIndex = 1
        Me.uxtxtDescripcion.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtDescripcion.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtRepetirContraseña
        '
        Me.uxtxtRepetirContraseña.AutoCubrir = False
        Me.uxtxtRepetirContraseña.AutoGuardar = False
        Me.uxtxtRepetirContraseña.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtRepetirContraseña.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtRepetirContraseña.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtRepetirContraseña.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtRepetirContraseña.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtRepetirContraseña.Formato = Nothing
        Me.uxtxtRepetirContraseña.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtRepetirContraseña.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtRepetirContraseña.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtRepetirContraseña.Label.Name = "uxlblEtiqueta"
        Me.uxtxtRepetirContraseña.Label.TabIndex = 0
        Me.uxtxtRepetirContraseña.Label.Text = "Repetir contraseña"
        Me.uxtxtRepetirContraseña.Location = New System.Drawing.Point(48, 187)
        Me.uxtxtRepetirContraseña.MargenPanelControles = -10
        Me.uxtxtRepetirContraseña.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtRepetirContraseña.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtRepetirContraseña.Name = "uxtxtRepetirContraseña"
        Me.uxtxtRepetirContraseña.NombreCampo = ""
        Me.uxtxtRepetirContraseña.NombreParametro = ""
        Me.uxtxtRepetirContraseña.Size = New System.Drawing.Size(366, 24)
        Me.uxtxtRepetirContraseña.TabIndex = 5
        Me.uxtxtRepetirContraseña.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtRepetirContraseña.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtContraseña
        '
        Me.uxtxtContraseña.AutoCubrir = False
        Me.uxtxtContraseña.AutoGuardar = False
        Me.uxtxtContraseña.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtContraseña.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtContraseña.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtContraseña.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtContraseña.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtContraseña.Formato = Nothing
        Me.uxtxtContraseña.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtContraseña.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtContraseña.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtContraseña.Label.Name = "uxlblEtiqueta"
        Me.uxtxtContraseña.Label.TabIndex = 0
        Me.uxtxtContraseña.Label.Text = "Contraseña"
        Me.uxtxtContraseña.Location = New System.Drawing.Point(48, 163)
        Me.uxtxtContraseña.MargenPanelControles = -10
        Me.uxtxtContraseña.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtContraseña.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtContraseña.Name = "uxtxtContraseña"
        Me.uxtxtContraseña.NombreCampo = "Contraseña"
        Me.uxtxtContraseña.NombreParametro = "@Contraseña"
        Me.uxtxtContraseña.Size = New System.Drawing.Size(366, 24)
        Me.uxtxtContraseña.TabIndex = 4
        Me.uxtxtContraseña.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtContraseña.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtUsuario
        '
        Me.uxtxtUsuario.AutoCubrir = False
        Me.uxtxtUsuario.AutoGuardar = False
        Me.uxtxtUsuario.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtUsuario.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtUsuario.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtUsuario.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtUsuario.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtUsuario.Formato = Nothing
        Me.uxtxtUsuario.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtUsuario.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtUsuario.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtUsuario.Label.Name = "uxlblEtiqueta"
        Me.uxtxtUsuario.Label.TabIndex = 0
        Me.uxtxtUsuario.Label.Text = "Usuario"
        Me.uxtxtUsuario.Location = New System.Drawing.Point(48, 139)
        Me.uxtxtUsuario.MargenPanelControles = -10
        Me.uxtxtUsuario.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtUsuario.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtUsuario.Name = "uxtxtUsuario"
        Me.uxtxtUsuario.NombreCampo = "Usuario"
        Me.uxtxtUsuario.NombreParametro = "@Usuario"
        Me.uxtxtUsuario.Size = New System.Drawing.Size(366, 24)
        Me.uxtxtUsuario.TabIndex = 3
        Me.uxtxtUsuario.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtUsuario.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxcmbTipo
        '
        Me.uxcmbTipo.AutoCargarDatos = True
        Me.uxcmbTipo.AutoCubrir = False
        Me.uxcmbTipo.AutoGuardar = False
        Me.uxcmbTipo.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbTipo.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbTipo.Enabled = False
        Me.uxcmbTipo.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbTipo.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbTipo.FormularioLink = Nothing
        Me.uxcmbTipo.Label.AutoSize = True
        Me.uxcmbTipo.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbTipo.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxcmbTipo.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbTipo.Label.Name = "uxlblEtiqueta"
        Me.uxcmbTipo.Label.Size = New System.Drawing.Size(27, 13)
        Me.uxcmbTipo.Label.TabIndex = 0
        Me.uxcmbTipo.Label.Text = "Tipo"
        Me.uxcmbTipo.Location = New System.Drawing.Point(48, 40)
        Me.uxcmbTipo.MargenPanelControles = -10
        Me.uxcmbTipo.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbTipo.MiembroMostrar = "Nombre"
        Me.uxcmbTipo.MiembroValor = "IdTipoPropietario"
        Me.uxcmbTipo.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbTipo.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbTipo.Name = "uxcmbTipo"
        Me.uxcmbTipo.NombreCampo = "IdTipoPropietario"
        Me.uxcmbTipo.NombreParametro = "@IdTipoPropietario"
        Me.uxcmbTipo.ProcSelect = "up_pe_TiposPropietarios_Select"
        Me.uxcmbTipo.Size = New System.Drawing.Size(366, 24)
        Me.uxcmbTipo.TabIndex = 0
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
        Me.uxMenuGrid.Size = New System.Drawing.Size(186, 186)
        '
        'PlataformasElearningInstanciasUsuariosModiForm
        '
        Me.AcceptButton = Me.uxbtnGuardar
        Me.AutoGuardar = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(473, 332)
        Me.Controls.Add(Me.uxgbx)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionInformes.CampoEmail = Nothing
        Me.InformacionInformes.CampoIdentificador = Nothing
        Me.InformacionInformes.FiltroComboSociedad = Nothing
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "PlataformasElearningInstanciasUsuariosModiForm"
        Me.NombreId = "@IdPlataformaElearningInstanciaUsuario"
        Me.NombreIdRegistro = "IdPlataformaElearningInstanciaUsuario"
        Me.ProcDelete = ""
        Me.ProcInsert = ""
        Me.ProcSelect = "up_pe_PlataformasElearningInstancias_Usuarios_Select"
        Me.ProcUpdate = ""
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Libros16"
        Me.Text = "Añadir / modificar usuario de instancia de plat. e-learning"
        ToolTipRow1.Control = Me.uxbtnGuardar
        ToolTipRow1.Texto = "Guarda los cambios realizados."
        ToolTipRow2.Control = Me.uxbtnSalir
        ToolTipRow2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(ToolTipRow1)
        Me.ToolTipColeccion.Add(ToolTipRow2)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbx.ResumeLayout(False)
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxcmbTipo As Recursos.LabelCombo
    Friend WithEvents uxtxtUsuario As Recursos.LabelText
    Friend WithEvents uxtxtContraseña As Recursos.LabelText
    Friend WithEvents uxtxtRepetirContraseña As Recursos.LabelText
    Friend WithEvents uxtxtDescripcion As Recursos.LabelText
    Friend WithEvents uxcmbInstancia As Recursos.LabelCombo
End Class
