<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlNavegador
    Inherits System.Windows.Forms.UserControl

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
        Me.uxwbNavegador = New System.Windows.Forms.WebBrowser()
        Me.uxtsNavegador = New System.Windows.Forms.ToolStrip()
        Me.uxtsbAtras = New System.Windows.Forms.ToolStripButton()
        Me.uxtsbAdelante = New System.Windows.Forms.ToolStripButton()
        Me.uxtsbRecargar = New System.Windows.Forms.ToolStripButton()
        Me.uxtsbInicio = New System.Windows.Forms.ToolStripButton()
        Me.uxtsbCancelar = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.uxtsTexto = New System.Windows.Forms.ToolStripTextBox()
        Me.uxtsNavegador.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxwbNavegador
        '
        Me.uxwbNavegador.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxwbNavegador.Location = New System.Drawing.Point(0, 30)
        Me.uxwbNavegador.MinimumSize = New System.Drawing.Size(20, 20)
        Me.uxwbNavegador.Name = "uxwbNavegador"
        Me.uxwbNavegador.ScriptErrorsSuppressed = True
        Me.uxwbNavegador.Size = New System.Drawing.Size(731, 318)
        Me.uxwbNavegador.TabIndex = 2
        Me.uxwbNavegador.Url = New System.Uri("http://www.google.com", System.UriKind.Absolute)
        '
        'uxtsNavegador
        '
        Me.uxtsNavegador.AutoSize = False
        Me.uxtsNavegador.BackColor = System.Drawing.SystemColors.ControlLight
        Me.uxtsNavegador.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxtsNavegador.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxtsbAtras, Me.uxtsbAdelante, Me.uxtsbRecargar, Me.uxtsbInicio, Me.uxtsbCancelar, Me.toolStripSeparator1, Me.uxtsTexto})
        Me.uxtsNavegador.Location = New System.Drawing.Point(0, 0)
        Me.uxtsNavegador.Name = "uxtsNavegador"
        Me.uxtsNavegador.Size = New System.Drawing.Size(731, 30)
        Me.uxtsNavegador.TabIndex = 3
        Me.uxtsNavegador.Text = "ToolStrip1"
        '
        'uxtsbAtras
        '
        Me.uxtsbAtras.AutoSize = False
        Me.uxtsbAtras.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbAtras.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbAtras.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbAtras.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtsbAtras.Name = "uxtsbAtras"
        Me.uxtsbAtras.Size = New System.Drawing.Size(48, 48)
        Me.uxtsbAtras.Tag = ""
        Me.uxtsbAtras.Text = "AnteriorGris16"
        Me.uxtsbAtras.ToolTipText = "Atrás"
        '
        'uxtsbAdelante
        '
        Me.uxtsbAdelante.AutoSize = False
        Me.uxtsbAdelante.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbAdelante.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbAdelante.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbAdelante.Name = "uxtsbAdelante"
        Me.uxtsbAdelante.Size = New System.Drawing.Size(47, 47)
        Me.uxtsbAdelante.Tag = ""
        Me.uxtsbAdelante.Text = "SiguienteGris16"
        Me.uxtsbAdelante.ToolTipText = "Adelante"
        '
        'uxtsbRecargar
        '
        Me.uxtsbRecargar.AutoSize = False
        Me.uxtsbRecargar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbRecargar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbRecargar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbRecargar.Name = "uxtsbRecargar"
        Me.uxtsbRecargar.Size = New System.Drawing.Size(47, 47)
        Me.uxtsbRecargar.Tag = ""
        Me.uxtsbRecargar.Text = "RefrescarGris16"
        Me.uxtsbRecargar.ToolTipText = "Actualizar"
        '
        'uxtsbInicio
        '
        Me.uxtsbInicio.AutoSize = False
        Me.uxtsbInicio.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbInicio.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbInicio.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbInicio.Name = "uxtsbInicio"
        Me.uxtsbInicio.Size = New System.Drawing.Size(47, 47)
        Me.uxtsbInicio.Tag = ""
        Me.uxtsbInicio.Text = "CasaGris16"
        Me.uxtsbInicio.ToolTipText = "Inicio"
        '
        'uxtsbCancelar
        '
        Me.uxtsbCancelar.AutoSize = False
        Me.uxtsbCancelar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbCancelar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbCancelar.Name = "uxtsbCancelar"
        Me.uxtsbCancelar.Size = New System.Drawing.Size(47, 47)
        Me.uxtsbCancelar.Tag = ""
        Me.uxtsbCancelar.Text = "CancelarGris16"
        Me.uxtsbCancelar.ToolTipText = "Detener"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 30)
        '
        'uxtsTexto
        '
        Me.uxtsTexto.AutoSize = False
        Me.uxtsTexto.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxtsTexto.Margin = New System.Windows.Forms.Padding(15, 0, 1, 0)
        Me.uxtsTexto.Name = "uxtsTexto"
        Me.uxtsTexto.Size = New System.Drawing.Size(450, 25)
        Me.uxtsTexto.Text = "http://www.google.com" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ControlNavegador
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxwbNavegador)
        Me.Controls.Add(Me.uxtsNavegador)
        Me.Name = "ControlNavegador"
        Me.Size = New System.Drawing.Size(731, 351)
        Me.Tag = "ControlNavegador"
        Me.uxtsNavegador.ResumeLayout(False)
        Me.uxtsNavegador.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxwbNavegador As System.Windows.Forms.WebBrowser
    Friend WithEvents uxtsNavegador As System.Windows.Forms.ToolStrip
    Friend WithEvents uxtsbAtras As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtsbAdelante As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtsbRecargar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtsbInicio As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtsbCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents uxtsTexto As System.Windows.Forms.ToolStripTextBox

End Class
