<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlBase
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
        Me.components = New System.ComponentModel.Container
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.uxpbCerrarVentana = New System.Windows.Forms.PictureBox
        CType(Me.uxpbCerrarVentana, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 30
        '
        'uxpbCerrarVentana
        '
        Me.uxpbCerrarVentana.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpbCerrarVentana.BackColor = System.Drawing.Color.Transparent
        Me.uxpbCerrarVentana.Location = New System.Drawing.Point(370, 2)
        Me.uxpbCerrarVentana.Name = "uxpbCerrarVentana"
        Me.uxpbCerrarVentana.Size = New System.Drawing.Size(18, 18)
        Me.uxpbCerrarVentana.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.uxpbCerrarVentana.TabIndex = 16
        Me.uxpbCerrarVentana.TabStop = False
        '
        'ControlBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxpbCerrarVentana)
        Me.Name = "ControlBase"
        Me.Size = New System.Drawing.Size(395, 450)
        CType(Me.uxpbCerrarVentana, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Protected WithEvents uxpbCerrarVentana As System.Windows.Forms.PictureBox

End Class
