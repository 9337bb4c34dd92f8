<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlObservacion
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.uxlblFecha = New System.Windows.Forms.Label()
        Me.uxlblUsuario = New System.Windows.Forms.Label()
        Me.uxlbl = New System.Windows.Forms.Label()
        Me.uxlblDescripcion = New System.Windows.Forms.Label()
        Me.uxpbFoto = New System.Windows.Forms.PictureBox()
        CType(Me.uxpbFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxlblFecha
        '
        Me.uxlblFecha.AutoSize = True
        Me.uxlblFecha.Location = New System.Drawing.Point(256, 7)
        Me.uxlblFecha.Name = "uxlblFecha"
        Me.uxlblFecha.Size = New System.Drawing.Size(65, 13)
        Me.uxlblFecha.TabIndex = 32
        Me.uxlblFecha.Text = "10/10/2014"
        '
        'uxlblUsuario
        '
        Me.uxlblUsuario.AutoEllipsis = True
        Me.uxlblUsuario.AutoSize = True
        Me.uxlblUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxlblUsuario.Location = New System.Drawing.Point(73, 7)
        Me.uxlblUsuario.MaximumSize = New System.Drawing.Size(155, 15)
        Me.uxlblUsuario.Name = "uxlblUsuario"
        Me.uxlblUsuario.Size = New System.Drawing.Size(43, 13)
        Me.uxlblUsuario.TabIndex = 31
        Me.uxlblUsuario.Text = "Usuario"
        '
        'uxlbl
        '
        Me.uxlbl.AutoSize = True
        Me.uxlbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxlbl.Location = New System.Drawing.Point(211, 5)
        Me.uxlbl.Name = "uxlbl"
        Me.uxlbl.Size = New System.Drawing.Size(54, 15)
        Me.uxlbl.TabIndex = 30
        Me.uxlbl.Text = "Fecha: "
        Me.uxlbl.Visible = False
        '
        'uxlblDescripcion
        '
        Me.uxlblDescripcion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblDescripcion.BackColor = System.Drawing.Color.Transparent
        Me.uxlblDescripcion.Cursor = System.Windows.Forms.Cursors.Default
        Me.uxlblDescripcion.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxlblDescripcion.ForeColor = System.Drawing.Color.Black
        Me.uxlblDescripcion.Location = New System.Drawing.Point(73, 25)
        Me.uxlblDescripcion.Name = "uxlblDescripcion"
        Me.uxlblDescripcion.Size = New System.Drawing.Size(255, 45)
        Me.uxlblDescripcion.TabIndex = 33
        Me.uxlblDescripcion.Text = "Galvara añade nuevas funcionalidades a su software de gestión empresarial ONIX. Con" & _
            " las nuevas herramientas de socialización "
        '
        'uxpbFoto
        '
        Me.uxpbFoto.Location = New System.Drawing.Point(3, 6)
        Me.uxpbFoto.Name = "uxpbFoto"
        Me.uxpbFoto.Size = New System.Drawing.Size(64, 64)
        Me.uxpbFoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.uxpbFoto.TabIndex = 34
        Me.uxpbFoto.TabStop = False
        '
        'ControlObservacion
        '
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.uxpbFoto)
        Me.Controls.Add(Me.uxlblFecha)
        Me.Controls.Add(Me.uxlblUsuario)
        Me.Controls.Add(Me.uxlbl)
        Me.Controls.Add(Me.uxlblDescripcion)
        Me.Name = "ControlObservacion"
        Me.Size = New System.Drawing.Size(331, 77)
        CType(Me.uxpbFoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxlblFecha As System.Windows.Forms.Label
    Friend WithEvents uxlblUsuario As System.Windows.Forms.Label
    Friend WithEvents uxlbl As System.Windows.Forms.Label
    Friend WithEvents uxlblDescripcion As System.Windows.Forms.Label
    Friend WithEvents uxpbFoto As System.Windows.Forms.PictureBox

End Class
