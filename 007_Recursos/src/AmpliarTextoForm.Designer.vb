<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AmpliarTextoForm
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AmpliarTextoForm))
        Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer()
        Me.uxtxtTextoAmpliar = New Recursos.TextBoxI()
        Me.uxToolStripGeneral = New System.Windows.Forms.ToolStrip()
        Me.uxToolStripButtonBorrar = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonMayusculas = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonMinusculas = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonPrimeraMayuscula = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonSeleccionarTodo = New System.Windows.Forms.ToolStripButton()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxbtnModificar = New System.Windows.Forms.Button()
        Me.uxbtnSalir = New System.Windows.Forms.Button()
        Me.uxToolStripContainer.ContentPanel.SuspendLayout()
        Me.uxToolStripContainer.TopToolStripPanel.SuspendLayout()
        Me.uxToolStripContainer.SuspendLayout()
        Me.uxToolStripGeneral.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxToolStripContainer
        '
        Me.uxToolStripContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'uxToolStripContainer.ContentPanel
        '
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxtxtTextoAmpliar)
        Me.uxToolStripContainer.ContentPanel.Size = New System.Drawing.Size(791, 487)
        Me.uxToolStripContainer.Location = New System.Drawing.Point(1, 1)
        Me.uxToolStripContainer.Name = "uxToolStripContainer"
        Me.uxToolStripContainer.Size = New System.Drawing.Size(791, 514)
        Me.uxToolStripContainer.TabIndex = 6
        Me.uxToolStripContainer.Text = "ToolStripContainer1"
        '
        'uxToolStripContainer.TopToolStripPanel
        '
        Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripGeneral)
        '
        'uxtxtTextoAmpliar
        '
        Me.uxtxtTextoAmpliar.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtTextoAmpliar.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtTextoAmpliar.Location = New System.Drawing.Point(2, 1)
        Me.uxtxtTextoAmpliar.Multiline = True
        Me.uxtxtTextoAmpliar.Name = "uxtxtTextoAmpliar"
        Me.uxtxtTextoAmpliar.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.uxtxtTextoAmpliar.Size = New System.Drawing.Size(788, 480)
        Me.uxtxtTextoAmpliar.TabIndex = 5
        Me.uxtxtTextoAmpliar.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        Me.uxtxtTextoAmpliar.UtilizarCorrectorOrtografico = True
        '
        'uxToolStripGeneral
        '
        Me.uxToolStripGeneral.BackgroundImage = CType(resources.GetObject("uxToolStripGeneral.BackgroundImage"), System.Drawing.Image)
        Me.uxToolStripGeneral.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.uxToolStripGeneral.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripGeneral.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonMayusculas, Me.uxToolStripButtonMinusculas, Me.uxToolStripButtonPrimeraMayuscula, Me.uxToolStripButtonBorrar, Me.uxToolStripButtonSeleccionarTodo})
        Me.uxToolStripGeneral.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripGeneral.Location = New System.Drawing.Point(3, 0)
        Me.uxToolStripGeneral.Name = "uxToolStripGeneral"
        Me.uxToolStripGeneral.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripGeneral.Size = New System.Drawing.Size(122, 27)
        Me.uxToolStripGeneral.TabIndex = 1
        Me.uxToolStripGeneral.Text = "General"
        '
        'uxToolStripButtonBorrar
        '
        Me.uxToolStripButtonBorrar.AutoSize = False
        Me.uxToolStripButtonBorrar.AutoToolTip = False
        Me.uxToolStripButtonBorrar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonBorrar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonBorrar.Name = "uxToolStripButtonBorrar"
        Me.uxToolStripButtonBorrar.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonBorrar.Text = "CheckNo16"
        Me.uxToolStripButtonBorrar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonBorrar.ToolTipText = "Borrar contenido"
        '
        'uxToolStripButtonMayusculas
        '
        Me.uxToolStripButtonMayusculas.AutoSize = False
        Me.uxToolStripButtonMayusculas.AutoToolTip = False
        Me.uxToolStripButtonMayusculas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonMayusculas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonMayusculas.Name = "uxToolStripButtonMayusculas"
        Me.uxToolStripButtonMayusculas.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonMayusculas.Text = "Mayusculas16"
        Me.uxToolStripButtonMayusculas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonMayusculas.ToolTipText = "Mayúsculas"
        '
        'uxToolStripButtonMinusculas
        '
        Me.uxToolStripButtonMinusculas.AutoSize = False
        Me.uxToolStripButtonMinusculas.AutoToolTip = False
        Me.uxToolStripButtonMinusculas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonMinusculas.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxToolStripButtonMinusculas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonMinusculas.Name = "uxToolStripButtonMinusculas"
        Me.uxToolStripButtonMinusculas.Size = New System.Drawing.Size(23, 24)
        Me.uxToolStripButtonMinusculas.Text = "Minusculas16"
        Me.uxToolStripButtonMinusculas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonMinusculas.ToolTipText = "Minúsculas"
        '
        'uxToolStripButtonPrimeraMayuscula
        '
        Me.uxToolStripButtonPrimeraMayuscula.AutoSize = False
        Me.uxToolStripButtonPrimeraMayuscula.AutoToolTip = False
        Me.uxToolStripButtonPrimeraMayuscula.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonPrimeraMayuscula.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonPrimeraMayuscula.Name = "uxToolStripButtonPrimeraMayuscula"
        Me.uxToolStripButtonPrimeraMayuscula.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonPrimeraMayuscula.Text = "PrimeraMayuscula16"
        Me.uxToolStripButtonPrimeraMayuscula.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonPrimeraMayuscula.ToolTipText = "Primera letra mayúscula"
        '
        'uxToolStripButtonSeleccionarTodo
        '
        Me.uxToolStripButtonSeleccionarTodo.AutoSize = False
        Me.uxToolStripButtonSeleccionarTodo.AutoToolTip = False
        Me.uxToolStripButtonSeleccionarTodo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonSeleccionarTodo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonSeleccionarTodo.Name = "uxToolStripButtonSeleccionarTodo"
        Me.uxToolStripButtonSeleccionarTodo.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonSeleccionarTodo.Text = "Hoja16"
        Me.uxToolStripButtonSeleccionarTodo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonSeleccionarTodo.ToolTipText = "Seleccionar todo"
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxbtnModificar
        '
        Me.uxbtnModificar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnModificar.Location = New System.Drawing.Point(666, 521)
        Me.uxbtnModificar.Name = "uxbtnModificar"
        Me.uxbtnModificar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnModificar.TabIndex = 3
        Me.uxbtnModificar.Tag = "Modificar"
        Me.uxbtnModificar.Text = "Modificar"
        Me.uxbtnModificar.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.Location = New System.Drawing.Point(732, 521)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 4
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'AmpliarTextoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(795, 579)
        Me.Controls.Add(Me.uxToolStripContainer)
        Me.Controls.Add(Me.uxbtnModificar)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "AmpliarTextoForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Ampliar16"
        Me.uxToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.uxToolStripContainer.ContentPanel.PerformLayout()
        Me.uxToolStripContainer.TopToolStripPanel.ResumeLayout(False)
        Me.uxToolStripContainer.TopToolStripPanel.PerformLayout()
        Me.uxToolStripContainer.ResumeLayout(False)
        Me.uxToolStripContainer.PerformLayout()
        Me.uxToolStripGeneral.ResumeLayout(False)
        Me.uxToolStripGeneral.PerformLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxtxtTextoAmpliar As TextBoxI
    Friend WithEvents uxbtnModificar As System.Windows.Forms.Button
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents uxToolStripGeneral As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonMayusculas As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonMinusculas As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonPrimeraMayuscula As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonBorrar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonSeleccionarTodo As System.Windows.Forms.ToolStripButton
End Class
