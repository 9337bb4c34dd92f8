<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BarraLateral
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
        Me.uxtsBarraFina = New System.Windows.Forms.ToolStrip()
        Me.uxtsbMenu = New System.Windows.Forms.ToolStripButton()
        Me.uxtsbCuadroMando = New System.Windows.Forms.ToolStripButton()
        Me.uxtsbMensajes = New System.Windows.Forms.ToolStripButton()
        Me.uxPanelBarraFina = New System.Windows.Forms.Panel()
        Me.uxtsbAgenda = New System.Windows.Forms.ToolStripButton()
        Me.uxtsBarraFina.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxtsBarraFina
        '
        Me.uxtsBarraFina.AutoSize = False
        Me.uxtsBarraFina.BackColor = System.Drawing.Color.White
        Me.uxtsBarraFina.Dock = System.Windows.Forms.DockStyle.Left
        Me.uxtsBarraFina.GripMargin = New System.Windows.Forms.Padding(0)
        Me.uxtsBarraFina.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxtsBarraFina.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxtsbMenu, Me.uxtsbCuadroMando, Me.uxtsbMensajes, Me.uxtsbAgenda})
        Me.uxtsBarraFina.Location = New System.Drawing.Point(0, 0)
        Me.uxtsBarraFina.Name = "uxtsBarraFina"
        Me.uxtsBarraFina.Padding = New System.Windows.Forms.Padding(0)
        Me.uxtsBarraFina.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.uxtsBarraFina.Size = New System.Drawing.Size(21, 492)
        Me.uxtsBarraFina.TabIndex = 1
        Me.uxtsBarraFina.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical90
        '
        'uxtsbMenu
        '
        Me.uxtsbMenu.BackColor = System.Drawing.Color.White
        Me.uxtsbMenu.CheckOnClick = True
        Me.uxtsbMenu.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxtsbMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uxtsbMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbMenu.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.uxtsbMenu.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.uxtsbMenu.Name = "uxtsbMenu"
        Me.uxtsbMenu.Size = New System.Drawing.Size(20, 42)
        Me.uxtsbMenu.Text = "Menú"
        Me.uxtsbMenu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uxtsbMenu.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        Me.uxtsbMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'uxtsbCuadroMando
        '
        Me.uxtsbCuadroMando.BackColor = System.Drawing.Color.White
        Me.uxtsbCuadroMando.CheckOnClick = True
        Me.uxtsbCuadroMando.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxtsbCuadroMando.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.uxtsbCuadroMando.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbCuadroMando.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbCuadroMando.Name = "uxtsbCuadroMando"
        Me.uxtsbCuadroMando.Size = New System.Drawing.Size(20, 109)
        Me.uxtsbCuadroMando.Text = "Cuadro de Mando"
        Me.uxtsbCuadroMando.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uxtsbCuadroMando.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        Me.uxtsbCuadroMando.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'uxtsbMensajes
        '
        Me.uxtsbMensajes.BackColor = System.Drawing.Color.White
        Me.uxtsbMensajes.CheckOnClick = True
        Me.uxtsbMensajes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxtsbMensajes.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.uxtsbMensajes.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbMensajes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbMensajes.Name = "uxtsbMensajes"
        Me.uxtsbMensajes.Size = New System.Drawing.Size(20, 65)
        Me.uxtsbMensajes.Text = "Mensajes"
        Me.uxtsbMensajes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uxtsbMensajes.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        Me.uxtsbMensajes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'uxPanelBarraFina
        '
        Me.uxPanelBarraFina.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.uxPanelBarraFina.AutoSize = True
        Me.uxPanelBarraFina.BackColor = System.Drawing.Color.Transparent
        Me.uxPanelBarraFina.ForeColor = System.Drawing.Color.Maroon
        Me.uxPanelBarraFina.Location = New System.Drawing.Point(31, 0)
        Me.uxPanelBarraFina.Margin = New System.Windows.Forms.Padding(0)
        Me.uxPanelBarraFina.Name = "uxPanelBarraFina"
        Me.uxPanelBarraFina.Size = New System.Drawing.Size(0, 492)
        Me.uxPanelBarraFina.TabIndex = 3
        '
        'uxtsbAgenda
        '
        Me.uxtsbAgenda.BackColor = System.Drawing.Color.White
        Me.uxtsbAgenda.CheckOnClick = True
        Me.uxtsbAgenda.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxtsbAgenda.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.uxtsbAgenda.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbAgenda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbAgenda.Name = "uxtsbAgenda"
        Me.uxtsbAgenda.Size = New System.Drawing.Size(20, 54)
        Me.uxtsbAgenda.Text = "Agenda"
        Me.uxtsbAgenda.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uxtsbAgenda.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        Me.uxtsbAgenda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxtsbAgenda.ToolTipText = "Agenda"
        '
        'BarraLateral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxPanelBarraFina)
        Me.Controls.Add(Me.uxtsBarraFina)
        Me.Name = "BarraLateral"
        Me.Size = New System.Drawing.Size(21, 492)
        Me.uxtsBarraFina.ResumeLayout(False)
        Me.uxtsBarraFina.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxtsBarraFina As System.Windows.Forms.ToolStrip
    Friend WithEvents uxtsbMenu As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtsbCuadroMando As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtsbMensajes As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxPanelBarraFina As System.Windows.Forms.Panel
    Friend WithEvents uxtsbAgenda As System.Windows.Forms.ToolStripButton
End Class
