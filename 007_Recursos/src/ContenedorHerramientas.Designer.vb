<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContenedorHerramientas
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
        Me.uxFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.uxpnlPrincipal = New System.Windows.Forms.Panel
        Me.uxpnlContenido = New System.Windows.Forms.Panel
        Me.uxpnlTitulo = New System.Windows.Forms.Panel
        Me.uxlblTitulo = New System.Windows.Forms.Label
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxpnlPrincipal.SuspendLayout()
        Me.uxpnlTitulo.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxFlowLayoutPanel
        '
        Me.uxFlowLayoutPanel.BackColor = System.Drawing.SystemColors.Control
        Me.uxFlowLayoutPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.uxFlowLayoutPanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.uxFlowLayoutPanel.Location = New System.Drawing.Point(170, 0)
        Me.uxFlowLayoutPanel.Name = "uxFlowLayoutPanel"
        Me.uxFlowLayoutPanel.Size = New System.Drawing.Size(30, 200)
        Me.uxFlowLayoutPanel.TabIndex = 0
        '
        'uxpnlPrincipal
        '
        Me.uxpnlPrincipal.BackColor = System.Drawing.SystemColors.Control
        Me.uxpnlPrincipal.Controls.Add(Me.uxpnlContenido)
        Me.uxpnlPrincipal.Controls.Add(Me.uxpnlTitulo)
        Me.uxpnlPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxpnlPrincipal.Location = New System.Drawing.Point(2, 0)
        Me.uxpnlPrincipal.Name = "uxpnlPrincipal"
        Me.uxpnlPrincipal.Size = New System.Drawing.Size(168, 200)
        Me.uxpnlPrincipal.TabIndex = 8
        '
        'uxpnlContenido
        '
        Me.uxpnlContenido.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxpnlContenido.Location = New System.Drawing.Point(0, 18)
        Me.uxpnlContenido.Name = "uxpnlContenido"
        Me.uxpnlContenido.Size = New System.Drawing.Size(168, 182)
        Me.uxpnlContenido.TabIndex = 1
        '
        'uxpnlTitulo
        '
        Me.uxpnlTitulo.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.uxpnlTitulo.Controls.Add(Me.uxlblTitulo)
        Me.uxpnlTitulo.Controls.Add(Me.uxbtnSalir)
        Me.uxpnlTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.uxpnlTitulo.Location = New System.Drawing.Point(0, 0)
        Me.uxpnlTitulo.Name = "uxpnlTitulo"
        Me.uxpnlTitulo.Size = New System.Drawing.Size(168, 18)
        Me.uxpnlTitulo.TabIndex = 0
        '
        'uxlblTitulo
        '
        Me.uxlblTitulo.AutoSize = True
        Me.uxlblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxlblTitulo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.uxlblTitulo.Location = New System.Drawing.Point(6, 2)
        Me.uxlblTitulo.Name = "uxlblTitulo"
        Me.uxlblTitulo.Size = New System.Drawing.Size(0, 13)
        Me.uxlblTitulo.TabIndex = 1
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.BackgroundImage = My.Resources.Resources.Cerrar
        Me.uxbtnSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxbtnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.uxbtnSalir.Location = New System.Drawing.Point(151, 2)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(14, 14)
        Me.uxbtnSalir.TabIndex = 0
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'ContenedorHerramientas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.uxpnlPrincipal)
        Me.Controls.Add(Me.uxFlowLayoutPanel)
        Me.Name = "ContenedorHerramientas"
        Me.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.Size = New System.Drawing.Size(200, 200)
        Me.uxpnlPrincipal.ResumeLayout(False)
        Me.uxpnlTitulo.ResumeLayout(False)
        Me.uxpnlTitulo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uxpnlPrincipal As System.Windows.Forms.Panel
    Friend WithEvents uxpnlContenido As System.Windows.Forms.Panel
    Friend WithEvents uxpnlTitulo As System.Windows.Forms.Panel
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxlblTitulo As System.Windows.Forms.Label

End Class
