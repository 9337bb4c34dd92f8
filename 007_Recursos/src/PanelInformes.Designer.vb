<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelInformes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelInformes))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.uxToolStripInformes = New System.Windows.Forms.ToolStrip()
        Me.uxToolStripButtonInformes = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonImprimirPredeterminados = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonVisualizarPredeterminados = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonEnviarPorEmailPredeterminados = New System.Windows.Forms.ToolStripButton()
        Me.uxtoolStripButtonAdjuntarInformeConArchivos = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonConfigurarDestinatarios = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.uxToolStripInformes.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(170, 148)
        Me.ToolStripContainer1.ContentPanel.Visible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(170, 175)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.uxToolStripInformes)
        '
        'uxToolStripInformes
        '
        Me.uxToolStripInformes.BackgroundImage = CType(resources.GetObject("uxToolStripInformes.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripInformes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripInformes.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripInformes.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripInformes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonInformes, Me.uxToolStripButtonImprimirPredeterminados, Me.uxToolStripButtonVisualizarPredeterminados, Me.uxToolStripButtonEnviarPorEmailPredeterminados, Me.uxToolStripButtonConfigurarDestinatarios, Me.uxtoolStripButtonAdjuntarInformeConArchivos})
        Me.uxToolStripInformes.Location = New System.Drawing.Point(3, 0)
        Me.uxToolStripInformes.Name = "uxToolStripInformes"
        Me.uxToolStripInformes.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripInformes.Size = New System.Drawing.Size(167, 27)
        Me.uxToolStripInformes.TabIndex = 6
        Me.uxToolStripInformes.Text = "Informes"
        '
        'uxToolStripButtonInformes
        '
        Me.uxToolStripButtonInformes.AutoSize = False
        Me.uxToolStripButtonInformes.AutoToolTip = False
        Me.uxToolStripButtonInformes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonInformes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonInformes.Name = "uxToolStripButtonInformes"
        Me.uxToolStripButtonInformes.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonInformes.Tag = "Hoja16"
        Me.uxToolStripButtonInformes.Text = "Hoja16"
        Me.uxToolStripButtonInformes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonInformes.ToolTipText = "Informes"
        '
        'uxToolStripButtonImprimirPredeterminados
        '
        Me.uxToolStripButtonImprimirPredeterminados.AutoSize = False
        Me.uxToolStripButtonImprimirPredeterminados.AutoToolTip = False
        Me.uxToolStripButtonImprimirPredeterminados.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonImprimirPredeterminados.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonImprimirPredeterminados.Name = "uxToolStripButtonImprimirPredeterminados"
        Me.uxToolStripButtonImprimirPredeterminados.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonImprimirPredeterminados.Tag = "Imprimir16"
        Me.uxToolStripButtonImprimirPredeterminados.Text = "Imprimir16"
        Me.uxToolStripButtonImprimirPredeterminados.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonImprimirPredeterminados.ToolTipText = "Imprimir predeterminados"
        '
        'uxToolStripButtonVisualizarPredeterminados
        '
        Me.uxToolStripButtonVisualizarPredeterminados.AutoSize = False
        Me.uxToolStripButtonVisualizarPredeterminados.AutoToolTip = False
        Me.uxToolStripButtonVisualizarPredeterminados.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonVisualizarPredeterminados.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonVisualizarPredeterminados.Name = "uxToolStripButtonVisualizarPredeterminados"
        Me.uxToolStripButtonVisualizarPredeterminados.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonVisualizarPredeterminados.Tag = "HojaLupa16"
        Me.uxToolStripButtonVisualizarPredeterminados.Text = "HojaLupa16"
        Me.uxToolStripButtonVisualizarPredeterminados.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonVisualizarPredeterminados.ToolTipText = "Visualizar predeterminados"
        '
        'uxToolStripButtonEnviarPorEmailPredeterminados
        '
        Me.uxToolStripButtonEnviarPorEmailPredeterminados.AutoSize = False
        Me.uxToolStripButtonEnviarPorEmailPredeterminados.AutoToolTip = False
        Me.uxToolStripButtonEnviarPorEmailPredeterminados.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEnviarPorEmailPredeterminados.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEnviarPorEmailPredeterminados.Name = "uxToolStripButtonEnviarPorEmailPredeterminados"
        Me.uxToolStripButtonEnviarPorEmailPredeterminados.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEnviarPorEmailPredeterminados.Tag = "Correo16"
        Me.uxToolStripButtonEnviarPorEmailPredeterminados.Text = "Correo16"
        Me.uxToolStripButtonEnviarPorEmailPredeterminados.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonEnviarPorEmailPredeterminados.ToolTipText = "Enviar por email predeterminados"
        '
        'uxtoolStripButtonAdjuntarInformeConArchivos
        '
        Me.uxtoolStripButtonAdjuntarInformeConArchivos.AutoSize = False
        Me.uxtoolStripButtonAdjuntarInformeConArchivos.AutoToolTip = False
        Me.uxtoolStripButtonAdjuntarInformeConArchivos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtoolStripButtonAdjuntarInformeConArchivos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtoolStripButtonAdjuntarInformeConArchivos.Name = "uxtoolStripButtonAdjuntarInformeConArchivos"
        Me.uxtoolStripButtonAdjuntarInformeConArchivos.Size = New System.Drawing.Size(24, 24)
        Me.uxtoolStripButtonAdjuntarInformeConArchivos.Tag = "Presupuesto16"
        Me.uxtoolStripButtonAdjuntarInformeConArchivos.Text = "Presupuesto16"
        Me.uxtoolStripButtonAdjuntarInformeConArchivos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxtoolStripButtonAdjuntarInformeConArchivos.ToolTipText = "Adjuntar informe por defecto a archivos"
        '
        'uxToolStripButtonConfigurarDestinatarios
        '
        Me.uxToolStripButtonConfigurarDestinatarios.AutoSize = False
        Me.uxToolStripButtonConfigurarDestinatarios.AutoToolTip = False
        Me.uxToolStripButtonConfigurarDestinatarios.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonConfigurarDestinatarios.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonConfigurarDestinatarios.Name = "uxToolStripButtonConfigurarDestinatarios"
        Me.uxToolStripButtonConfigurarDestinatarios.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonConfigurarDestinatarios.Tag = "Configurar16"
        Me.uxToolStripButtonConfigurarDestinatarios.Text = "Configurar16"
        Me.uxToolStripButtonConfigurarDestinatarios.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonConfigurarDestinatarios.ToolTipText = "Configurar destinatarios"
        '
        'PanelInformes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Name = "PanelInformes"
        Me.Size = New System.Drawing.Size(153, 27)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.uxToolStripInformes.ResumeLayout(False)
        Me.uxToolStripInformes.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents uxToolStripInformes As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonInformes As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonImprimirPredeterminados As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonVisualizarPredeterminados As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonEnviarPorEmailPredeterminados As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonConfigurarDestinatarios As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtoolStripButtonAdjuntarInformeConArchivos As System.Windows.Forms.ToolStripButton

End Class
