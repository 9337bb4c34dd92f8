<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ObservacionesPorRegistroModiForm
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
        Me.components = New System.ComponentModel.Container()
        Dim FilaComando1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Dim FilaComando2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxToolStripHerramientas = New System.Windows.Forms.ToolStrip()
        Me.uxToolStripButtonVolver = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonGuardar = New System.Windows.Forms.ToolStripButton()
        Me.uxtxtTexto = New Recursos.LabelText()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxToolStripHerramientas.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.DataTableTodo = Nothing
        Me.uxMenuGrid.Grid = Nothing
        Me.uxMenuGrid.ModificandoDataSource = False
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(61, 4)
        '
        'uxToolStripHerramientas
        '
        Me.uxToolStripHerramientas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxToolStripHerramientas.AutoSize = False
        Me.uxToolStripHerramientas.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripHerramientas.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripHerramientas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonVolver, Me.uxToolStripButtonGuardar})
        Me.uxToolStripHerramientas.Location = New System.Drawing.Point(6, 352)
        Me.uxToolStripHerramientas.Name = "uxToolStripHerramientas"
        Me.uxToolStripHerramientas.Size = New System.Drawing.Size(371, 50)
        Me.uxToolStripHerramientas.TabIndex = 2
        Me.uxToolStripHerramientas.Text = "ToolStrip1"
        '
        'uxToolStripButtonVolver
        '
        Me.uxToolStripButtonVolver.AutoSize = False
        Me.uxToolStripButtonVolver.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonVolver.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxToolStripButtonVolver.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonVolver.Name = "uxToolStripButtonVolver"
        Me.uxToolStripButtonVolver.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonVolver.Tag = "Volver"
        Me.uxToolStripButtonVolver.Text = "Volver"
        '
        'uxToolStripButtonGuardar
        '
        Me.uxToolStripButtonGuardar.AutoSize = False
        Me.uxToolStripButtonGuardar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonGuardar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxToolStripButtonGuardar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonGuardar.Name = "uxToolStripButtonGuardar"
        Me.uxToolStripButtonGuardar.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonGuardar.Tag = "Guardar"
        Me.uxToolStripButtonGuardar.Text = "Guardar"
        Me.uxToolStripButtonGuardar.ToolTipText = "Guardar observación"
        '
        'uxtxtTexto
        '
        Me.uxtxtTexto.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtTexto.AutoCubrir = False
        Me.uxtxtTexto.AutoGuardar = False
        Me.uxtxtTexto.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtTexto.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtTexto.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtTexto.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtTexto.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtTexto.Formato = Nothing
        Me.uxtxtTexto.Label.AutoSize = True
        Me.uxtxtTexto.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtTexto.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtTexto.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtTexto.Label.Name = "uxlblEtiqueta"
        Me.uxtxtTexto.Label.Size = New System.Drawing.Size(0, 13)
        Me.uxtxtTexto.Label.TabIndex = 0
        Me.uxtxtTexto.Location = New System.Drawing.Point(13, 9)
        Me.uxtxtTexto.MargenPanelControles = -110
        Me.uxtxtTexto.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtTexto.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtTexto.Multiline = True
        Me.uxtxtTexto.Name = "uxtxtTexto"
        Me.uxtxtTexto.NombreCampo = Nothing
        Me.uxtxtTexto.NombreParametro = ""
        Me.uxtxtTexto.Size = New System.Drawing.Size(357, 346)
        Me.uxtxtTexto.TabIndex = 8
        Me.uxtxtTexto.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtTexto.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'ObservacionesPorRegistroModiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(382, 411)
        Me.Controls.Add(Me.uxtxtTexto)
        Me.Controls.Add(Me.uxToolStripHerramientas)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "ObservacionesPorRegistroModiForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Lupa16"
        Me.Text = "Añadir / modificar prueba"
        FilaComando1.Control = Nothing
        FilaComando1.Texto = "Guarda los cambios realizados."
        FilaComando2.Control = Nothing
        FilaComando2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(FilaComando1)
        Me.ToolTipColeccion.Add(FilaComando2)
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxToolStripHerramientas.ResumeLayout(False)
        Me.uxToolStripHerramientas.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxToolStripHerramientas As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonVolver As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonGuardar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtxtTexto As Recursos.LabelText
End Class
