<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(False)> _
Partial Class ControlDirectorio
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uxlblNombre = New System.Windows.Forms.Label()
        Me.uxPictureBoxIcono = New System.Windows.Forms.PictureBox()
        Me.uxlblNumero = New System.Windows.Forms.Label()
        Me.uxPictureBoxBola = New System.Windows.Forms.PictureBox()
        CType(Me.uxPictureBoxIcono, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxPictureBoxBola, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxlblNombre
        '
        Me.uxlblNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblNombre.Location = New System.Drawing.Point(41, 3)
        Me.uxlblNombre.Margin = New System.Windows.Forms.Padding(0)
        Me.uxlblNombre.Name = "uxlblNombre"
        Me.uxlblNombre.Size = New System.Drawing.Size(220, 13)
        Me.uxlblNombre.TabIndex = 0
        Me.uxlblNombre.Text = "Nombre"
        Me.uxlblNombre.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'uxPictureBoxIcono
        '
        Me.uxPictureBoxIcono.Location = New System.Drawing.Point(23, 2)
        Me.uxPictureBoxIcono.Name = "uxPictureBoxIcono"
        Me.uxPictureBoxIcono.Size = New System.Drawing.Size(18, 18)
        Me.uxPictureBoxIcono.TabIndex = 1
        Me.uxPictureBoxIcono.TabStop = False
        '
        'uxlblNumero
        '
        Me.uxlblNumero.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblNumero.Location = New System.Drawing.Point(271, 3)
        Me.uxlblNumero.Name = "uxlblNumero"
        Me.uxlblNumero.Size = New System.Drawing.Size(44, 13)
        Me.uxlblNumero.TabIndex = 4
        Me.uxlblNumero.Text = "Número"
        Me.uxlblNumero.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'uxPictureBoxBola
        '
        Me.uxPictureBoxBola.Location = New System.Drawing.Point(4, 2)
        Me.uxPictureBoxBola.Name = "uxPictureBoxBola"
        Me.uxPictureBoxBola.Size = New System.Drawing.Size(18, 18)
        Me.uxPictureBoxBola.TabIndex = 5
        Me.uxPictureBoxBola.TabStop = False
        '
        'ControlDirectorio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.uxPictureBoxBola)
        Me.Controls.Add(Me.uxPictureBoxIcono)
        Me.Controls.Add(Me.uxlblNumero)
        Me.Controls.Add(Me.uxlblNombre)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ControlDirectorio"
        Me.Size = New System.Drawing.Size(320, 20)
        CType(Me.uxPictureBoxIcono, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxPictureBoxBola, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents uxlblNombre As System.Windows.Forms.Label
    Friend WithEvents uxPictureBoxIcono As System.Windows.Forms.PictureBox
    Friend WithEvents uxlblNumero As System.Windows.Forms.Label
    Friend WithEvents uxPictureBoxBola As System.Windows.Forms.PictureBox

End Class
