Namespace Global.GeneralFG

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class ConvocatoriasCursosHorariosModiForm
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
            Me.components = New System.ComponentModel.Container()
            Me.uxbtnGuardar = New System.Windows.Forms.Button()
            Me.uxbtnSalir = New System.Windows.Forms.Button()
            Me.uxgbx = New System.Windows.Forms.GroupBox()
            Me.uxtxtNombre = New Recursos.LabelText()
            Me.uxgrdHorarios = New System.Windows.Forms.DataGridView()
            Me.uxColumnIdConvocatoriaCursoHorario = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.uxColumnDias = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.uxColumnHoraInicio = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.uxColumnHoraFin = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
            Me.uxgbx.SuspendLayout()
            CType(Me.uxgrdHorarios, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'uxbtnGuardar
            '
            Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.uxbtnGuardar.Location = New System.Drawing.Point(388, 302)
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
            Me.uxbtnSalir.Location = New System.Drawing.Point(454, 302)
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
            Me.uxgbx.Controls.Add(Me.uxtxtNombre)
            Me.uxgbx.Controls.Add(Me.uxgrdHorarios)
            Me.uxgbx.Location = New System.Drawing.Point(6, 6)
            Me.uxgbx.Name = "uxgbx"
            Me.uxgbx.Size = New System.Drawing.Size(509, 292)
            Me.uxgbx.TabIndex = 0
            Me.uxgbx.TabStop = False
            Me.uxgbx.Text = "Horarios de la convocatoria"
            '
            'uxtxtNombre
            '
            Me.uxtxtNombre.BackColor = System.Drawing.Color.Transparent
            Me.uxtxtNombre.ColorFoco = System.Drawing.Color.LightCyan
            Me.uxtxtNombre.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
            Me.uxtxtNombre.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
            Me.uxtxtNombre.Label.AutoSize = True
            Me.uxtxtNombre.Label.Location = New System.Drawing.Point(0, 3)
            Me.uxtxtNombre.Label.Name = "uxlblEtiqueta"
            Me.uxtxtNombre.Label.Size = New System.Drawing.Size(72, 13)
            Me.uxtxtNombre.Label.TabIndex = 0
            Me.uxtxtNombre.Label.Text = "Convocatoria"
            Me.uxtxtNombre.Location = New System.Drawing.Point(15, 20)
            Me.uxtxtNombre.MargenPanelControles = 0
            Me.uxtxtNombre.Margin = New System.Windows.Forms.Padding(0)
            Me.uxtxtNombre.MinimumSize = New System.Drawing.Size(0, 24)
            Me.uxtxtNombre.Name = "uxtxtNombre"
            Me.uxtxtNombre.NombreCampo = "Nombre"
            Me.uxtxtNombre.NombreParametro = "@Nombre"
            Me.uxtxtNombre.Size = New System.Drawing.Size(479, 24)
            Me.uxtxtNombre.TabIndex = 0
            Me.uxtxtNombre.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            Me.uxtxtNombre.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
            '
            'uxgrdHorarios
            '
            Me.uxgrdHorarios.AllowUserToResizeRows = False
            Me.uxgrdHorarios.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.uxgrdHorarios.AutoGenerateColumns = False
            Me.uxgrdHorarios.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
            Me.uxgrdHorarios.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
            Me.uxgrdHorarios.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.uxgrdHorarios.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdConvocatoriaCursoHorario, Me.uxColumnDias, Me.uxColumnHoraInicio, Me.uxColumnHoraFin})
            Me.uxgrdHorarios.GridColor = System.Drawing.Color.LightSkyBlue
            Me.uxgrdHorarios.Location = New System.Drawing.Point(15, 46)
            Me.uxgrdHorarios.Name = "uxgrdHorarios"
            Me.uxgrdHorarios.RowHeadersWidth = 20
            Me.uxgrdHorarios.Size = New System.Drawing.Size(479, 236)
            Me.uxgrdHorarios.TabIndex = 1
            '
            'uxColumnIdConvocatoriaCursoHorario
            '
            Me.uxColumnIdConvocatoriaCursoHorario.DataPropertyName = "IdConvocatoriaCursoHorario"
            Me.uxColumnIdConvocatoriaCursoHorario.HeaderText = "IdConvocatoriaCursoHorario"
            Me.uxColumnIdConvocatoriaCursoHorario.Name = "uxColumnIdConvocatoriaCursoHorario"
            Me.uxColumnIdConvocatoriaCursoHorario.Visible = False
            '
            'uxColumnDias
            '
            Me.uxColumnDias.DataPropertyName = "Dias"
            Me.uxColumnDias.HeaderText = "Días"
            Me.uxColumnDias.Name = "uxColumnDias"
            '
            'uxColumnHoraInicio
            '
            Me.uxColumnHoraInicio.DataPropertyName = "HoraInicio"
            Me.uxColumnHoraInicio.HeaderText = "Hora inicio"
            Me.uxColumnHoraInicio.Name = "uxColumnHoraInicio"
            '
            'uxColumnHoraFin
            '
            Me.uxColumnHoraFin.DataPropertyName = "HoraFin"
            Me.uxColumnHoraFin.HeaderText = "Hora fin"
            Me.uxColumnHoraFin.Name = "uxColumnHoraFin"
            '
            'uxErrorProvider
            '
            Me.uxErrorProvider.BlinkRate = 200
            Me.uxErrorProvider.ContainerControl = Me
            '
            'ConvocatoriasCursosHorariosModiForm
            '
            Me.AcceptButton = Me.uxbtnGuardar
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.BotonGuardar = Me.uxbtnGuardar
            Me.BotonSalir = Me.uxbtnSalir
            Me.ClientSize = New System.Drawing.Size(520, 360)
            Me.Controls.Add(Me.uxgbx)
            Me.Controls.Add(Me.uxbtnSalir)
            Me.Controls.Add(Me.uxbtnGuardar)
            Me.DoubleBuffered = True
            Me.ErrorProvider = Me.uxErrorProvider
            Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.MinimumSize = New System.Drawing.Size(300, 200)
            Me.Name = "ConvocatoriasCursosHorariosModiForm"
            Me.NombreId = "@IdConvocatoria"
            Me.NombreIdRegistro = "IdConvocatoria"
            Me.ProcInsert = ""
            Me.ProcSelect = "up_fx_Convocatorias_Select"
            Me.ProcUpdate = ""
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Tag = "Convocatoria16"
            Me.Text = "Modificar horarios de la convocatoria"
            Me.uxgbx.ResumeLayout(False)
            CType(Me.uxgrdHorarios, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
        Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
        Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
        Friend WithEvents uxtxtNombre As Recursos.LabelText
        Friend WithEvents uxgrdHorarios As System.Windows.Forms.DataGridView
        Friend WithEvents uxColumnIdConvocatoriaCursoHorario As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents uxColumnDias As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents uxColumnHoraInicio As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents uxColumnHoraFin As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    End Class

End Namespace
