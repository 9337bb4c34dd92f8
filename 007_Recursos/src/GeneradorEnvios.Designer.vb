<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeneradorEnvios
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
        Dim CustomTableRow2 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Dim CustomTableRow3 As Recursos.ComboBoxI.CustomTableRow = New Recursos.ComboBoxI.CustomTableRow
        Me.uxTabControl = New System.Windows.Forms.TabControl
        Me.uxTabPageTipo = New System.Windows.Forms.TabPage
        Me.uxRadioButtonEliminacion = New Recursos.RadioButtonI
        Me.uxRadioButtonModificacion = New Recursos.RadioButtonI
        Me.uxRadioButtonInsercion = New Recursos.RadioButtonI
        Me.uxTabPageCondicion = New System.Windows.Forms.TabPage
        Me.uxbtnLeyenda = New System.Windows.Forms.Button
        Me.uxbtnAgregar = New System.Windows.Forms.Button
        Me.uxtxtFormula = New Recursos.TextBoxI
        Me.uxcmbValores = New Recursos.LabelCombo
        Me.uxlstColumnas = New Recursos.ListBoxI
        Me.uxTabPageAcción = New System.Windows.Forms.TabPage
        Me.uxfndNoticia = New Recursos.LabelBuscar
        Me.uxtxtDestino = New Recursos.LabelText
        Me.uxcmbPlantilla = New Recursos.LabelCombo
        Me.uxRadioButtonNoticias = New Recursos.RadioButtonI
        Me.uxRadioButtonEmail = New Recursos.RadioButtonI
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxbtnGuardar = New System.Windows.Forms.Button
        Me.uxTabControl.SuspendLayout()
        Me.uxTabPageTipo.SuspendLayout()
        Me.uxTabPageCondicion.SuspendLayout()
        Me.uxTabPageAcción.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxTabControl
        '
        Me.uxTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxTabControl.Controls.Add(Me.uxTabPageTipo)
        Me.uxTabControl.Controls.Add(Me.uxTabPageCondicion)
        Me.uxTabControl.Controls.Add(Me.uxTabPageAcción)
        Me.uxTabControl.Location = New System.Drawing.Point(3, 4)
        Me.uxTabControl.Name = "uxTabControl"
        Me.uxTabControl.SelectedIndex = 0
        Me.uxTabControl.Size = New System.Drawing.Size(406, 254)
        Me.uxTabControl.TabIndex = 0
        '
        'uxTabPageTipo
        '
        Me.uxTabPageTipo.Controls.Add(Me.uxRadioButtonEliminacion)
        Me.uxTabPageTipo.Controls.Add(Me.uxRadioButtonModificacion)
        Me.uxTabPageTipo.Controls.Add(Me.uxRadioButtonInsercion)
        Me.uxTabPageTipo.Location = New System.Drawing.Point(4, 22)
        Me.uxTabPageTipo.Name = "uxTabPageTipo"
        Me.uxTabPageTipo.Padding = New System.Windows.Forms.Padding(3)
        Me.uxTabPageTipo.Size = New System.Drawing.Size(398, 228)
        Me.uxTabPageTipo.TabIndex = 0
        Me.uxTabPageTipo.Text = "Tipo"
        Me.uxTabPageTipo.UseVisualStyleBackColor = True
        '
        'uxRadioButtonEliminacion
        '
        Me.uxRadioButtonEliminacion.AutoSize = True
        Me.uxRadioButtonEliminacion.Location = New System.Drawing.Point(23, 72)
        Me.uxRadioButtonEliminacion.Name = "uxRadioButtonEliminacion"
        Me.uxRadioButtonEliminacion.Size = New System.Drawing.Size(78, 17)
        Me.uxRadioButtonEliminacion.TabIndex = 2
        Me.uxRadioButtonEliminacion.Text = "Eliminación"
        Me.uxRadioButtonEliminacion.UseVisualStyleBackColor = True
        '
        'uxRadioButtonModificacion
        '
        Me.uxRadioButtonModificacion.AutoSize = True
        Me.uxRadioButtonModificacion.Location = New System.Drawing.Point(23, 49)
        Me.uxRadioButtonModificacion.Name = "uxRadioButtonModificacion"
        Me.uxRadioButtonModificacion.Size = New System.Drawing.Size(85, 17)
        Me.uxRadioButtonModificacion.TabIndex = 1
        Me.uxRadioButtonModificacion.Text = "Modificación"
        Me.uxRadioButtonModificacion.UseVisualStyleBackColor = True
        '
        'uxRadioButtonInsercion
        '
        Me.uxRadioButtonInsercion.AutoSize = True
        Me.uxRadioButtonInsercion.Checked = True
        Me.uxRadioButtonInsercion.Location = New System.Drawing.Point(23, 26)
        Me.uxRadioButtonInsercion.Name = "uxRadioButtonInsercion"
        Me.uxRadioButtonInsercion.Size = New System.Drawing.Size(68, 17)
        Me.uxRadioButtonInsercion.TabIndex = 0
        Me.uxRadioButtonInsercion.TabStop = True
        Me.uxRadioButtonInsercion.Text = "Inserción"
        Me.uxRadioButtonInsercion.UseVisualStyleBackColor = True
        '
        'uxTabPageCondicion
        '
        Me.uxTabPageCondicion.Controls.Add(Me.uxbtnLeyenda)
        Me.uxTabPageCondicion.Controls.Add(Me.uxbtnAgregar)
        Me.uxTabPageCondicion.Controls.Add(Me.uxtxtFormula)
        Me.uxTabPageCondicion.Controls.Add(Me.uxcmbValores)
        Me.uxTabPageCondicion.Controls.Add(Me.uxlstColumnas)
        Me.uxTabPageCondicion.Location = New System.Drawing.Point(4, 22)
        Me.uxTabPageCondicion.Name = "uxTabPageCondicion"
        Me.uxTabPageCondicion.Padding = New System.Windows.Forms.Padding(3)
        Me.uxTabPageCondicion.Size = New System.Drawing.Size(398, 228)
        Me.uxTabPageCondicion.TabIndex = 1
        Me.uxTabPageCondicion.Text = "Condición"
        Me.uxTabPageCondicion.UseVisualStyleBackColor = True
        '
        'uxbtnLeyenda
        '
        Me.uxbtnLeyenda.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxbtnLeyenda.Location = New System.Drawing.Point(186, 199)
        Me.uxbtnLeyenda.Name = "uxbtnLeyenda"
        Me.uxbtnLeyenda.Size = New System.Drawing.Size(85, 23)
        Me.uxbtnLeyenda.TabIndex = 13
        Me.uxbtnLeyenda.Tag = "Pizarra16"
        Me.uxbtnLeyenda.Text = "Leyenda"
        Me.uxbtnLeyenda.UseVisualStyleBackColor = True
        '
        'uxbtnAgregar
        '
        Me.uxbtnAgregar.Location = New System.Drawing.Point(142, 34)
        Me.uxbtnAgregar.Name = "uxbtnAgregar"
        Me.uxbtnAgregar.Size = New System.Drawing.Size(38, 33)
        Me.uxbtnAgregar.TabIndex = 2
        Me.uxbtnAgregar.Text = ">>"
        Me.uxbtnAgregar.UseVisualStyleBackColor = True
        '
        'uxtxtFormula
        '
        Me.uxtxtFormula.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtFormula.Location = New System.Drawing.Point(186, 20)
        Me.uxtxtFormula.Multiline = True
        Me.uxtxtFormula.Name = "uxtxtFormula"
        Me.uxtxtFormula.Size = New System.Drawing.Size(197, 173)
        Me.uxtxtFormula.TabIndex = 6
        Me.uxtxtFormula.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxcmbValores
        '
        Me.uxcmbValores.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbValores.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbValores.Cursor = System.Windows.Forms.Cursors.IBeam
        CustomTableRow2.Nombre = "Iniciales"
        CustomTableRow2.Valor = 0
        CustomTableRow3.Nombre = "Finales"
        CustomTableRow3.Valor = 1
        Me.uxcmbValores.CustomTable.Add(CustomTableRow2)
        Me.uxcmbValores.CustomTable.Add(CustomTableRow3)
        Me.uxcmbValores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbValores.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbValores.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbValores.FormularioLink = Nothing
        Me.uxcmbValores.Label.AutoSize = True
        Me.uxcmbValores.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbValores.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxcmbValores.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbValores.Label.Name = "uxlblEtiqueta"
        Me.uxcmbValores.Label.Size = New System.Drawing.Size(42, 13)
        Me.uxcmbValores.Label.TabIndex = 0
        Me.uxcmbValores.Label.Text = "Valores"
        Me.uxcmbValores.Location = New System.Drawing.Point(3, 199)
        Me.uxcmbValores.MargenPanelControles = -60
        Me.uxcmbValores.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbValores.MiembroMostrar = Nothing
        Me.uxcmbValores.MiembroValor = Nothing
        Me.uxcmbValores.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbValores.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbValores.Name = "uxcmbValores"
        Me.uxcmbValores.NombreCampo = Nothing
        Me.uxcmbValores.NombreParametro = Nothing
        Me.uxcmbValores.ProcSelect = Nothing
        Me.uxcmbValores.Size = New System.Drawing.Size(137, 24)
        Me.uxcmbValores.TabIndex = 4
        Me.uxcmbValores.UsarCustomTable = True
        '
        'uxlstColumnas
        '
        Me.uxlstColumnas.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxlstColumnas.FormattingEnabled = True
        Me.uxlstColumnas.Location = New System.Drawing.Point(6, 20)
        Me.uxlstColumnas.MiembroMostrar = Nothing
        Me.uxlstColumnas.MiembroValor = Nothing
        Me.uxlstColumnas.Name = "uxlstColumnas"
        Me.uxlstColumnas.ProcSelect = Nothing
        Me.uxlstColumnas.Size = New System.Drawing.Size(134, 173)
        Me.uxlstColumnas.TabIndex = 0
        '
        'uxTabPageAcción
        '
        Me.uxTabPageAcción.Controls.Add(Me.uxfndNoticia)
        Me.uxTabPageAcción.Controls.Add(Me.uxtxtDestino)
        Me.uxTabPageAcción.Controls.Add(Me.uxcmbPlantilla)
        Me.uxTabPageAcción.Controls.Add(Me.uxRadioButtonNoticias)
        Me.uxTabPageAcción.Controls.Add(Me.uxRadioButtonEmail)
        Me.uxTabPageAcción.Location = New System.Drawing.Point(4, 22)
        Me.uxTabPageAcción.Name = "uxTabPageAcción"
        Me.uxTabPageAcción.Size = New System.Drawing.Size(398, 228)
        Me.uxTabPageAcción.TabIndex = 2
        Me.uxTabPageAcción.Text = "Acción"
        Me.uxTabPageAcción.UseVisualStyleBackColor = True
        '
        'uxfndNoticia
        '
        Me.uxfndNoticia.AnchoListBox = 0
        Me.uxfndNoticia.BackColor = System.Drawing.Color.Transparent
        Me.uxfndNoticia.CargadoDatos = Recursos.LabelBuscar.TipoCargadoDatos.TodoUnaVez
        Me.uxfndNoticia.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxfndNoticia.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfndNoticia.ControlEnlazado = Nothing
        Me.uxfndNoticia.DataTable = Nothing
        Me.uxfndNoticia.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxfndNoticia.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxfndNoticia.Habilitado = True
        Me.uxfndNoticia.Label.AutoSize = True
        Me.uxfndNoticia.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxfndNoticia.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxfndNoticia.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxfndNoticia.Label.Name = "uxlblEtiqueta"
        Me.uxfndNoticia.Label.Size = New System.Drawing.Size(33, 13)
        Me.uxfndNoticia.Label.TabIndex = 0
        Me.uxfndNoticia.Label.Text = "Titulo"
        Me.uxfndNoticia.Location = New System.Drawing.Point(108, 94)
        Me.uxfndNoticia.MargenPanelControles = -50
        Me.uxfndNoticia.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfndNoticia.MiembroMostrar = Nothing
        Me.uxfndNoticia.MiembroValor = Nothing
        Me.uxfndNoticia.MiembroValorSecundario = Nothing
        Me.uxfndNoticia.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfndNoticia.Name = "uxfndNoticia"
        Me.uxfndNoticia.NombreCampo = Nothing
        Me.uxfndNoticia.NombreCampoMostrar = Nothing
        Me.uxfndNoticia.NombreParametro = Nothing
        Me.uxfndNoticia.NombreParametroFiltrado = Nothing
        Me.uxfndNoticia.ProcSelect = Nothing
        Me.uxfndNoticia.Size = New System.Drawing.Size(250, 24)
        Me.uxfndNoticia.TabIndex = 6
        Me.uxfndNoticia.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxfndNoticia.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxtxtDestino
        '
        Me.uxtxtDestino.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtDestino.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtDestino.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtDestino.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtDestino.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtDestino.Formato = Nothing
        Me.uxtxtDestino.Label.AutoSize = True
        Me.uxtxtDestino.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtDestino.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtDestino.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtDestino.Label.Name = "uxlblEtiqueta"
        Me.uxtxtDestino.Label.Size = New System.Drawing.Size(43, 13)
        Me.uxtxtDestino.Label.TabIndex = 0
        Me.uxtxtDestino.Label.Text = "Destino"
        Me.uxtxtDestino.Location = New System.Drawing.Point(108, 57)
        Me.uxtxtDestino.MargenPanelControles = -50
        Me.uxtxtDestino.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtDestino.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtDestino.Name = "uxtxtDestino"
        Me.uxtxtDestino.NombreCampo = Nothing
        Me.uxtxtDestino.NombreParametro = Nothing
        Me.uxtxtDestino.Size = New System.Drawing.Size(250, 24)
        Me.uxtxtDestino.TabIndex = 3
        Me.uxtxtDestino.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtDestino.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxcmbPlantilla
        '
        Me.uxcmbPlantilla.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbPlantilla.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbPlantilla.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.uxcmbPlantilla.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbPlantilla.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxcmbPlantilla.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxcmbPlantilla.FormularioLink = Nothing
        Me.uxcmbPlantilla.Label.AutoSize = True
        Me.uxcmbPlantilla.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbPlantilla.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxcmbPlantilla.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbPlantilla.Label.Name = "uxlblEtiqueta"
        Me.uxcmbPlantilla.Label.Size = New System.Drawing.Size(43, 13)
        Me.uxcmbPlantilla.Label.TabIndex = 0
        Me.uxcmbPlantilla.Label.Text = "Plantilla"
        Me.uxcmbPlantilla.Location = New System.Drawing.Point(108, 33)
        Me.uxcmbPlantilla.MargenPanelControles = -50
        Me.uxcmbPlantilla.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbPlantilla.MiembroMostrar = "Nombre"
        Me.uxcmbPlantilla.MiembroValor = "IdPlantillaEmail"
        Me.uxcmbPlantilla.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbPlantilla.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
        Me.uxcmbPlantilla.Name = "uxcmbPlantilla"
        Me.uxcmbPlantilla.NombreCampo = Nothing
        Me.uxcmbPlantilla.NombreParametro = Nothing
        Me.uxcmbPlantilla.ProcSelect = "up_PlantillasEmails_Select"
        Me.uxcmbPlantilla.Size = New System.Drawing.Size(250, 24)
        Me.uxcmbPlantilla.TabIndex = 2
        '
        'uxRadioButtonNoticias
        '
        Me.uxRadioButtonNoticias.AutoSize = True
        Me.uxRadioButtonNoticias.Location = New System.Drawing.Point(26, 94)
        Me.uxRadioButtonNoticias.Name = "uxRadioButtonNoticias"
        Me.uxRadioButtonNoticias.Size = New System.Drawing.Size(63, 17)
        Me.uxRadioButtonNoticias.TabIndex = 1
        Me.uxRadioButtonNoticias.Text = "Noticias"
        Me.uxRadioButtonNoticias.UseVisualStyleBackColor = True
        '
        'uxRadioButtonEmail
        '
        Me.uxRadioButtonEmail.AutoSize = True
        Me.uxRadioButtonEmail.Checked = True
        Me.uxRadioButtonEmail.Location = New System.Drawing.Point(26, 33)
        Me.uxRadioButtonEmail.Name = "uxRadioButtonEmail"
        Me.uxRadioButtonEmail.Size = New System.Drawing.Size(50, 17)
        Me.uxRadioButtonEmail.TabIndex = 0
        Me.uxRadioButtonEmail.TabStop = True
        Me.uxRadioButtonEmail.Text = "Email"
        Me.uxRadioButtonEmail.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Location = New System.Drawing.Point(253, 257)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(75, 23)
        Me.uxbtnSalir.TabIndex = 7
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Location = New System.Drawing.Point(334, 257)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(75, 23)
        Me.uxbtnGuardar.TabIndex = 6
        Me.uxbtnGuardar.Text = "Guardar"
        Me.uxbtnGuardar.UseVisualStyleBackColor = True
        '
        'GeneradorEnvios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(413, 284)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.Controls.Add(Me.uxTabControl)
        Me.Name = "GeneradorAvisosForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "AvisosOrigenEnvio16"
        Me.Text = "Generar envíos"
        Me.uxTabControl.ResumeLayout(False)
        Me.uxTabPageTipo.ResumeLayout(False)
        Me.uxTabPageTipo.PerformLayout()
        Me.uxTabPageCondicion.ResumeLayout(False)
        Me.uxTabPageCondicion.PerformLayout()
        Me.uxTabPageAcción.ResumeLayout(False)
        Me.uxTabPageAcción.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxTabControl As System.Windows.Forms.TabControl
    Friend WithEvents uxTabPageTipo As System.Windows.Forms.TabPage
    Friend WithEvents uxTabPageCondicion As System.Windows.Forms.TabPage
    Friend WithEvents uxTabPageAcción As System.Windows.Forms.TabPage
    Friend WithEvents uxRadioButtonModificacion As Recursos.RadioButtonI
    Friend WithEvents uxRadioButtonInsercion As Recursos.RadioButtonI
    Friend WithEvents uxcmbValores As Recursos.LabelCombo
    Friend WithEvents uxcmbPlantilla As Recursos.LabelCombo
    Friend WithEvents uxbtnAgregar As System.Windows.Forms.Button
    Friend WithEvents uxlstColumnas As Recursos.ListBoxI
    Friend WithEvents uxtxtDestino As Recursos.LabelText
    Friend WithEvents uxRadioButtonNoticias As Recursos.RadioButtonI
    Friend WithEvents uxRadioButtonEmail As Recursos.RadioButtonI
    Friend WithEvents uxtxtFormula As Recursos.TextBoxI
    Friend WithEvents uxfndNoticia As Recursos.LabelBuscar
    Friend WithEvents uxbtnLeyenda As System.Windows.Forms.Button
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxRadioButtonEliminacion As Recursos.RadioButtonI
End Class
