<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GestorTransferencias2Form
    Inherits Comun.ControlUX.GalvaraForm

    'Form overrides dispose to clean up the component list.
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
        Me.uxbtnLimpiar = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uxbtnCancelarTransferencias = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'uxbtnLimpiar
        '
        Me.uxbtnLimpiar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnLimpiar.Location = New System.Drawing.Point(3, 191)
        Me.uxbtnLimpiar.Name = "uxbtnLimpiar"
        Me.uxbtnLimpiar.Size = New System.Drawing.Size(133, 23)
        Me.uxbtnLimpiar.TabIndex = 4
        Me.uxbtnLimpiar.Text = "Limpiar lista"
        Me.uxbtnLimpiar.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(15, 3, 3, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(311, 182)
        Me.FlowLayoutPanel1.TabIndex = 8
        Me.FlowLayoutPanel1.Visible = False
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'uxbtnCancelarTransferencias
        '
        Me.uxbtnCancelarTransferencias.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnCancelarTransferencias.Location = New System.Drawing.Point(155, 191)
        Me.uxbtnCancelarTransferencias.Name = "uxbtnCancelarTransferencias"
        Me.uxbtnCancelarTransferencias.Size = New System.Drawing.Size(159, 23)
        Me.uxbtnCancelarTransferencias.TabIndex = 9
        Me.uxbtnCancelarTransferencias.Text = "Limpiar transf. canceladas"
        Me.uxbtnCancelarTransferencias.UseVisualStyleBackColor = True
        '
        'GestorTransferencias2Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(317, 216)
        Me.Controls.Add(Me.uxbtnCancelarTransferencias)
        Me.Controls.Add(Me.uxbtnLimpiar)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Location = New System.Drawing.Point(992, 600)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 250)
        Me.Name = "GestorTransferencias2Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "CarpetaAmarilla16"
        Me.Text = "Transferencias"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxbtnLimpiar As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uxbtnCancelarTransferencias As System.Windows.Forms.Button
End Class
