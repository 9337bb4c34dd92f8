<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenerarCorreosForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uxgrdCorreos = New System.Windows.Forms.DataGridView
        Me.uxbtnEnviar = New System.Windows.Forms.Button
        Me.uxbtnSalir = New System.Windows.Forms.Button
        CType(Me.uxgrdCorreos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxgrdCorreos
        '
        Me.uxgrdCorreos.AllowUserToAddRows = False
        Me.uxgrdCorreos.AllowUserToDeleteRows = False
        Me.uxgrdCorreos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdCorreos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uxgrdCorreos.Location = New System.Drawing.Point(8, 8)
        Me.uxgrdCorreos.Name = "uxgrdCorreos"
        Me.uxgrdCorreos.ReadOnly = True
        Me.uxgrdCorreos.Size = New System.Drawing.Size(568, 313)
        Me.uxgrdCorreos.TabIndex = 0
        '
        'uxbtnEnviar
        '
        Me.uxbtnEnviar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnEnviar.Location = New System.Drawing.Point(420, 327)
        Me.uxbtnEnviar.Name = "uxbtnEnviar"
        Me.uxbtnEnviar.Size = New System.Drawing.Size(75, 23)
        Me.uxbtnEnviar.TabIndex = 1
        Me.uxbtnEnviar.Text = "Enviar"
        Me.uxbtnEnviar.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.Location = New System.Drawing.Point(501, 327)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(75, 23)
        Me.uxbtnSalir.TabIndex = 2
        Me.uxbtnSalir.Tag = "Salir16"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'GenerarCorreosForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 357)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnEnviar)
        Me.Controls.Add(Me.uxgrdCorreos)
        Me.Name = "GenerarCorreosForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Generar correos"
        CType(Me.uxgrdCorreos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxgrdCorreos As System.Windows.Forms.DataGridView
    Friend WithEvents uxbtnEnviar As System.Windows.Forms.Button
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
End Class
