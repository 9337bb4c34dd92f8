<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlantillaBuscaModiForm
    Inherits Comun.ControlUX.GalvaraForm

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
        Dim toolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim toolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim toolTipRow3 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Dim toolTipRow4 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow
        Me.uxbtnEliminar = New System.Windows.Forms.Button
        Me.uxbtnModificar = New System.Windows.Forms.Button
        Me.uxbtnNuevo = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxlblTipo = New System.Windows.Forms.Label
        Me.uxtxtNombre = New System.Windows.Forms.TextBox
        Me.uxcmbTiposDocumentos = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'uxbtnEliminar
        '
        Me.uxbtnEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnEliminar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.uxbtnEliminar.Location = New System.Drawing.Point(557, 12)
        Me.uxbtnEliminar.Name = "uxbtnEliminar"
        Me.uxbtnEliminar.Size = New System.Drawing.Size(60, 50)
        Me.uxbtnEliminar.TabIndex = 4
        Me.uxbtnEliminar.Tag = "Eliminar"
        Me.uxbtnEliminar.Text = "Eliminar"
        Me.uxbtnEliminar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxbtnEliminar.UseVisualStyleBackColor = True
        '
        'uxbtnModificar
        '
        Me.uxbtnModificar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnModificar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.uxbtnModificar.Location = New System.Drawing.Point(493, 12)
        Me.uxbtnModificar.Name = "uxbtnModificar"
        Me.uxbtnModificar.Size = New System.Drawing.Size(60, 50)
        Me.uxbtnModificar.TabIndex = 3
        Me.uxbtnModificar.Tag = "Modificar"
        Me.uxbtnModificar.Text = "Modificar"
        Me.uxbtnModificar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxbtnModificar.UseVisualStyleBackColor = True
        '
        'uxbtnNuevo
        '
        Me.uxbtnNuevo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnNuevo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.uxbtnNuevo.Location = New System.Drawing.Point(429, 12)
        Me.uxbtnNuevo.Name = "uxbtnNuevo"
        Me.uxbtnNuevo.Size = New System.Drawing.Size(60, 50)
        Me.uxbtnNuevo.TabIndex = 2
        Me.uxbtnNuevo.Tag = "Nuevo"
        Me.uxbtnNuevo.Text = "Nuevo"
        Me.uxbtnNuevo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxbtnNuevo.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.uxbtnSalir.Location = New System.Drawing.Point(557, 384)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 50)
        Me.uxbtnSalir.TabIndex = 6
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxlblTipo
        '
        Me.uxlblTipo.AutoSize = True
        Me.uxlblTipo.Location = New System.Drawing.Point(12, 27)
        Me.uxlblTipo.Name = "uxlblTipo"
        Me.uxlblTipo.Size = New System.Drawing.Size(27, 13)
        Me.uxlblTipo.TabIndex = 0
        Me.uxlblTipo.Text = "Tipo"
        '
        'uxtxtNombre
        '
        Me.uxtxtNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtNombre.Location = New System.Drawing.Point(72, 24)
        Me.uxtxtNombre.Name = "uxtxtNombre"
        Me.uxtxtNombre.Size = New System.Drawing.Size(351, 21)
        Me.uxtxtNombre.TabIndex = 1
        '
        'uxcmbTiposDocumentos
        '
        Me.uxcmbTiposDocumentos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbTiposDocumentos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.uxcmbTiposDocumentos.FormattingEnabled = True
        Me.uxcmbTiposDocumentos.Location = New System.Drawing.Point(12, 67)
        Me.uxcmbTiposDocumentos.Name = "uxcmbTiposDocumentos"
        Me.uxcmbTiposDocumentos.Size = New System.Drawing.Size(605, 321)
        Me.uxcmbTiposDocumentos.TabIndex = 5
        '
        'PlantillaBuscaModiForm
        '
        Me.AcceptButton = Me.uxbtnNuevo
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 446)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxcmbTiposDocumentos)
        Me.Controls.Add(Me.uxbtnEliminar)
        Me.Controls.Add(Me.uxtxtNombre)
        Me.Controls.Add(Me.uxlblTipo)
        Me.Controls.Add(Me.uxbtnModificar)
        Me.Controls.Add(Me.uxbtnNuevo)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "PlantillaBuscaModiForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Plantilla de búsqueda / modificación"
        toolTipRow1.Control = Me.uxbtnEliminar
        toolTipRow1.Texto = "Eliminar"
        toolTipRow2.Control = Me.uxbtnModificar
        toolTipRow2.Texto = "Modificar"
        toolTipRow3.Control = Me.uxbtnNuevo
        toolTipRow3.Texto = "Nuevo"
        toolTipRow4.Control = Me.uxbtnSalir
        toolTipRow4.Texto = "Salir"
        Me.ToolTipColeccion.Add(toolTipRow1)
        Me.ToolTipColeccion.Add(toolTipRow2)
        Me.ToolTipColeccion.Add(toolTipRow3)
        Me.ToolTipColeccion.Add(toolTipRow4)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxbtnNuevo As System.Windows.Forms.Button
    Friend WithEvents uxbtnModificar As System.Windows.Forms.Button
    Friend WithEvents uxlblTipo As System.Windows.Forms.Label
    Friend WithEvents uxtxtNombre As System.Windows.Forms.TextBox
    Friend WithEvents uxbtnEliminar As System.Windows.Forms.Button
    Friend WithEvents uxcmbTiposDocumentos As System.Windows.Forms.ComboBox
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
End Class
