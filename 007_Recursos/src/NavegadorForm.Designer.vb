<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NavegadorForm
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
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NavegadorForm))
        Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer
        Me.uxWebBrowser = New System.Windows.Forms.WebBrowser
        Me.uxToolStripDatos = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonAtras = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonAdelante = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonRefrescar = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonDetener = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonInicio = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripTextBoxDireccion = New System.Windows.Forms.ToolStripTextBox
        Me.uxToolStripContainer.ContentPanel.SuspendLayout()
        Me.uxToolStripContainer.TopToolStripPanel.SuspendLayout()
        Me.uxToolStripContainer.SuspendLayout()
        Me.uxToolStripDatos.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxToolStripContainer
        '
        Me.uxToolStripContainer.BottomToolStripPanelVisible = False
        '
        'uxToolStripContainer.ContentPanel
        '
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxWebBrowser)
        Me.uxToolStripContainer.ContentPanel.Size = New System.Drawing.Size(200, 173)
        Me.uxToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxToolStripContainer.LeftToolStripPanelVisible = False
        Me.uxToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.uxToolStripContainer.Name = "uxToolStripContainer"
        Me.uxToolStripContainer.RightToolStripPanelVisible = False
        Me.uxToolStripContainer.Size = New System.Drawing.Size(200, 200)
        Me.uxToolStripContainer.TabIndex = 0
        Me.uxToolStripContainer.Text = "ToolStripContainer1"
        '
        'uxToolStripContainer.TopToolStripPanel
        '
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripDatos)
        '
        'uxWebBrowser
        '
        Me.uxWebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxWebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.uxWebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.uxWebBrowser.Name = "uxWebBrowser"
        Me.uxWebBrowser.ScriptErrorsSuppressed = True
        Me.uxWebBrowser.Size = New System.Drawing.Size(200, 173)
        Me.uxWebBrowser.TabIndex = 0
        '
        'uxToolStripDatos
        '
        Me.uxToolStripDatos.BackgroundImage = CType(resources.GetObject("uxToolStripDatos.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripDatos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripDatos.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripDatos.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripDatos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonAtras, Me.uxToolStripButtonAdelante, Me.uxToolStripButtonRefrescar, Me.uxToolStripButtonDetener, Me.uxToolStripButtonInicio, Me.uxToolStripTextBoxDireccion})
        Me.uxToolStripDatos.Location = New System.Drawing.Point(0, 0)
        Me.uxToolStripDatos.Name = "uxToolStripDatos"
        Me.uxToolStripDatos.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripDatos.Size = New System.Drawing.Size(200, 27)
        Me.uxToolStripDatos.Stretch = True
        Me.uxToolStripDatos.TabIndex = 0
        Me.uxToolStripDatos.Text = "Datos"
        '
        'uxToolStripButtonAtras
        '
        Me.uxToolStripButtonAtras.AutoSize = False
        Me.uxToolStripButtonAtras.AutoToolTip = False
        Me.uxToolStripButtonAtras.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAtras.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAtras.Name = "uxToolStripButtonAtras"
        Me.uxToolStripButtonAtras.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonAtras.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonAtras.ToolTipText = "Atrás"
        '
        'uxToolStripButtonAdelante
        '
        Me.uxToolStripButtonAdelante.AutoSize = False
        Me.uxToolStripButtonAdelante.AutoToolTip = False
        Me.uxToolStripButtonAdelante.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAdelante.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAdelante.Name = "uxToolStripButtonAdelante"
        Me.uxToolStripButtonAdelante.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonAdelante.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonAdelante.ToolTipText = "Adelante"
        '
        'uxToolStripButtonRefrescar
        '
        Me.uxToolStripButtonRefrescar.AutoSize = False
        Me.uxToolStripButtonRefrescar.AutoToolTip = False
        Me.uxToolStripButtonRefrescar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonRefrescar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonRefrescar.Name = "uxToolStripButtonRefrescar"
        Me.uxToolStripButtonRefrescar.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonRefrescar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonRefrescar.ToolTipText = "Refrescar"
        '
        'uxToolStripButtonDetener
        '
        Me.uxToolStripButtonDetener.AutoSize = False
        Me.uxToolStripButtonDetener.AutoToolTip = False
        Me.uxToolStripButtonDetener.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDetener.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDetener.Name = "uxToolStripButtonDetener"
        Me.uxToolStripButtonDetener.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonDetener.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonDetener.ToolTipText = "Detener"
        '
        'uxToolStripButtonInicio
        '
        Me.uxToolStripButtonInicio.AutoSize = False
        Me.uxToolStripButtonInicio.AutoToolTip = False
        Me.uxToolStripButtonInicio.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonInicio.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonInicio.Name = "uxToolStripButtonInicio"
        Me.uxToolStripButtonInicio.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonInicio.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonInicio.ToolTipText = "Inicio"
        '
        'uxToolStripTextBoxDireccion
        '
        Me.uxToolStripTextBoxDireccion.Name = "uxToolStripTextBoxDireccion"
        Me.uxToolStripTextBoxDireccion.Size = New System.Drawing.Size(250, 23)
        Me.uxToolStripTextBoxDireccion.Text = "Dirección"
        '
        'NavegadorForm
        '
        Me.AplicarEstilosPersonalizados = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(200, 200)
        Me.ControlBox = False
        Me.Controls.Add(Me.uxToolStripContainer)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "NavegadorForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "NavegadorForm"
        Me.uxToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.uxToolStripContainer.TopToolStripPanel.ResumeLayout(False)
        Me.uxToolStripContainer.TopToolStripPanel.PerformLayout()
        Me.uxToolStripContainer.ResumeLayout(False)
        Me.uxToolStripContainer.PerformLayout()
        Me.uxToolStripDatos.ResumeLayout(False)
        Me.uxToolStripDatos.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents uxToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents uxToolStripDatos As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonAtras As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonAdelante As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonRefrescar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonDetener As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonInicio As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxWebBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents uxToolStripTextBoxDireccion As System.Windows.Forms.ToolStripTextBox
End Class
