<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlAyuda
    Inherits ControlBase

    'Control reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.uxtxtTitulo = New System.Windows.Forms.TextBox()
        Me.uxlblTitulo = New System.Windows.Forms.Label()
        Me.uxwbAyuda = New System.Windows.Forms.WebBrowser()
        CType(Me.uxpbCerrarVentana, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxpbCerrarVentana
        '
        Me.uxpbCerrarVentana.Location = New System.Drawing.Point(475, 2)
        '
        'uxtxtTitulo
        '
        Me.uxtxtTitulo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.uxtxtTitulo.Location = New System.Drawing.Point(51, 5)
        Me.uxtxtTitulo.Name = "uxtxtTitulo"
        Me.uxtxtTitulo.Size = New System.Drawing.Size(100, 13)
        Me.uxtxtTitulo.TabIndex = 22
        Me.uxtxtTitulo.Visible = False
        '
        'uxlblTitulo
        '
        Me.uxlblTitulo.AutoSize = True
        Me.uxlblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxlblTitulo.ForeColor = System.Drawing.Color.Black
        Me.uxlblTitulo.Location = New System.Drawing.Point(4, 8)
        Me.uxlblTitulo.Name = "uxlblTitulo"
        Me.uxlblTitulo.Size = New System.Drawing.Size(41, 13)
        Me.uxlblTitulo.TabIndex = 21
        Me.uxlblTitulo.Text = "Título"
        '
        'uxwbAyuda
        '
        Me.uxwbAyuda.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxwbAyuda.Location = New System.Drawing.Point(7, 28)
        Me.uxwbAyuda.MinimumSize = New System.Drawing.Size(20, 20)
        Me.uxwbAyuda.Name = "uxwbAyuda"
        Me.uxwbAyuda.Size = New System.Drawing.Size(486, 564)
        Me.uxwbAyuda.TabIndex = 23
        '
        'ControlAyuda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.uxwbAyuda)
        Me.Controls.Add(Me.uxtxtTitulo)
        Me.Controls.Add(Me.uxlblTitulo)
        Me.Name = "ControlAyuda"
        Me.Size = New System.Drawing.Size(500, 600)
        Me.Controls.SetChildIndex(Me.uxlblTitulo, 0)
        Me.Controls.SetChildIndex(Me.uxtxtTitulo, 0)
        Me.Controls.SetChildIndex(Me.uxwbAyuda, 0)
        Me.Controls.SetChildIndex(Me.uxpbCerrarVentana, 0)
        CType(Me.uxpbCerrarVentana, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxtxtTitulo As System.Windows.Forms.TextBox
    Public WithEvents uxlblTitulo As System.Windows.Forms.Label
    Friend WithEvents uxwbAyuda As System.Windows.Forms.WebBrowser

End Class
