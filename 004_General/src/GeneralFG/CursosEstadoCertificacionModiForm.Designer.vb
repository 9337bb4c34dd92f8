Namespace Global.GeneralFG

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class CursosEstadoCertificacionModiForm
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
            Me.uxcmbEstadoCertificacion = New Recursos.LabelCombo()
            Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
            Me.uxgbx.SuspendLayout()
            CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'uxbtnGuardar
            '
            Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.uxbtnGuardar.Location = New System.Drawing.Point(288, 92)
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
            Me.uxbtnSalir.Location = New System.Drawing.Point(354, 92)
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
            Me.uxgbx.Controls.Add(Me.uxcmbEstadoCertificacion)
            Me.uxgbx.Location = New System.Drawing.Point(6, 6)
            Me.uxgbx.Name = "uxgbx"
            Me.uxgbx.Size = New System.Drawing.Size(409, 82)
            Me.uxgbx.TabIndex = 0
            Me.uxgbx.TabStop = False
            Me.uxgbx.Text = "Certificación del curso"
            '
            'uxcmbEstadoCertificacion
            '
            Me.uxcmbEstadoCertificacion.AutoCargarDatos = True
            Me.uxcmbEstadoCertificacion.BackColor = System.Drawing.Color.Transparent
            Me.uxcmbEstadoCertificacion.ColorFoco = System.Drawing.Color.LightCyan
            Me.uxcmbEstadoCertificacion.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
            Me.uxcmbEstadoCertificacion.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
            Me.uxcmbEstadoCertificacion.Label.AutoSize = True
            Me.uxcmbEstadoCertificacion.Label.Location = New System.Drawing.Point(0, 3)
            Me.uxcmbEstadoCertificacion.Label.Name = "uxlblEtiqueta"
            Me.uxcmbEstadoCertificacion.Label.Size = New System.Drawing.Size(78, 13)
            Me.uxcmbEstadoCertificacion.Label.TabIndex = 0
            Me.uxcmbEstadoCertificacion.Label.Text = "Certificación"
            Me.uxcmbEstadoCertificacion.Location = New System.Drawing.Point(15, 20)
            Me.uxcmbEstadoCertificacion.MargenPanelControles = 0
            Me.uxcmbEstadoCertificacion.Margin = New System.Windows.Forms.Padding(0)
            Me.uxcmbEstadoCertificacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.uxcmbEstadoCertificacion.MiembroMostrar = "Nombre"
            Me.uxcmbEstadoCertificacion.MiembroValor = "IdTipo"
            Me.uxcmbEstadoCertificacion.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.Valor
            Me.uxcmbEstadoCertificacion.MinimumSize = New System.Drawing.Size(0, 24)
            Me.uxcmbEstadoCertificacion.Name = "uxcmbEstadoCertificacion"
            Me.uxcmbEstadoCertificacion.NombreCampo = "IdTipoEstadoCertificacionCurso"
            Me.uxcmbEstadoCertificacion.NombreParametro = "@IdTipoEstadoCertificacionCurso"
            Me.uxcmbEstadoCertificacion.ParametrosSelect.Add(New System.Data.SqlClient.SqlParameter("@IdTipoDefinicion", System.Data.SqlDbType.Int, 2, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, "30"))
            Me.uxcmbEstadoCertificacion.ProcSelect = "up_fx_Tipos_Select"
            Me.uxcmbEstadoCertificacion.Size = New System.Drawing.Size(379, 24)
            Me.uxcmbEstadoCertificacion.TabIndex = 0
            '
            'uxErrorProvider
            '
            Me.uxErrorProvider.BlinkRate = 200
            Me.uxErrorProvider.ContainerControl = Me
            '
            'CursosEstadoCertificacionModiForm
            '
            Me.AcceptButton = Me.uxbtnGuardar
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.BotonGuardar = Me.uxbtnGuardar
            Me.BotonSalir = Me.uxbtnSalir
            Me.ClientSize = New System.Drawing.Size(420, 150)
            Me.Controls.Add(Me.uxgbx)
            Me.Controls.Add(Me.uxbtnSalir)
            Me.Controls.Add(Me.uxbtnGuardar)
            Me.DoubleBuffered = True
            Me.ErrorProvider = Me.uxErrorProvider
            Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.MinimumSize = New System.Drawing.Size(300, 200)
            Me.Name = "CursosEstadoCertificacionModiForm"
            Me.NombreId = "@IdCurso"
            Me.NombreIdRegistro = "IdCurso"
            Me.ProcInsert = ""
            Me.ProcSelect = "up_fx_Cursos_Select_EstadoCertificacion"
            Me.ProcUpdate = "up_fx_Cursos_Update_EstadoCertificacion"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Tag = "Libro16"
            Me.Text = "Modificar certificación del curso"
            Me.uxgbx.ResumeLayout(False)
            CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
        Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
        Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
        Friend WithEvents uxcmbEstadoCertificacion As Recursos.LabelCombo
        Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    End Class

End Namespace
