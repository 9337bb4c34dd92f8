<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AsignarFechaFiltroForm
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
        Me.uxbtnAnadir = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxlstFecha = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'uxbtnAnadir
        '
        Me.uxbtnAnadir.Location = New System.Drawing.Point(213, 236)
        Me.uxbtnAnadir.Name = "uxbtnAnadir"
        Me.uxbtnAnadir.Size = New System.Drawing.Size(29, 23)
        Me.uxbtnAnadir.TabIndex = 0
        Me.uxbtnAnadir.Tag = "Anadir16"
        Me.uxbtnAnadir.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.Location = New System.Drawing.Point(248, 236)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(29, 23)
        Me.uxbtnSalir.TabIndex = 1
        Me.uxbtnSalir.Tag = "Salir16"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxlstFecha
        '
        Me.uxlstFecha.DisplayMember = "1"
        Me.uxlstFecha.FormattingEnabled = True
        Me.uxlstFecha.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.uxlstFecha.Location = New System.Drawing.Point(8, 8)
        Me.uxlstFecha.Name = "uxlstFecha"
        Me.uxlstFecha.Size = New System.Drawing.Size(269, 225)
        Me.uxlstFecha.TabIndex = 2
        '
        'AsignarFechaFiltroForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Controls.Add(Me.uxlstFecha)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnAnadir)
        Me.Name = "AsignarFechaFiltroForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "CalendarioAzul16"
        Me.Text = "Fecha"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxbtnAnadir As System.Windows.Forms.Button
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxlstFecha As System.Windows.Forms.ListBox
End Class
