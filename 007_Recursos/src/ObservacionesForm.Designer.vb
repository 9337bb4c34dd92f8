<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ObservacionesForm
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
        Me.uxToolStripButtonNuevo = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonVer = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonModificar = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonBorrar = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonVolver = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripButtonGuardar = New System.Windows.Forms.ToolStripButton()
        Me.uxToolStripHerramientas = New System.Windows.Forms.ToolStrip()
        Me.uxflpContenedor = New System.Windows.Forms.FlowLayoutPanel()
        Me.uxtxtTexto = New Recursos.LabelText()
        Me.uxToolStripHerramientas.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxToolStripButtonNuevo
        '
        Me.uxToolStripButtonNuevo.AutoSize = False
        Me.uxToolStripButtonNuevo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonNuevo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxToolStripButtonNuevo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonNuevo.Name = "uxToolStripButtonNuevo"
        Me.uxToolStripButtonNuevo.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonNuevo.Tag = "Nuevo"
        Me.uxToolStripButtonNuevo.Text = "Nuevo"
        Me.uxToolStripButtonNuevo.ToolTipText = "Nueva observación"
        '
        'uxToolStripButtonVer
        '
        Me.uxToolStripButtonVer.AutoSize = False
        Me.uxToolStripButtonVer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonVer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxToolStripButtonVer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonVer.Name = "uxToolStripButtonVer"
        Me.uxToolStripButtonVer.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonVer.Tag = "Ver"
        Me.uxToolStripButtonVer.Text = "Ver"
        Me.uxToolStripButtonVer.ToolTipText = "Ver observación"
        '
        'uxToolStripButtonModificar
        '
        Me.uxToolStripButtonModificar.AutoSize = False
        Me.uxToolStripButtonModificar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonModificar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxToolStripButtonModificar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonModificar.Name = "uxToolStripButtonModificar"
        Me.uxToolStripButtonModificar.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonModificar.Tag = "Modificar"
        Me.uxToolStripButtonModificar.Text = "Modificar"
        Me.uxToolStripButtonModificar.ToolTipText = "Modificar observación"
        '
        'uxToolStripButtonBorrar
        '
        Me.uxToolStripButtonBorrar.AutoSize = False
        Me.uxToolStripButtonBorrar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonBorrar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxToolStripButtonBorrar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonBorrar.Name = "uxToolStripButtonBorrar"
        Me.uxToolStripButtonBorrar.Size = New System.Drawing.Size(40, 40)
        Me.uxToolStripButtonBorrar.Tag = "Eliminar"
        Me.uxToolStripButtonBorrar.Text = "CheckNo"
        Me.uxToolStripButtonBorrar.ToolTipText = "Borrar la observación seleccionada"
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
        'uxToolStripHerramientas
        '
        Me.uxToolStripHerramientas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxToolStripHerramientas.AutoSize = False
        Me.uxToolStripHerramientas.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripHerramientas.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripHerramientas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonNuevo, Me.uxToolStripButtonVer, Me.uxToolStripButtonModificar, Me.uxToolStripButtonBorrar, Me.uxToolStripButtonVolver, Me.uxToolStripButtonGuardar})
        Me.uxToolStripHerramientas.Location = New System.Drawing.Point(12, 361)
        Me.uxToolStripHerramientas.Name = "uxToolStripHerramientas"
        Me.uxToolStripHerramientas.Size = New System.Drawing.Size(357, 43)
        Me.uxToolStripHerramientas.TabIndex = 1
        Me.uxToolStripHerramientas.Text = "ToolStrip1"
        '
        'uxflpContenedor
        '
        Me.uxflpContenedor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxflpContenedor.AutoScroll = True
        Me.uxflpContenedor.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.uxflpContenedor.Location = New System.Drawing.Point(12, 12)
        Me.uxflpContenedor.Name = "uxflpContenedor"
        Me.uxflpContenedor.Size = New System.Drawing.Size(357, 346)
        Me.uxflpContenedor.TabIndex = 1
        Me.uxflpContenedor.WrapContents = False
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
        Me.uxtxtTexto.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Web
        Me.uxtxtTexto.Formato = Nothing
        Me.uxtxtTexto.Label.AutoSize = True
        Me.uxtxtTexto.Label.BackColor = System.Drawing.SystemColors.Window
        Me.uxtxtTexto.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic)
        Me.uxtxtTexto.Label.Location = New System.Drawing.Point(3, 4)
        Me.uxtxtTexto.Label.Name = "uxlblEtiqueta"
        Me.uxtxtTexto.Label.Size = New System.Drawing.Size(67, 13)
        Me.uxtxtTexto.Label.TabIndex = 0
        Me.uxtxtTexto.Label.Text = "Observación"
        Me.uxtxtTexto.Location = New System.Drawing.Point(12, 12)
        Me.uxtxtTexto.MargenPanelControles = -110
        Me.uxtxtTexto.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtTexto.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtTexto.Multiline = True
        Me.uxtxtTexto.Name = "uxtxtTexto"
        Me.uxtxtTexto.NombreCampo = Nothing
        Me.uxtxtTexto.NombreParametro = ""
        Me.uxtxtTexto.Size = New System.Drawing.Size(357, 346)
        Me.uxtxtTexto.TabIndex = 7
        Me.uxtxtTexto.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtTexto.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'ObservacionesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(382, 411)
        Me.Controls.Add(Me.uxtxtTexto)
        Me.Controls.Add(Me.uxToolStripHerramientas)
        Me.Controls.Add(Me.uxflpContenedor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ObservacionesForm"
        Me.Tag = "Lupa16"
        Me.Text = "Observaciones"
        Me.uxToolStripHerramientas.ResumeLayout(False)
        Me.uxToolStripHerramientas.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxToolStripButtonNuevo As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonVer As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonModificar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonBorrar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonVolver As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonGuardar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripHerramientas As System.Windows.Forms.ToolStrip
    Friend WithEvents uxflpContenedor As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uxtxtTexto As Recursos.LabelText
End Class
