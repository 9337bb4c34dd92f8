<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BarraProgresoForm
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
    'Se puede modificar utilizando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uxlblTitulo = New System.Windows.Forms.Label()
        Me.uxProgressBar = New System.Windows.Forms.ProgressBar()
        Me.uxlblNumeroElementos = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'uxlblTitulo
        '
        Me.uxlblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxlblTitulo.Location = New System.Drawing.Point(20, 9)
        Me.uxlblTitulo.Name = "uxlblTitulo"
        Me.uxlblTitulo.Size = New System.Drawing.Size(301, 19)
        Me.uxlblTitulo.TabIndex = 0
        Me.uxlblTitulo.Text = "TITULO..."
        Me.uxlblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'uxProgressBar
        '
        Me.uxProgressBar.Location = New System.Drawing.Point(17, 53)
        Me.uxProgressBar.Name = "uxProgressBar"
        Me.uxProgressBar.Size = New System.Drawing.Size(304, 23)
        Me.uxProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.uxProgressBar.TabIndex = 1
        '
        'uxlblNumeroElementos
        '
        Me.uxlblNumeroElementos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxlblNumeroElementos.Location = New System.Drawing.Point(244, 31)
        Me.uxlblNumeroElementos.Name = "uxlblNumeroElementos"
        Me.uxlblNumeroElementos.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.uxlblNumeroElementos.Size = New System.Drawing.Size(77, 19)
        Me.uxlblNumeroElementos.TabIndex = 2
        Me.uxlblNumeroElementos.Text = "1/20"
        '
        'BarraProgresoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(333, 84)
        Me.Controls.Add(Me.uxlblNumeroElementos)
        Me.Controls.Add(Me.uxProgressBar)
        Me.Controls.Add(Me.uxlblTitulo)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(992, 550)
        Me.MaximizeBox = False
        Me.Name = "BarraProgresoForm"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents uxlblTitulo As Label
    Friend WithEvents uxProgressBar As ProgressBar
    Friend WithEvents uxlblNumeroElementos As Label
End Class
