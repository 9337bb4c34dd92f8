<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenerarInformePersonalizado
    Inherits Recursos.Comun.ControlUX.GalvaraForm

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
        Me.uxlstAgrupamiento = New System.Windows.Forms.ListView
        Me.uxDesigner = New DataDynamics.ActiveReports.Design.Designer
        Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.uxToolStripButtonSalir = New System.Windows.Forms.ToolStripButton
        Me.uxToolStripButtonGuardar = New System.Windows.Forms.ToolStripButton
        Me.uxchkRefrescar = New Recursos.CheckBoxI
        Me.uxtxtTitulo = New Recursos.LabelText
        Me.uxToolStripContainer.ContentPanel.SuspendLayout()
        Me.uxToolStripContainer.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxlstAgrupamiento
        '
        Me.uxlstAgrupamiento.AllowDrop = True
        Me.uxlstAgrupamiento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlstAgrupamiento.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.uxlstAgrupamiento.Location = New System.Drawing.Point(-4, 98)
        Me.uxlstAgrupamiento.MultiSelect = False
        Me.uxlstAgrupamiento.Name = "uxlstAgrupamiento"
        Me.uxlstAgrupamiento.Size = New System.Drawing.Size(178, 577)
        Me.uxlstAgrupamiento.TabIndex = 12
        Me.uxlstAgrupamiento.UseCompatibleStateImageBehavior = False
        Me.uxlstAgrupamiento.View = System.Windows.Forms.View.List
        '
        'uxDesigner
        '
        Me.uxDesigner.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxDesigner.EnableScripting = False
        Me.uxDesigner.IsDirty = True
        Me.uxDesigner.Location = New System.Drawing.Point(180, 12)
        Me.uxDesigner.LockControls = False
        Me.uxDesigner.Margin = New System.Windows.Forms.Padding(1)
        Me.uxDesigner.Name = "uxDesigner"
        Me.uxDesigner.PropertyGrid = Nothing
        Me.uxDesigner.ReportTabsVisible = True
        Me.uxDesigner.ShowDataSourceIcon = False
        Me.uxDesigner.Size = New System.Drawing.Size(802, 663)
        Me.uxDesigner.TabIndex = 15
        Me.uxDesigner.Toolbox = Nothing
        Me.uxDesigner.ToolBoxItem = Nothing
        '
        'uxToolStripContainer
        '
        '
        'uxToolStripContainer.ContentPanel
        '
        Me.uxToolStripContainer.ContentPanel.AutoScroll = True
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.ToolStrip1)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxDesigner)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxchkRefrescar)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxtxtTitulo)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxlstAgrupamiento)
        Me.uxToolStripContainer.ContentPanel.Size = New System.Drawing.Size(1008, 701)
        Me.uxToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.uxToolStripContainer.Name = "uxToolStripContainer"
        Me.uxToolStripContainer.Size = New System.Drawing.Size(1008, 726)
        Me.uxToolStripContainer.TabIndex = 17
        Me.uxToolStripContainer.Text = "ToolStripContainer1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonSalir, Me.uxToolStripButtonGuardar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 676)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1008, 25)
        Me.ToolStrip1.TabIndex = 18
        Me.ToolStrip1.Text = "uxToolStripGeneral"
        '
        'uxToolStripButtonSalir
        '
        Me.uxToolStripButtonSalir.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.uxToolStripButtonSalir.AutoSize = False
        Me.uxToolStripButtonSalir.AutoToolTip = False
        Me.uxToolStripButtonSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uxToolStripButtonSalir.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxToolStripButtonSalir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonSalir.Name = "uxToolStripButtonSalir"
        Me.uxToolStripButtonSalir.Size = New System.Drawing.Size(70, 20)
        Me.uxToolStripButtonSalir.Tag = "Salir16"
        Me.uxToolStripButtonSalir.Text = "Salir"
        '
        'uxToolStripButtonGuardar
        '
        Me.uxToolStripButtonGuardar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.uxToolStripButtonGuardar.AutoSize = False
        Me.uxToolStripButtonGuardar.AutoToolTip = False
        Me.uxToolStripButtonGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uxToolStripButtonGuardar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxToolStripButtonGuardar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonGuardar.Name = "uxToolStripButtonGuardar"
        Me.uxToolStripButtonGuardar.Size = New System.Drawing.Size(70, 20)
        Me.uxToolStripButtonGuardar.Tag = "Guardar16"
        Me.uxToolStripButtonGuardar.Text = "Guardar"
        '
        'uxchkRefrescar
        '
        Me.uxchkRefrescar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkRefrescar.AutoSize = True
        Me.uxchkRefrescar.Checked = True
        Me.uxchkRefrescar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxchkRefrescar.Location = New System.Drawing.Point(0, 714)
        Me.uxchkRefrescar.Name = "uxchkRefrescar"
        Me.uxchkRefrescar.Size = New System.Drawing.Size(148, 17)
        Me.uxchkRefrescar.TabIndex = 14
        Me.uxchkRefrescar.Text = "Actualizar si cambia datos"
        Me.uxchkRefrescar.UseVisualStyleBackColor = True
        '
        'uxtxtTitulo
        '
        Me.uxtxtTitulo.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtTitulo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtTitulo.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtTitulo.Estilo = Recursos.LabelBase.EstiloControl.Vertical
        Me.uxtxtTitulo.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtTitulo.Formato = Nothing
        Me.uxtxtTitulo.Label.AutoSize = True
        Me.uxtxtTitulo.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtTitulo.Label.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.uxtxtTitulo.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtTitulo.Label.Name = "uxlblEtiqueta"
        Me.uxtxtTitulo.Label.Size = New System.Drawing.Size(33, 13)
        Me.uxtxtTitulo.Label.TabIndex = 0
        Me.uxtxtTitulo.Label.Text = "Título"
        Me.uxtxtTitulo.Location = New System.Drawing.Point(0, 0)
        Me.uxtxtTitulo.MargenPanelControles = 0
        Me.uxtxtTitulo.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtTitulo.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtTitulo.Multiline = True
        Me.uxtxtTitulo.Name = "uxtxtTitulo"
        Me.uxtxtTitulo.NombreCampo = Nothing
        Me.uxtxtTitulo.NombreParametro = Nothing
        Me.uxtxtTitulo.Size = New System.Drawing.Size(171, 95)
        Me.uxtxtTitulo.TabIndex = 13
        Me.uxtxtTitulo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtTitulo.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'GenerarInformePersonalizado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 726)
        Me.Controls.Add(Me.uxToolStripContainer)
        Me.Name = "GenerarInformePersonalizado"
        Me.Tag = "PresupuestoNuevo16"
        Me.Text = "Generar informe"
        Me.uxToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.uxToolStripContainer.ContentPanel.PerformLayout()
        Me.uxToolStripContainer.ResumeLayout(False)
        Me.uxToolStripContainer.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxchkRefrescar As Recursos.CheckBoxI
    Friend WithEvents uxtxtTitulo As Recursos.LabelText
    Friend WithEvents uxlstAgrupamiento As System.Windows.Forms.ListView
    Friend WithEvents uxDesigner As DataDynamics.ActiveReports.Design.Designer
    Friend WithEvents uxToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonGuardar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonSalir As System.Windows.Forms.ToolStripButton
End Class
