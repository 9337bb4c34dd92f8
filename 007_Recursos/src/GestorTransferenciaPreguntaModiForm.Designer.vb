Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.ControlUX

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GestorTransferenciaPreguntaModiForm
    Inherits Global.Recursos.Comun.ControlUX.GalvaraFormModi20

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
        Dim ToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Dim ToolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Me.uxbtnGuardar = New System.Windows.Forms.Button()
        Me.uxbtnSalir = New System.Windows.Forms.Button()
        Me.uxgbx = New System.Windows.Forms.GroupBox()
        Me.uxoptCancelar = New System.Windows.Forms.RadioButton()
        Me.uxoptGuardarNuevaSubversion = New System.Windows.Forms.RadioButton()
        Me.uxoptGuardarNuevaVersion = New System.Windows.Forms.RadioButton()
        Me.uxoptGuardar = New System.Windows.Forms.RadioButton()
        Me.uxlblPregunta = New System.Windows.Forms.Label()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New MenuGrid(Me.components)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbx.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(313, 204)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnGuardar.TabIndex = 1
        Me.uxbtnGuardar.Tag = "Guardar"
        Me.uxbtnGuardar.Text = "Aceptar"
        Me.uxbtnGuardar.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.Location = New System.Drawing.Point(379, 204)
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
        Me.uxgbx.Controls.Add(Me.uxoptCancelar)
        Me.uxgbx.Controls.Add(Me.uxoptGuardarNuevaSubversion)
        Me.uxgbx.Controls.Add(Me.uxoptGuardarNuevaVersion)
        Me.uxgbx.Controls.Add(Me.uxoptGuardar)
        Me.uxgbx.Controls.Add(Me.uxlblPregunta)
        Me.uxgbx.Location = New System.Drawing.Point(6, 6)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(433, 194)
        Me.uxgbx.TabIndex = 0
        Me.uxgbx.TabStop = False
        '
        'uxoptCancelar
        '
        Me.uxoptCancelar.AutoSize = True
        Me.uxoptCancelar.Checked = True
        Me.uxoptCancelar.Location = New System.Drawing.Point(131, 129)
        Me.uxoptCancelar.Name = "uxoptCancelar"
        Me.uxoptCancelar.Size = New System.Drawing.Size(67, 17)
        Me.uxoptCancelar.TabIndex = 4
        Me.uxoptCancelar.TabStop = True
        Me.uxoptCancelar.Text = "Cancelar"
        Me.uxoptCancelar.UseVisualStyleBackColor = True
        '
        'uxoptGuardarNuevaSubversion
        '
        Me.uxoptGuardarNuevaSubversion.AutoSize = True
        Me.uxoptGuardarNuevaSubversion.Location = New System.Drawing.Point(131, 106)
        Me.uxoptGuardarNuevaSubversion.Name = "uxoptGuardarNuevaSubversion"
        Me.uxoptGuardarNuevaSubversion.Size = New System.Drawing.Size(172, 17)
        Me.uxoptGuardarNuevaSubversion.TabIndex = 3
        Me.uxoptGuardarNuevaSubversion.Text = "Guardar con nueva subversión"
        Me.uxoptGuardarNuevaSubversion.UseVisualStyleBackColor = True
        '
        'uxoptGuardarNuevaVersion
        '
        Me.uxoptGuardarNuevaVersion.AutoSize = True
        Me.uxoptGuardarNuevaVersion.Location = New System.Drawing.Point(131, 83)
        Me.uxoptGuardarNuevaVersion.Name = "uxoptGuardarNuevaVersion"
        Me.uxoptGuardarNuevaVersion.Size = New System.Drawing.Size(155, 17)
        Me.uxoptGuardarNuevaVersion.TabIndex = 2
        Me.uxoptGuardarNuevaVersion.Text = "Guardar con nueva versión"
        Me.uxoptGuardarNuevaVersion.UseVisualStyleBackColor = True
        '
        'uxoptGuardar
        '
        Me.uxoptGuardar.AutoSize = True
        Me.uxoptGuardar.Location = New System.Drawing.Point(131, 60)
        Me.uxoptGuardar.Name = "uxoptGuardar"
        Me.uxoptGuardar.Size = New System.Drawing.Size(64, 17)
        Me.uxoptGuardar.TabIndex = 1
        Me.uxoptGuardar.Text = "Guardar"
        Me.uxoptGuardar.UseVisualStyleBackColor = True
        '
        'uxlblPregunta
        '
        Me.uxlblPregunta.AutoSize = True
        Me.uxlblPregunta.Location = New System.Drawing.Point(30, 26)
        Me.uxlblPregunta.Name = "uxlblPregunta"
        Me.uxlblPregunta.Size = New System.Drawing.Size(371, 13)
        Me.uxlblPregunta.TabIndex = 0
        Me.uxlblPregunta.Text = "El archivo ha sido modificado. ¿Desea guardar las modificaciones realizadas?"
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.Grid = Nothing
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(61, 4)
        '
        'GestorTransferenciaPreguntaModiForm
        '
        Me.AcceptButton = Me.uxbtnGuardar
        Me.AutoCubrir = False
        Me.AutoGuardar = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(444, 262)
        Me.Controls.Add(Me.uxgbx)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionInformes.CampoEmail = Nothing
        Me.InformacionInformes.CampoIdentificador = Nothing
        Me.InformacionInformes.FiltroComboSociedad = Nothing
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "GestorTransferenciaPreguntaModiForm"
        Me.NombreId = "@IdPrueba"
        Me.NombreIdRegistro = "IdPrueba"
        Me.ProcDelete = "up_fx_Prueba_Delete"
        Me.ProcInsert = "up_fx_Prueba_Insert"
        Me.ProcSelect = "up_fx_Prueba_Select"
        Me.ProcUpdate = "up_fx_Prueba_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "AyudaGeneral16"
        Me.Text = "Modificación archivo"
        Me.TipoAccesoDatos = Recursos.Comun.ControlUX.TipoAccesoDatosFormulario.Personalizado
        ToolTipRow1.Control = Me.uxbtnGuardar
        ToolTipRow1.Texto = "Guarda los cambios realizados."
        ToolTipRow2.Control = Me.uxbtnSalir
        ToolTipRow2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(ToolTipRow1)
        Me.ToolTipColeccion.Add(ToolTipRow2)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbx.ResumeLayout(False)
        Me.uxgbx.PerformLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As MenuGrid
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxoptCancelar As System.Windows.Forms.RadioButton
    Friend WithEvents uxoptGuardarNuevaSubversion As System.Windows.Forms.RadioButton
    Friend WithEvents uxoptGuardarNuevaVersion As System.Windows.Forms.RadioButton
    Friend WithEvents uxoptGuardar As System.Windows.Forms.RadioButton
    Friend WithEvents uxlblPregunta As System.Windows.Forms.Label
End Class
