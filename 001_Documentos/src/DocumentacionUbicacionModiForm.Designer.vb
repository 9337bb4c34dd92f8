<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentacionUbicacionModiForm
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
        Me.components = New System.ComponentModel.Container()
        Me.uxbtnGuardar = New System.Windows.Forms.Button()
        Me.uxbtnSalir = New System.Windows.Forms.Button()
        Me.uxgbxArmario = New System.Windows.Forms.GroupBox()
        Me.uxlblPosicion = New System.Windows.Forms.Label()
        Me.uxtxtPosicion = New System.Windows.Forms.TextBox()
        Me.uxlblBalda = New System.Windows.Forms.Label()
        Me.uxtxtBalda = New System.Windows.Forms.TextBox()
        Me.uxlblArmario = New System.Windows.Forms.Label()
        Me.uxtxtArmario = New System.Windows.Forms.TextBox()
        Me.uxoptArmario = New System.Windows.Forms.RadioButton()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxlblCurso = New System.Windows.Forms.Label()
        Me.uxlblDescripcion = New System.Windows.Forms.Label()
        Me.uxtxtDescripcion = New System.Windows.Forms.TextBox()
        Me.uxtxtDenominacion = New System.Windows.Forms.TextBox()
        Me.uxlblCaja = New System.Windows.Forms.Label()
        Me.uxtxtCaja = New System.Windows.Forms.TextBox()
        Me.uxgbxCaja = New System.Windows.Forms.GroupBox()
        Me.uxtxtArmarioCaja = New System.Windows.Forms.TextBox()
        Me.uxlblArmarioCaja = New System.Windows.Forms.Label()
        Me.uxoptCaja = New System.Windows.Forms.RadioButton()
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxgbxArmario.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbxCaja.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(254, 349)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnGuardar.TabIndex = 4
        Me.uxbtnGuardar.Tag = "Guardar"
        Me.uxbtnGuardar.Text = "Guardar"
        Me.uxbtnGuardar.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.Location = New System.Drawing.Point(320, 349)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 5
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxgbxArmario
        '
        Me.uxgbxArmario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxArmario.Controls.Add(Me.uxlblPosicion)
        Me.uxgbxArmario.Controls.Add(Me.uxtxtPosicion)
        Me.uxgbxArmario.Controls.Add(Me.uxlblBalda)
        Me.uxgbxArmario.Controls.Add(Me.uxtxtBalda)
        Me.uxgbxArmario.Controls.Add(Me.uxlblArmario)
        Me.uxgbxArmario.Controls.Add(Me.uxtxtArmario)
        Me.uxgbxArmario.Location = New System.Drawing.Point(12, 65)
        Me.uxgbxArmario.Name = "uxgbxArmario"
        Me.uxgbxArmario.Size = New System.Drawing.Size(368, 53)
        Me.uxgbxArmario.TabIndex = 0
        Me.uxgbxArmario.TabStop = False
        Me.uxgbxArmario.Text = "    Armario"
        '
        'uxlblPosicion
        '
        Me.uxlblPosicion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblPosicion.AutoSize = True
        Me.uxlblPosicion.Location = New System.Drawing.Point(250, 23)
        Me.uxlblPosicion.Name = "uxlblPosicion"
        Me.uxlblPosicion.Size = New System.Drawing.Size(45, 13)
        Me.uxlblPosicion.TabIndex = 5
        Me.uxlblPosicion.Text = "Posición"
        '
        'uxtxtPosicion
        '
        Me.uxtxtPosicion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtPosicion.Location = New System.Drawing.Point(296, 20)
        Me.uxtxtPosicion.MaxLength = 4
        Me.uxtxtPosicion.Name = "uxtxtPosicion"
        Me.uxtxtPosicion.Size = New System.Drawing.Size(54, 21)
        Me.uxtxtPosicion.TabIndex = 6
        '
        'uxlblBalda
        '
        Me.uxlblBalda.AutoSize = True
        Me.uxlblBalda.Location = New System.Drawing.Point(135, 23)
        Me.uxlblBalda.Name = "uxlblBalda"
        Me.uxlblBalda.Size = New System.Drawing.Size(33, 13)
        Me.uxlblBalda.TabIndex = 3
        Me.uxlblBalda.Text = "Balda"
        '
        'uxtxtBalda
        '
        Me.uxtxtBalda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtBalda.Location = New System.Drawing.Point(174, 20)
        Me.uxtxtBalda.MaxLength = 4
        Me.uxtxtBalda.Name = "uxtxtBalda"
        Me.uxtxtBalda.Size = New System.Drawing.Size(54, 21)
        Me.uxtxtBalda.TabIndex = 4
        '
        'uxlblArmario
        '
        Me.uxlblArmario.AutoSize = True
        Me.uxlblArmario.Location = New System.Drawing.Point(6, 23)
        Me.uxlblArmario.Name = "uxlblArmario"
        Me.uxlblArmario.Size = New System.Drawing.Size(44, 13)
        Me.uxlblArmario.TabIndex = 1
        Me.uxlblArmario.Text = "Armario"
        '
        'uxtxtArmario
        '
        Me.uxtxtArmario.Location = New System.Drawing.Point(56, 20)
        Me.uxtxtArmario.MaxLength = 4
        Me.uxtxtArmario.Name = "uxtxtArmario"
        Me.uxtxtArmario.Size = New System.Drawing.Size(54, 21)
        Me.uxtxtArmario.TabIndex = 2
        '
        'uxoptArmario
        '
        Me.uxoptArmario.AutoSize = True
        Me.uxoptArmario.Checked = True
        Me.uxoptArmario.Location = New System.Drawing.Point(18, 64)
        Me.uxoptArmario.Name = "uxoptArmario"
        Me.uxoptArmario.Size = New System.Drawing.Size(14, 13)
        Me.uxoptArmario.TabIndex = 0
        Me.uxoptArmario.TabStop = True
        Me.uxoptArmario.UseVisualStyleBackColor = True
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxlblCurso
        '
        Me.uxlblCurso.AutoSize = True
        Me.uxlblCurso.Location = New System.Drawing.Point(12, 12)
        Me.uxlblCurso.Name = "uxlblCurso"
        Me.uxlblCurso.Size = New System.Drawing.Size(39, 13)
        Me.uxlblCurso.TabIndex = 6
        Me.uxlblCurso.Text = "Curso:"
        '
        'uxlblDescripcion
        '
        Me.uxlblDescripcion.AutoSize = True
        Me.uxlblDescripcion.Location = New System.Drawing.Point(12, 204)
        Me.uxlblDescripcion.Name = "uxlblDescripcion"
        Me.uxlblDescripcion.Size = New System.Drawing.Size(61, 13)
        Me.uxlblDescripcion.TabIndex = 2
        Me.uxlblDescripcion.Text = "Descripción"
        '
        'uxtxtDescripcion
        '
        Me.uxtxtDescripcion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtDescripcion.Location = New System.Drawing.Point(12, 220)
        Me.uxtxtDescripcion.MaxLength = 100
        Me.uxtxtDescripcion.Multiline = True
        Me.uxtxtDescripcion.Name = "uxtxtDescripcion"
        Me.uxtxtDescripcion.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.uxtxtDescripcion.Size = New System.Drawing.Size(368, 123)
        Me.uxtxtDescripcion.TabIndex = 3
        '
        'uxtxtDenominacion
        '
        Me.uxtxtDenominacion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtDenominacion.BackColor = System.Drawing.SystemColors.Control
        Me.uxtxtDenominacion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.uxtxtDenominacion.Location = New System.Drawing.Point(57, 12)
        Me.uxtxtDenominacion.MaxLength = 100
        Me.uxtxtDenominacion.Multiline = True
        Me.uxtxtDenominacion.Name = "uxtxtDenominacion"
        Me.uxtxtDenominacion.Size = New System.Drawing.Size(323, 47)
        Me.uxtxtDenominacion.TabIndex = 7
        Me.uxtxtDenominacion.Text = "__________"
        '
        'uxlblCaja
        '
        Me.uxlblCaja.AutoSize = True
        Me.uxlblCaja.Location = New System.Drawing.Point(6, 23)
        Me.uxlblCaja.Name = "uxlblCaja"
        Me.uxlblCaja.Size = New System.Drawing.Size(29, 13)
        Me.uxlblCaja.TabIndex = 1
        Me.uxlblCaja.Text = "Caja"
        '
        'uxtxtCaja
        '
        Me.uxtxtCaja.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtCaja.Location = New System.Drawing.Point(86, 20)
        Me.uxtxtCaja.MaxLength = 30
        Me.uxtxtCaja.Name = "uxtxtCaja"
        Me.uxtxtCaja.Size = New System.Drawing.Size(264, 21)
        Me.uxtxtCaja.TabIndex = 2
        '
        'uxgbxCaja
        '
        Me.uxgbxCaja.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxCaja.Controls.Add(Me.uxtxtArmarioCaja)
        Me.uxgbxCaja.Controls.Add(Me.uxlblArmarioCaja)
        Me.uxgbxCaja.Controls.Add(Me.uxtxtCaja)
        Me.uxgbxCaja.Controls.Add(Me.uxlblCaja)
        Me.uxgbxCaja.Location = New System.Drawing.Point(12, 124)
        Me.uxgbxCaja.Name = "uxgbxCaja"
        Me.uxgbxCaja.Size = New System.Drawing.Size(368, 77)
        Me.uxgbxCaja.TabIndex = 1
        Me.uxgbxCaja.TabStop = False
        Me.uxgbxCaja.Text = "    Caja"
        '
        'uxtxtArmarioCaja
        '
        Me.uxtxtArmarioCaja.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtArmarioCaja.Location = New System.Drawing.Point(86, 47)
        Me.uxtxtArmarioCaja.MaxLength = 34
        Me.uxtxtArmarioCaja.Name = "uxtxtArmarioCaja"
        Me.uxtxtArmarioCaja.Size = New System.Drawing.Size(264, 21)
        Me.uxtxtArmarioCaja.TabIndex = 4
        '
        'uxlblArmarioCaja
        '
        Me.uxlblArmarioCaja.AutoSize = True
        Me.uxlblArmarioCaja.Location = New System.Drawing.Point(6, 50)
        Me.uxlblArmarioCaja.Name = "uxlblArmarioCaja"
        Me.uxlblArmarioCaja.Size = New System.Drawing.Size(74, 13)
        Me.uxlblArmarioCaja.TabIndex = 3
        Me.uxlblArmarioCaja.Text = "Armario - caja"
        '
        'uxoptCaja
        '
        Me.uxoptCaja.AutoSize = True
        Me.uxoptCaja.Location = New System.Drawing.Point(18, 124)
        Me.uxoptCaja.Name = "uxoptCaja"
        Me.uxoptCaja.Size = New System.Drawing.Size(14, 13)
        Me.uxoptCaja.TabIndex = 0
        Me.uxoptCaja.TabStop = True
        Me.uxoptCaja.UseVisualStyleBackColor = True
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.AllowMerge = False
        Me.uxMenuGrid.Grid = Nothing
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(199, 220)
        '
        'DocumentacionUbicacionModiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(392, 416)
        Me.Controls.Add(Me.uxoptArmario)
        Me.Controls.Add(Me.uxoptCaja)
        Me.Controls.Add(Me.uxgbxCaja)
        Me.Controls.Add(Me.uxtxtDenominacion)
        Me.Controls.Add(Me.uxlblDescripcion)
        Me.Controls.Add(Me.uxtxtDescripcion)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxgbxArmario)
        Me.Controls.Add(Me.uxlblCurso)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(400, 380)
        Me.Name = "DocumentacionUbicacionModiForm"
        Me.NombreId = "@IdCurso"
        Me.NombreIdRegistro = "IdCurso"
        Me.ProcDelete = ""
        Me.ProcInsert = "up_fx_ArmariosDocumentacion_Insert"
        Me.ProcSelect = "up_fx_ArmariosDocumentacion_Select"
        Me.ProcUpdate = "up_fx_ArmariosDocumentacion_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Lugar16"
        Me.Text = "Ubicación de la documentación"
        Me.uxgbxArmario.ResumeLayout(False)
        Me.uxgbxArmario.PerformLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbxCaja.ResumeLayout(False)
        Me.uxgbxCaja.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbxArmario As System.Windows.Forms.GroupBox
    Friend WithEvents uxlblArmario As System.Windows.Forms.Label
    Friend WithEvents uxtxtArmario As System.Windows.Forms.TextBox
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxlblBalda As System.Windows.Forms.Label
    Friend WithEvents uxtxtBalda As System.Windows.Forms.TextBox
    Friend WithEvents uxlblPosicion As System.Windows.Forms.Label
    Friend WithEvents uxtxtPosicion As System.Windows.Forms.TextBox
    Friend WithEvents uxlblCurso As System.Windows.Forms.Label
    Friend WithEvents uxtxtDenominacion As System.Windows.Forms.TextBox
    Friend WithEvents uxlblDescripcion As System.Windows.Forms.Label
    Friend WithEvents uxtxtDescripcion As System.Windows.Forms.TextBox
    Friend WithEvents uxgbxCaja As System.Windows.Forms.GroupBox
    Friend WithEvents uxlblCaja As System.Windows.Forms.Label
    Friend WithEvents uxtxtCaja As System.Windows.Forms.TextBox
    Friend WithEvents uxtxtArmarioCaja As System.Windows.Forms.TextBox
    Friend WithEvents uxlblArmarioCaja As System.Windows.Forms.Label
    Friend WithEvents uxoptArmario As System.Windows.Forms.RadioButton
    Friend WithEvents uxoptCaja As System.Windows.Forms.RadioButton
End Class
