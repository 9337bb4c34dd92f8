<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InformesImpresion2Form
    Inherits Recursos.Comun.ControlUX.GalvaraForm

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
        Me.uxToolStripInformes = New System.Windows.Forms.ToolStrip()
        Me.uxToolStripButtonVisualizar = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonImprimir = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonPDF = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonEmail = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonAvisos = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonGuardarDisco = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonGuardarArchivos = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonAnadirInforme = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonEliminarInforme = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonSalir = New System.Windows.Forms.ToolStripButton()
        Me.uxSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.uxgrdInformes = New System.Windows.Forms.DataGridView()
        Me.uxColumnInformeImprimir = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.uxColumnInformeDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxgrdElementos = New System.Windows.Forms.DataGridView()
        Me.uxColumnElementoImprimir = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.uxToolStripInformes.SuspendLayout()
        CType(Me.uxSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxSplitContainer.Panel1.SuspendLayout()
        Me.uxSplitContainer.Panel2.SuspendLayout()
        Me.uxSplitContainer.SuspendLayout()
        CType(Me.uxgrdInformes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxgrdElementos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxToolStripInformes
        '
        Me.uxToolStripInformes.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripInformes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonVisualizar, Me.uxToolStripButtonImprimir, Me.uxToolStripButtonPDF, Me.uxToolStripButtonEmail, Me.uxToolStripButtonAvisos, Me.uxToolStripButtonGuardarDisco, Me.uxToolStripButtonGuardarArchivos, Me.uxToolStripButtonAnadirInforme, Me.uxToolStripButtonEliminarInforme, Me.uxToolStripButtonSalir})
        Me.uxToolStripInformes.Location = New System.Drawing.Point(0, 0)
        Me.uxToolStripInformes.Name = "uxToolStripInformes"
        Me.uxToolStripInformes.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripInformes.Size = New System.Drawing.Size(784, 25)
        Me.uxToolStripInformes.TabIndex = 0
        '
        'uxToolStripButtonVisualizar
        '
        Me.uxToolStripButtonVisualizar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonVisualizar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonVisualizar.Name = "uxToolStripButtonVisualizar"
        Me.uxToolStripButtonVisualizar.Size = New System.Drawing.Size(23, 22)
        Me.uxToolStripButtonVisualizar.Tag = "Ver16"
        Me.uxToolStripButtonVisualizar.Text = "Visualizar"
        Me.uxToolStripButtonVisualizar.ToolTipText = "Visualizar"
        '
        'uxToolStripButtonImprimir
        '
        Me.uxToolStripButtonImprimir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonImprimir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonImprimir.Name = "uxToolStripButtonImprimir"
        Me.uxToolStripButtonImprimir.Size = New System.Drawing.Size(23, 22)
        Me.uxToolStripButtonImprimir.Tag = "Imprimir16"
        Me.uxToolStripButtonImprimir.Text = "Imprimir"
        Me.uxToolStripButtonImprimir.ToolTipText = "Imprimir"
        '
        'uxToolStripButtonPDF
        '
        Me.uxToolStripButtonPDF.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonPDF.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonPDF.Name = "uxToolStripButtonPDF"
        Me.uxToolStripButtonPDF.Size = New System.Drawing.Size(23, 22)
        Me.uxToolStripButtonPDF.Tag = "PDF16"
        Me.uxToolStripButtonPDF.Text = "Generar PDF"
        Me.uxToolStripButtonPDF.ToolTipText = "Generar PDF"
        '
        'uxToolStripButtonEmail
        '
        Me.uxToolStripButtonEmail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEmail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEmail.Name = "uxToolStripButtonEmail"
        Me.uxToolStripButtonEmail.Size = New System.Drawing.Size(23, 22)
        Me.uxToolStripButtonEmail.Tag = "Email16"
        Me.uxToolStripButtonEmail.Text = "Enviar por email"
        Me.uxToolStripButtonEmail.ToolTipText = "Enviar por email"
        '
        'uxToolStripButtonAvisos
        '
        Me.uxToolStripButtonAvisos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAvisos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAvisos.Name = "uxToolStripButtonAvisos"
        Me.uxToolStripButtonAvisos.Size = New System.Drawing.Size(23, 22)
        Me.uxToolStripButtonAvisos.Tag = "Aviso16"
        Me.uxToolStripButtonAvisos.Text = "Enviar aviso"
        Me.uxToolStripButtonAvisos.ToolTipText = "Enviar aviso"
        '
        'uxToolStripButtonGuardarDisco
        '
        Me.uxToolStripButtonGuardarDisco.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonGuardarDisco.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonGuardarDisco.Name = "uxToolStripButtonGuardarDisco"
        Me.uxToolStripButtonGuardarDisco.Size = New System.Drawing.Size(23, 22)
        Me.uxToolStripButtonGuardarDisco.Tag = "Guardar16"
        Me.uxToolStripButtonGuardarDisco.Text = "Guardar en disco"
        Me.uxToolStripButtonGuardarDisco.ToolTipText = "Guardar en disco"
        '
        'uxToolStripButtonGuardarArchivos
        '
        Me.uxToolStripButtonGuardarArchivos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonGuardarArchivos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonGuardarArchivos.Name = "uxToolStripButtonGuardarArchivos"
        Me.uxToolStripButtonGuardarArchivos.Size = New System.Drawing.Size(23, 22)
        Me.uxToolStripButtonGuardarArchivos.Tag = "CarpetaAmarilla16"
        Me.uxToolStripButtonGuardarArchivos.Text = "Adjuntar a archivos"
        Me.uxToolStripButtonGuardarArchivos.ToolTipText = "Adjuntar a archivos"
        '
        'uxToolStripButtonAnadirInforme
        '
        Me.uxToolStripButtonAnadirInforme.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonAnadirInforme.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonAnadirInforme.Name = "uxToolStripButtonAnadirInforme"
        Me.uxToolStripButtonAnadirInforme.Size = New System.Drawing.Size(23, 22)
        Me.uxToolStripButtonAnadirInforme.Tag = "Anadir16"
        Me.uxToolStripButtonAnadirInforme.Text = "Añadir informe personalizado"
        Me.uxToolStripButtonAnadirInforme.ToolTipText = "Añadir informe personalizado"
        '
        'uxToolStripButtonEliminarInforme
        '
        Me.uxToolStripButtonEliminarInforme.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEliminarInforme.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEliminarInforme.Name = "uxToolStripButtonEliminarInforme"
        Me.uxToolStripButtonEliminarInforme.Size = New System.Drawing.Size(23, 22)
        Me.uxToolStripButtonEliminarInforme.Tag = "CheckNo16"
        Me.uxToolStripButtonEliminarInforme.Text = "Eliminar informe personalizado"
        Me.uxToolStripButtonEliminarInforme.ToolTipText = "Eliminar informe personalizado"
        '
        'uxToolStripButtonSalir
        '
        Me.uxToolStripButtonSalir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonSalir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonSalir.Name = "uxToolStripButtonSalir"
        Me.uxToolStripButtonSalir.Size = New System.Drawing.Size(23, 22)
        Me.uxToolStripButtonSalir.Tag = "Salir16"
        Me.uxToolStripButtonSalir.Text = "Salir"
        Me.uxToolStripButtonSalir.ToolTipText = "Salir"
        '
        'uxSplitContainer
        '
        Me.uxSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxSplitContainer.Location = New System.Drawing.Point(0, 25)
        Me.uxSplitContainer.Name = "uxSplitContainer"
        Me.uxSplitContainer.Panel1.Controls.Add(Me.uxgrdInformes)
        Me.uxSplitContainer.Panel2.Controls.Add(Me.uxgrdElementos)
        Me.uxSplitContainer.Size = New System.Drawing.Size(784, 437)
        Me.uxSplitContainer.SplitterDistance = 320
        Me.uxSplitContainer.TabIndex = 1
        '
        'uxgrdInformes
        '
        Me.uxgrdInformes.AllowUserToAddRows = False
        Me.uxgrdInformes.AllowUserToDeleteRows = False
        Me.uxgrdInformes.AutoGenerateColumns = False
        Me.uxgrdInformes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uxgrdInformes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnInformeImprimir, Me.uxColumnInformeDescripcion})
        Me.uxgrdInformes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxgrdInformes.Location = New System.Drawing.Point(0, 0)
        Me.uxgrdInformes.Name = "uxgrdInformes"
        Me.uxgrdInformes.RowHeadersVisible = False
        Me.uxgrdInformes.Size = New System.Drawing.Size(320, 437)
        Me.uxgrdInformes.TabIndex = 0
        '
        'uxColumnInformeImprimir
        '
        Me.uxColumnInformeImprimir.DataPropertyName = "Imprimir"
        Me.uxColumnInformeImprimir.FalseValue = "No"
        Me.uxColumnInformeImprimir.FillWeight = 20.0!
        Me.uxColumnInformeImprimir.HeaderText = ""
        Me.uxColumnInformeImprimir.Name = "uxColumnInformeImprimir"
        Me.uxColumnInformeImprimir.TrueValue = "Sí"
        '
        'uxColumnInformeDescripcion
        '
        Me.uxColumnInformeDescripcion.DataPropertyName = "Descripcion"
        Me.uxColumnInformeDescripcion.HeaderText = "Informe"
        Me.uxColumnInformeDescripcion.Name = "uxColumnInformeDescripcion"
        Me.uxColumnInformeDescripcion.ReadOnly = True
        '
        'uxgrdElementos
        '
        Me.uxgrdElementos.AllowUserToAddRows = False
        Me.uxgrdElementos.AllowUserToDeleteRows = False
        Me.uxgrdElementos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnElementoImprimir})
        Me.uxgrdElementos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxgrdElementos.Location = New System.Drawing.Point(0, 0)
        Me.uxgrdElementos.Name = "uxgrdElementos"
        Me.uxgrdElementos.RowHeadersVisible = False
        Me.uxgrdElementos.Size = New System.Drawing.Size(460, 437)
        Me.uxgrdElementos.TabIndex = 0
        '
        'uxColumnElementoImprimir
        '
        Me.uxColumnElementoImprimir.DataPropertyName = "Imprimir"
        Me.uxColumnElementoImprimir.FalseValue = "No"
        Me.uxColumnElementoImprimir.HeaderText = ""
        Me.uxColumnElementoImprimir.Name = "uxColumnElementoImprimir"
        Me.uxColumnElementoImprimir.TrueValue = "Sí"
        Me.uxColumnElementoImprimir.Width = 30
        '
        'InformesImpresion2Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 462)
        Me.Controls.Add(Me.uxSplitContainer)
        Me.Controls.Add(Me.uxToolStripInformes)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "InformesImpresion2Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Imprimir16"
        Me.Text = "Informes"
        Me.uxToolStripInformes.ResumeLayout(False)
        Me.uxToolStripInformes.PerformLayout()
        Me.uxSplitContainer.Panel1.ResumeLayout(False)
        Me.uxSplitContainer.Panel2.ResumeLayout(False)
        CType(Me.uxSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxSplitContainer.ResumeLayout(False)
        CType(Me.uxgrdInformes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxgrdElementos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxToolStripInformes As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonVisualizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonPDF As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonEmail As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonAvisos As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonGuardarDisco As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonGuardarArchivos As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonAnadirInforme As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonEliminarInforme As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonSalir As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents uxgrdInformes As System.Windows.Forms.DataGridView
    Friend WithEvents uxColumnInformeImprimir As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents uxColumnInformeDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxgrdElementos As System.Windows.Forms.DataGridView
    Friend WithEvents uxColumnElementoImprimir As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
