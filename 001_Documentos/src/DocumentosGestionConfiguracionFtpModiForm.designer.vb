<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentosGestionConfiguracionFtpModiForm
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
        Dim EstoEliminarTe31 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim EstoEliminarTe32 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Me.uxbtnGuardar = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxgbx = New System.Windows.Forms.GroupBox
        Me.uxtxtRutaFtp = New Recursos.LabelText
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxtxtUsuario = New Recursos.LabelText
        Me.uxtxtContraseña = New Recursos.LabelText
        Me.uxtxtConfirmacionContraseña = New Recursos.LabelText
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbx.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(243, 204)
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
        Me.uxbtnSalir.Location = New System.Drawing.Point(309, 204)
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
        Me.uxgbx.Controls.Add(Me.uxtxtConfirmacionContraseña)
        Me.uxgbx.Controls.Add(Me.uxtxtContraseña)
        Me.uxgbx.Controls.Add(Me.uxtxtUsuario)
        Me.uxgbx.Controls.Add(Me.uxtxtRutaFtp)
        Me.uxgbx.Location = New System.Drawing.Point(6, 6)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(363, 194)
        Me.uxgbx.TabIndex = 0
        Me.uxgbx.TabStop = False
        Me.uxgbx.Text = "Datos de la configuracioón de Ftp"
        '
        'uxtxtRutaFtp
        '
        Me.uxtxtRutaFtp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtRutaFtp.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtRutaFtp.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtRutaFtp.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtRutaFtp.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtRutaFtp.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtRutaFtp.Formato = Nothing
        Me.uxtxtRutaFtp.Label.AutoSize = True
        Me.uxtxtRutaFtp.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtRutaFtp.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtRutaFtp.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtRutaFtp.Label.Name = "uxlblEtiqueta"
        Me.uxtxtRutaFtp.Label.Size = New System.Drawing.Size(45, 13)
        Me.uxtxtRutaFtp.Label.TabIndex = 0
        Me.uxtxtRutaFtp.Label.Text = "Ruta ftp"
        Me.uxtxtRutaFtp.Location = New System.Drawing.Point(15, 28)
        Me.uxtxtRutaFtp.MargenPanelControles = -25
        Me.uxtxtRutaFtp.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtRutaFtp.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtRutaFtp.Name = "uxtxtRutaFtp"
        Me.uxtxtRutaFtp.NombreCampo = "RutaFtp"
        Me.uxtxtRutaFtp.NombreParametro = "@RutaFtp"
        Me.uxtxtRutaFtp.Size = New System.Drawing.Size(332, 24)
        Me.uxtxtRutaFtp.TabIndex = 0
        Me.uxtxtRutaFtp.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtRutaFtp.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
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
        'uxtxtUsuario
        '
        Me.uxtxtUsuario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtUsuario.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtUsuario.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtUsuario.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtUsuario.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtUsuario.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtUsuario.Formato = Nothing
        Me.uxtxtUsuario.Label.AutoSize = True
        Me.uxtxtUsuario.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtUsuario.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtUsuario.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtUsuario.Label.Name = "uxlblEtiqueta"
        Me.uxtxtUsuario.Label.Size = New System.Drawing.Size(43, 13)
        Me.uxtxtUsuario.Label.TabIndex = 0
        Me.uxtxtUsuario.Label.Text = "Usuario"
        Me.uxtxtUsuario.Location = New System.Drawing.Point(15, 52)
        Me.uxtxtUsuario.MargenPanelControles = -25
        Me.uxtxtUsuario.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtUsuario.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtUsuario.Name = "uxtxtUsuario"
        Me.uxtxtUsuario.NombreCampo = "Usuario"
        Me.uxtxtUsuario.NombreParametro = "@Usuario"
        Me.uxtxtUsuario.Size = New System.Drawing.Size(332, 24)
        Me.uxtxtUsuario.TabIndex = 1
        Me.uxtxtUsuario.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtUsuario.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtContraseña
        '
        Me.uxtxtContraseña.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtContraseña.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtContraseña.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtContraseña.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtContraseña.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtContraseña.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtContraseña.Formato = Nothing
        Me.uxtxtContraseña.Label.AutoSize = True
        Me.uxtxtContraseña.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtContraseña.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtContraseña.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtContraseña.Label.Name = "uxlblEtiqueta"
        Me.uxtxtContraseña.Label.Size = New System.Drawing.Size(61, 13)
        Me.uxtxtContraseña.Label.TabIndex = 0
        Me.uxtxtContraseña.Label.Text = "Contraseña"
        Me.uxtxtContraseña.Location = New System.Drawing.Point(15, 76)
        Me.uxtxtContraseña.MargenPanelControles = -25
        Me.uxtxtContraseña.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtContraseña.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtContraseña.Name = "uxtxtContraseña"
        Me.uxtxtContraseña.NombreCampo = "Contraseña"
        Me.uxtxtContraseña.NombreParametro = "@Contraseña"
        Me.uxtxtContraseña.Size = New System.Drawing.Size(332, 24)
        Me.uxtxtContraseña.TabIndex = 2
        Me.uxtxtContraseña.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtContraseña.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtConfirmacionContraseña
        '
        Me.uxtxtConfirmacionContraseña.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtConfirmacionContraseña.AutoGuardar = False
        Me.uxtxtConfirmacionContraseña.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtConfirmacionContraseña.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtConfirmacionContraseña.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtConfirmacionContraseña.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtConfirmacionContraseña.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtConfirmacionContraseña.Formato = Nothing
        Me.uxtxtConfirmacionContraseña.Label.AutoSize = True
        Me.uxtxtConfirmacionContraseña.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtConfirmacionContraseña.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtConfirmacionContraseña.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtConfirmacionContraseña.Label.Name = "uxlblEtiqueta"
        Me.uxtxtConfirmacionContraseña.Label.Size = New System.Drawing.Size(88, 13)
        Me.uxtxtConfirmacionContraseña.Label.TabIndex = 0
        Me.uxtxtConfirmacionContraseña.Label.Text = "Conf. contraseña"
        Me.uxtxtConfirmacionContraseña.Location = New System.Drawing.Point(15, 100)
        Me.uxtxtConfirmacionContraseña.MargenPanelControles = -25
        Me.uxtxtConfirmacionContraseña.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtConfirmacionContraseña.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtConfirmacionContraseña.Name = "uxtxtConfirmacionContraseña"
        Me.uxtxtConfirmacionContraseña.NombreCampo = "Contraseña"
        Me.uxtxtConfirmacionContraseña.NombreParametro = "@Contraseña"
        Me.uxtxtConfirmacionContraseña.Size = New System.Drawing.Size(332, 24)
        Me.uxtxtConfirmacionContraseña.TabIndex = 3
        Me.uxtxtConfirmacionContraseña.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtConfirmacionContraseña.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'DocumentosGestionConfiguracionFtpModiForm
        '
        Me.AcceptButton = Me.uxbtnGuardar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(374, 262)
        Me.Controls.Add(Me.uxgbx)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        InformacionInformes.CampoEmail = Nothing
        InformacionInformes.CampoIdentificador = Nothing
        InformacionInformes.FiltroComboSociedad = CType(Nothing, Recursos.FiltroCombo)
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "DocumentosGestionConfiguracionFtpModiForm"
        Me.NombreId = "@IdDocumentoGestionConfiguracionFtp"
        Me.NombreIdRegistro = "IdDocumentoGestionConfiguracionFtp"
        Me.ProcDelete = "up_fx_DocumentosGestionConfiguracionFtp_Delete"
        Me.ProcInsert = "up_fx_DocumentosGestionConfiguracionFtp_Insert"
        Me.ProcSelect = "up_fx_DocumentosGestionConfiguracionFtp_Select"
        Me.ProcUpdate = "up_fx_DocumentosGestionConfiguracionFtp_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Configurar16"
        Me.Text = "Modificar configuración de Ftp"
        EstoEliminarTe31.Control = Me.uxbtnGuardar
        EstoEliminarTe31.Texto = "Guarda los cambios realizados."
        EstoEliminarTe32.Control = Me.uxbtnSalir
        EstoEliminarTe32.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(EstoEliminarTe31)
        Me.ToolTipColeccion.Add(EstoEliminarTe32)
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
    Friend WithEvents uxtxtRutaFtp As Recursos.LabelText
    Friend WithEvents uxtxtConfirmacionContraseña As Recursos.LabelText
    Friend WithEvents uxtxtContraseña As Recursos.LabelText
    Friend WithEvents uxtxtUsuario As Recursos.LabelText
End Class
