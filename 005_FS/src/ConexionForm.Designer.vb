<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConexionForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormConexion

    Private Sub InitializeComponent()
        Me.uxlblServidor = New System.Windows.Forms.Label
        Me.uxcmbConexion = New System.Windows.Forms.ComboBox
        Me.uxlblConexionActual = New System.Windows.Forms.Label
        Me.uxlblNuevoServidor = New System.Windows.Forms.Label
        Me.uxtxtServidor = New System.Windows.Forms.TextBox
        Me.uxlblPuerto = New System.Windows.Forms.Label
        Me.uxtxtPuerto = New System.Windows.Forms.TextBox
        Me.uxlblBaseDatos = New System.Windows.Forms.Label
        Me.uxtxtBaseDatos = New System.Windows.Forms.TextBox
        Me.uxbtnProbar = New System.Windows.Forms.Button
        Me.uxbtnEliminar = New System.Windows.Forms.Button
        Me.uxbtnAnadir = New System.Windows.Forms.Button
        Me.uxbtnGuardar = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'uxlblServidor
        '
        Me.uxlblServidor.AutoSize = True
        Me.uxlblServidor.Location = New System.Drawing.Point(12, 12)
        Me.uxlblServidor.Name = "uxlblServidor"
        Me.uxlblServidor.Text = "Servidor:"
        '
        'uxcmbConexion
        '
        Me.uxcmbConexion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uxcmbConexion.Location = New System.Drawing.Point(12, 28)
        Me.uxcmbConexion.Name = "uxcmbConexion"
        Me.uxcmbConexion.Size = New System.Drawing.Size(240, 21)
        Me.uxcmbConexion.TabIndex = 0
        '
        'uxbtnProbar
        '
        Me.uxbtnProbar.Location = New System.Drawing.Point(258, 27)
        Me.uxbtnProbar.Name = "uxbtnProbar"
        Me.uxbtnProbar.Size = New System.Drawing.Size(75, 23)
        Me.uxbtnProbar.TabIndex = 1
        Me.uxbtnProbar.Text = "Probar"
        '
        'uxbtnEliminar
        '
        Me.uxbtnEliminar.Location = New System.Drawing.Point(339, 27)
        Me.uxbtnEliminar.Name = "uxbtnEliminar"
        Me.uxbtnEliminar.Size = New System.Drawing.Size(75, 23)
        Me.uxbtnEliminar.TabIndex = 2
        Me.uxbtnEliminar.Text = "Eliminar"
        '
        'uxlblConexionActual
        '
        Me.uxlblConexionActual.AutoSize = True
        Me.uxlblConexionActual.Location = New System.Drawing.Point(12, 56)
        Me.uxlblConexionActual.Name = "uxlblConexionActual"
        '
        'uxlblNuevoServidor
        '
        Me.uxlblNuevoServidor.AutoSize = True
        Me.uxlblNuevoServidor.Location = New System.Drawing.Point(12, 84)
        Me.uxlblNuevoServidor.Name = "uxlblNuevoServidor"
        Me.uxlblNuevoServidor.Text = "Nuevo servidor:"
        '
        'uxtxtServidor
        '
        Me.uxtxtServidor.Location = New System.Drawing.Point(12, 100)
        Me.uxtxtServidor.Name = "uxtxtServidor"
        Me.uxtxtServidor.Size = New System.Drawing.Size(180, 21)
        Me.uxtxtServidor.TabIndex = 3
        '
        'uxlblPuerto
        '
        Me.uxlblPuerto.AutoSize = True
        Me.uxlblPuerto.Location = New System.Drawing.Point(198, 84)
        Me.uxlblPuerto.Name = "uxlblPuerto"
        Me.uxlblPuerto.Text = "Puerto:"
        '
        'uxtxtPuerto
        '
        Me.uxtxtPuerto.Location = New System.Drawing.Point(198, 100)
        Me.uxtxtPuerto.Name = "uxtxtPuerto"
        Me.uxtxtPuerto.Size = New System.Drawing.Size(54, 21)
        Me.uxtxtPuerto.TabIndex = 4
        '
        'uxbtnAnadir
        '
        Me.uxbtnAnadir.Location = New System.Drawing.Point(258, 99)
        Me.uxbtnAnadir.Name = "uxbtnAnadir"
        Me.uxbtnAnadir.Size = New System.Drawing.Size(75, 23)
        Me.uxbtnAnadir.TabIndex = 5
        Me.uxbtnAnadir.Text = "Añadir"
        '
        'uxlblBaseDatos
        '
        Me.uxlblBaseDatos.AutoSize = True
        Me.uxlblBaseDatos.Location = New System.Drawing.Point(12, 128)
        Me.uxlblBaseDatos.Name = "uxlblBaseDatos"
        Me.uxlblBaseDatos.Text = "Base de datos:"
        '
        'uxtxtBaseDatos
        '
        Me.uxtxtBaseDatos.Location = New System.Drawing.Point(12, 144)
        Me.uxtxtBaseDatos.Name = "uxtxtBaseDatos"
        Me.uxtxtBaseDatos.Size = New System.Drawing.Size(240, 21)
        Me.uxtxtBaseDatos.TabIndex = 6
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Location = New System.Drawing.Point(258, 180)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(75, 23)
        Me.uxbtnGuardar.TabIndex = 7
        Me.uxbtnGuardar.Text = "Guardar"
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Location = New System.Drawing.Point(339, 180)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(75, 23)
        Me.uxbtnSalir.TabIndex = 8
        Me.uxbtnSalir.Text = "Salir"
        '
        'ConexionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(426, 215)
        Me.Controls.Add(Me.uxlblServidor)
        Me.Controls.Add(Me.uxcmbConexion)
        Me.Controls.Add(Me.uxbtnProbar)
        Me.Controls.Add(Me.uxbtnEliminar)
        Me.Controls.Add(Me.uxlblConexionActual)
        Me.Controls.Add(Me.uxlblNuevoServidor)
        Me.Controls.Add(Me.uxtxtServidor)
        Me.Controls.Add(Me.uxlblPuerto)
        Me.Controls.Add(Me.uxtxtPuerto)
        Me.Controls.Add(Me.uxbtnAnadir)
        Me.Controls.Add(Me.uxlblBaseDatos)
        Me.Controls.Add(Me.uxtxtBaseDatos)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ConexionForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configurar conexión"
        Me.ComboBoxConexion = Me.uxcmbConexion
        Me.LabelConexionActual = Me.uxlblConexionActual
        Me.TextBoxServidor = Me.uxtxtServidor
        Me.TextBoxPuerto = Me.uxtxtPuerto
        Me.TextBoxBaseDatos = Me.uxtxtBaseDatos
        Me.ButtonProbar = Me.uxbtnProbar
        Me.ButtonEliminar = Me.uxbtnEliminar
        Me.ButtonAnadir = Me.uxbtnAnadir
        Me.ButtonGuardar = Me.uxbtnGuardar
        Me.ButtonSalir = Me.uxbtnSalir
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxlblServidor As System.Windows.Forms.Label
    Friend WithEvents uxcmbConexion As System.Windows.Forms.ComboBox
    Friend WithEvents uxlblConexionActual As System.Windows.Forms.Label
    Friend WithEvents uxlblNuevoServidor As System.Windows.Forms.Label
    Friend WithEvents uxtxtServidor As System.Windows.Forms.TextBox
    Friend WithEvents uxlblPuerto As System.Windows.Forms.Label
    Friend WithEvents uxtxtPuerto As System.Windows.Forms.TextBox
    Friend WithEvents uxlblBaseDatos As System.Windows.Forms.Label
    Friend WithEvents uxtxtBaseDatos As System.Windows.Forms.TextBox
    Friend WithEvents uxbtnProbar As System.Windows.Forms.Button
    Friend WithEvents uxbtnEliminar As System.Windows.Forms.Button
    Friend WithEvents uxbtnAnadir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
End Class
