Namespace Global.GeneralFG

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class PlanificacionesConvocatoriasCursosModiForm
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
            Me.uxpckFechaInicio = New Recursos.LabelDate()
            Me.uxpckFechaFin = New Recursos.LabelDate()
            Me.uxtxtObservaciones = New Recursos.LabelText()
            Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
            Me.uxgbx.SuspendLayout()
            CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'uxbtnGuardar
            '
            Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.uxbtnGuardar.Location = New System.Drawing.Point(328, 162)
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
            Me.uxbtnSalir.Location = New System.Drawing.Point(394, 162)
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
            Me.uxgbx.Controls.Add(Me.uxpckFechaInicio)
            Me.uxgbx.Controls.Add(Me.uxpckFechaFin)
            Me.uxgbx.Controls.Add(Me.uxtxtObservaciones)
            Me.uxgbx.Location = New System.Drawing.Point(6, 6)
            Me.uxgbx.Name = "uxgbx"
            Me.uxgbx.Size = New System.Drawing.Size(449, 152)
            Me.uxgbx.TabIndex = 0
            Me.uxgbx.TabStop = False
            Me.uxgbx.Text = "Planificación"
            '
            'uxpckFechaInicio
            '
            Me.uxpckFechaInicio.ColorFoco = System.Drawing.Color.LightCyan
            Me.uxpckFechaInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
            Me.uxpckFechaInicio.Label.AutoSize = True
            Me.uxpckFechaInicio.Label.Location = New System.Drawing.Point(0, 3)
            Me.uxpckFechaInicio.Label.Name = "uxlblEtiqueta"
            Me.uxpckFechaInicio.Label.Size = New System.Drawing.Size(36, 13)
            Me.uxpckFechaInicio.Label.TabIndex = 0
            Me.uxpckFechaInicio.Label.Text = "Inicio"
            Me.uxpckFechaInicio.Location = New System.Drawing.Point(15, 20)
            Me.uxpckFechaInicio.MargenPanelControles = 0
            Me.uxpckFechaInicio.Margin = New System.Windows.Forms.Padding(0)
            Me.uxpckFechaInicio.MinimumSize = New System.Drawing.Size(0, 24)
            Me.uxpckFechaInicio.Name = "uxpckFechaInicio"
            Me.uxpckFechaInicio.NombreCampo = "FechaInicio"
            Me.uxpckFechaInicio.NombreParametro = "@FechaInicio"
            Me.uxpckFechaInicio.ShowCheckBox = True
            Me.uxpckFechaInicio.Size = New System.Drawing.Size(200, 24)
            Me.uxpckFechaInicio.TabIndex = 0
            '
            'uxpckFechaFin
            '
            Me.uxpckFechaFin.ColorFoco = System.Drawing.Color.LightCyan
            Me.uxpckFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
            Me.uxpckFechaFin.Label.AutoSize = True
            Me.uxpckFechaFin.Label.Location = New System.Drawing.Point(0, 3)
            Me.uxpckFechaFin.Label.Name = "uxlblEtiqueta"
            Me.uxpckFechaFin.Label.Size = New System.Drawing.Size(18, 13)
            Me.uxpckFechaFin.Label.TabIndex = 0
            Me.uxpckFechaFin.Label.Text = "Fin"
            Me.uxpckFechaFin.Location = New System.Drawing.Point(15, 46)
            Me.uxpckFechaFin.MargenPanelControles = 0
            Me.uxpckFechaFin.Margin = New System.Windows.Forms.Padding(0)
            Me.uxpckFechaFin.MinimumSize = New System.Drawing.Size(0, 24)
            Me.uxpckFechaFin.Name = "uxpckFechaFin"
            Me.uxpckFechaFin.NombreCampo = "FechaFin"
            Me.uxpckFechaFin.NombreParametro = "@FechaFin"
            Me.uxpckFechaFin.ShowCheckBox = True
            Me.uxpckFechaFin.Size = New System.Drawing.Size(200, 24)
            Me.uxpckFechaFin.TabIndex = 1
            '
            'uxtxtObservaciones
            '
            Me.uxtxtObservaciones.BackColor = System.Drawing.Color.Transparent
            Me.uxtxtObservaciones.ColorFoco = System.Drawing.Color.LightCyan
            Me.uxtxtObservaciones.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
            Me.uxtxtObservaciones.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
            Me.uxtxtObservaciones.Label.AutoSize = True
            Me.uxtxtObservaciones.Label.Location = New System.Drawing.Point(0, 3)
            Me.uxtxtObservaciones.Label.Name = "uxlblEtiqueta"
            Me.uxtxtObservaciones.Label.Size = New System.Drawing.Size(78, 13)
            Me.uxtxtObservaciones.Label.TabIndex = 0
            Me.uxtxtObservaciones.Label.Text = "Observaciones"
            Me.uxtxtObservaciones.Location = New System.Drawing.Point(15, 72)
            Me.uxtxtObservaciones.MargenPanelControles = 0
            Me.uxtxtObservaciones.Margin = New System.Windows.Forms.Padding(0)
            Me.uxtxtObservaciones.MinimumSize = New System.Drawing.Size(0, 24)
            Me.uxtxtObservaciones.Name = "uxtxtObservaciones"
            Me.uxtxtObservaciones.NombreCampo = "Observaciones"
            Me.uxtxtObservaciones.NombreParametro = "@Observaciones"
            Me.uxtxtObservaciones.Size = New System.Drawing.Size(419, 24)
            Me.uxtxtObservaciones.TabIndex = 2
            Me.uxtxtObservaciones.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            Me.uxtxtObservaciones.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
            '
            'uxErrorProvider
            '
            Me.uxErrorProvider.BlinkRate = 200
            Me.uxErrorProvider.ContainerControl = Me
            '
            'PlanificacionesConvocatoriasCursosModiForm
            '
            Me.AcceptButton = Me.uxbtnGuardar
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.BotonGuardar = Me.uxbtnGuardar
            Me.BotonSalir = Me.uxbtnSalir
            Me.ClientSize = New System.Drawing.Size(460, 220)
            Me.Controls.Add(Me.uxgbx)
            Me.Controls.Add(Me.uxbtnSalir)
            Me.Controls.Add(Me.uxbtnGuardar)
            Me.DoubleBuffered = True
            Me.ErrorProvider = Me.uxErrorProvider
            Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.MinimumSize = New System.Drawing.Size(300, 200)
            Me.Name = "PlanificacionesConvocatoriasCursosModiForm"
            Me.NombreId = "@IdPlanificacion"
            Me.NombreIdRegistro = "IdPlanificacion"
            Me.ProcInsert = "up_fx_pc_Planificaciones_Insert"
            Me.ProcSelect = "up_fx_pc_Planificaciones_Select"
            Me.ProcUpdate = "up_fx_pc_Planificaciones_Update"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Tag = "Convocatoria16"
            Me.Text = "Añadir / modificar planificación"
            Me.uxgbx.ResumeLayout(False)
            CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
        Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
        Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
        Friend WithEvents uxpckFechaInicio As Recursos.LabelDate
        Friend WithEvents uxpckFechaFin As Recursos.LabelDate
        Friend WithEvents uxtxtObservaciones As Recursos.LabelText
        Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    End Class

End Namespace
