<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PintarConfigForm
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
        Me.uxButtonSalir = New System.Windows.Forms.Button()
        Me.uxGroupBoxFiltrar = New System.Windows.Forms.GroupBox()
        Me.uxButtonColorLetra = New System.Windows.Forms.Button()
        Me.uxLabelColorLetra = New System.Windows.Forms.Label()
        Me.uxButtonColorFondo = New System.Windows.Forms.Button()
        Me.uxLabelColorFondo = New System.Windows.Forms.Label()
        Me.uxButtonPintar = New System.Windows.Forms.Button()
        Me.uxGroupBoxFiltrar.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxButtonSalir
        '
        Me.uxButtonSalir.Location = New System.Drawing.Point(377, 92)
        Me.uxButtonSalir.Name = "uxButtonSalir"
        Me.uxButtonSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxButtonSalir.TabIndex = 1
        Me.uxButtonSalir.Tag = "Salir"
        Me.uxButtonSalir.Text = "Salir"
        Me.uxButtonSalir.UseVisualStyleBackColor = True
        '
        'uxGroupBoxFiltrar
        '
        Me.uxGroupBoxFiltrar.Controls.Add(Me.uxButtonColorLetra)
        Me.uxGroupBoxFiltrar.Controls.Add(Me.uxLabelColorLetra)
        Me.uxGroupBoxFiltrar.Controls.Add(Me.uxButtonColorFondo)
        Me.uxGroupBoxFiltrar.Controls.Add(Me.uxLabelColorFondo)
        Me.uxGroupBoxFiltrar.Controls.Add(Me.uxButtonPintar)
        Me.uxGroupBoxFiltrar.Location = New System.Drawing.Point(7, 3)
        Me.uxGroupBoxFiltrar.Name = "uxGroupBoxFiltrar"
        Me.uxGroupBoxFiltrar.Size = New System.Drawing.Size(441, 83)
        Me.uxGroupBoxFiltrar.TabIndex = 0
        Me.uxGroupBoxFiltrar.TabStop = False
        '
        'uxButtonColorLetra
        '
        Me.uxButtonColorLetra.Location = New System.Drawing.Point(280, 19)
        Me.uxButtonColorLetra.Name = "uxButtonColorLetra"
        Me.uxButtonColorLetra.Size = New System.Drawing.Size(75, 23)
        Me.uxButtonColorLetra.TabIndex = 3
        Me.uxButtonColorLetra.UseVisualStyleBackColor = True
        '
        'uxLabelColorLetra
        '
        Me.uxLabelColorLetra.AutoSize = True
        Me.uxLabelColorLetra.Location = New System.Drawing.Point(202, 24)
        Me.uxLabelColorLetra.Name = "uxLabelColorLetra"
        Me.uxLabelColorLetra.Size = New System.Drawing.Size(72, 13)
        Me.uxLabelColorLetra.TabIndex = 2
        Me.uxLabelColorLetra.Text = "Color de letra"
        '
        'uxButtonColorFondo
        '
        Me.uxButtonColorFondo.Location = New System.Drawing.Point(97, 19)
        Me.uxButtonColorFondo.Name = "uxButtonColorFondo"
        Me.uxButtonColorFondo.Size = New System.Drawing.Size(75, 23)
        Me.uxButtonColorFondo.TabIndex = 1
        Me.uxButtonColorFondo.UseVisualStyleBackColor = True
        '
        'uxLabelColorFondo
        '
        Me.uxLabelColorFondo.AutoSize = True
        Me.uxLabelColorFondo.Location = New System.Drawing.Point(13, 24)
        Me.uxLabelColorFondo.Name = "uxLabelColorFondo"
        Me.uxLabelColorFondo.Size = New System.Drawing.Size(78, 13)
        Me.uxLabelColorFondo.TabIndex = 0
        Me.uxLabelColorFondo.Text = "Color de fondo"
        '
        'uxButtonPintar
        '
        Me.uxButtonPintar.Location = New System.Drawing.Point(370, 19)
        Me.uxButtonPintar.Name = "uxButtonPintar"
        Me.uxButtonPintar.Size = New System.Drawing.Size(60, 55)
        Me.uxButtonPintar.TabIndex = 4
        Me.uxButtonPintar.Tag = "Color"
        Me.uxButtonPintar.Text = "Pintar"
        Me.uxButtonPintar.UseVisualStyleBackColor = True
        '
        'PintarConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 156)
        Me.Controls.Add(Me.uxButtonSalir)
        Me.Controls.Add(Me.uxGroupBoxFiltrar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "PintarConfigForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pintar las celdas seleccionadas"
        Me.TopMost = True
        Me.uxGroupBoxFiltrar.ResumeLayout(False)
        Me.uxGroupBoxFiltrar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxButtonSalir As System.Windows.Forms.Button
    Friend WithEvents uxGroupBoxFiltrar As System.Windows.Forms.GroupBox
    Friend WithEvents uxButtonColorLetra As System.Windows.Forms.Button
    Friend WithEvents uxLabelColorLetra As System.Windows.Forms.Label
    Friend WithEvents uxButtonColorFondo As System.Windows.Forms.Button
    Friend WithEvents uxLabelColorFondo As System.Windows.Forms.Label
    Friend WithEvents uxButtonPintar As System.Windows.Forms.Button
End Class
