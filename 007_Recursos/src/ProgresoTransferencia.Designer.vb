<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Class ProgresoTransferencia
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
        Me.components = New System.ComponentModel.Container()
        Me.uxProgressBar = New System.Windows.Forms.ProgressBar()
        Me.uxlblNombre = New System.Windows.Forms.Label()
        Me.uxlblTamaño = New System.Windows.Forms.Label()
        Me.uxlblFin = New System.Windows.Forms.Label()
        Me.uxlblInicio = New System.Windows.Forms.Label()
        Me.uxPictureBoxIcono = New System.Windows.Forms.PictureBox()
        Me.uxPictureBoxLinea = New System.Windows.Forms.PictureBox()
        Me.uxPictureBoxFlecha = New System.Windows.Forms.PictureBox()
        Me.uxContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.uxToolStripMenuItemAbrirArchivo = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxToolStripMenuItemAbrirCarpetaDestino = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxLinkLabelAbrir = New System.Windows.Forms.LinkLabel()
        Me.uxLinkLabelMostrarCarpeta = New System.Windows.Forms.LinkLabel()
        Me.uxbtnParar = New System.Windows.Forms.Button()
        Me.uxbtnPausar = New System.Windows.Forms.Button()
        Me.uxbtnCancelar = New System.Windows.Forms.Button()
        CType(Me.uxPictureBoxIcono, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxPictureBoxLinea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxPictureBoxFlecha, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxProgressBar
        '
        Me.uxProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxProgressBar.Location = New System.Drawing.Point(78, 1)
        Me.uxProgressBar.Name = "uxProgressBar"
        Me.uxProgressBar.Size = New System.Drawing.Size(163, 20)
        Me.uxProgressBar.TabIndex = 0
        '
        'uxlblNombre
        '
        Me.uxlblNombre.AutoSize = True
        Me.uxlblNombre.Location = New System.Drawing.Point(75, 21)
        Me.uxlblNombre.Name = "uxlblNombre"
        Me.uxlblNombre.Size = New System.Drawing.Size(44, 13)
        Me.uxlblNombre.TabIndex = 1
        Me.uxlblNombre.Text = "Nombre"
        '
        'uxlblTamaño
        '
        Me.uxlblTamaño.AutoSize = True
        Me.uxlblTamaño.Location = New System.Drawing.Point(75, 36)
        Me.uxlblTamaño.Name = "uxlblTamaño"
        Me.uxlblTamaño.Size = New System.Drawing.Size(46, 13)
        Me.uxlblTamaño.TabIndex = 2
        Me.uxlblTamaño.Text = "Tamaño"
        '
        'uxlblFin
        '
        Me.uxlblFin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblFin.AutoSize = True
        Me.uxlblFin.Location = New System.Drawing.Point(280, 36)
        Me.uxlblFin.Name = "uxlblFin"
        Me.uxlblFin.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.uxlblFin.Size = New System.Drawing.Size(34, 13)
        Me.uxlblFin.TabIndex = 3
        Me.uxlblFin.Text = "00:00"
        Me.uxlblFin.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'uxlblInicio
        '
        Me.uxlblInicio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblInicio.AutoSize = True
        Me.uxlblInicio.Location = New System.Drawing.Point(265, 22)
        Me.uxlblInicio.Name = "uxlblInicio"
        Me.uxlblInicio.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.uxlblInicio.Size = New System.Drawing.Size(49, 13)
        Me.uxlblInicio.TabIndex = 4
        Me.uxlblInicio.Text = "00:00:00"
        Me.uxlblInicio.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'uxPictureBoxIcono
        '
        Me.uxPictureBoxIcono.Cursor = System.Windows.Forms.Cursors.Hand
        Me.uxPictureBoxIcono.InitialImage = Nothing
        Me.uxPictureBoxIcono.Location = New System.Drawing.Point(40, 9)
        Me.uxPictureBoxIcono.Name = "uxPictureBoxIcono"
        Me.uxPictureBoxIcono.Size = New System.Drawing.Size(32, 32)
        Me.uxPictureBoxIcono.TabIndex = 5
        Me.uxPictureBoxIcono.TabStop = False
        '
        'uxPictureBoxLinea
        '
        Me.uxPictureBoxLinea.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxPictureBoxLinea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxPictureBoxLinea.Location = New System.Drawing.Point(8, 49)
        Me.uxPictureBoxLinea.Name = "uxPictureBoxLinea"
        Me.uxPictureBoxLinea.Size = New System.Drawing.Size(304, 28)
        Me.uxPictureBoxLinea.TabIndex = 6
        Me.uxPictureBoxLinea.TabStop = False
        '
        'uxPictureBoxFlecha
        '
        Me.uxPictureBoxFlecha.Location = New System.Drawing.Point(7, 9)
        Me.uxPictureBoxFlecha.Name = "uxPictureBoxFlecha"
        Me.uxPictureBoxFlecha.Size = New System.Drawing.Size(32, 32)
        Me.uxPictureBoxFlecha.TabIndex = 7
        Me.uxPictureBoxFlecha.TabStop = False
        '
        'uxContextMenuStrip
        '
        Me.uxContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripMenuItemAbrirArchivo, Me.uxToolStripMenuItemAbrirCarpetaDestino})
        Me.uxContextMenuStrip.Name = "uxContextMenuStrip"
        Me.uxContextMenuStrip.Size = New System.Drawing.Size(178, 48)
        '
        'uxToolStripMenuItemAbrirArchivo
        '
        Me.uxToolStripMenuItemAbrirArchivo.Name = "uxToolStripMenuItemAbrirArchivo"
        Me.uxToolStripMenuItemAbrirArchivo.Size = New System.Drawing.Size(177, 22)
        Me.uxToolStripMenuItemAbrirArchivo.Text = "Abrir archivo"
        '
        'uxToolStripMenuItemAbrirCarpetaDestino
        '
        Me.uxToolStripMenuItemAbrirCarpetaDestino.Name = "uxToolStripMenuItemAbrirCarpetaDestino"
        Me.uxToolStripMenuItemAbrirCarpetaDestino.Size = New System.Drawing.Size(177, 22)
        Me.uxToolStripMenuItemAbrirCarpetaDestino.Text = "Mostrar en carpeta"
        '
        'uxLinkLabelAbrir
        '
        Me.uxLinkLabelAbrir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxLinkLabelAbrir.AutoSize = True
        Me.uxLinkLabelAbrir.Location = New System.Drawing.Point(185, 35)
        Me.uxLinkLabelAbrir.Name = "uxLinkLabelAbrir"
        Me.uxLinkLabelAbrir.Size = New System.Drawing.Size(28, 13)
        Me.uxLinkLabelAbrir.TabIndex = 8
        Me.uxLinkLabelAbrir.TabStop = True
        Me.uxLinkLabelAbrir.Text = "Abrir"
        Me.uxLinkLabelAbrir.Visible = False
        '
        'uxLinkLabelMostrarCarpeta
        '
        Me.uxLinkLabelMostrarCarpeta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxLinkLabelMostrarCarpeta.AutoSize = True
        Me.uxLinkLabelMostrarCarpeta.Location = New System.Drawing.Point(217, 35)
        Me.uxLinkLabelMostrarCarpeta.Name = "uxLinkLabelMostrarCarpeta"
        Me.uxLinkLabelMostrarCarpeta.Size = New System.Drawing.Size(96, 13)
        Me.uxLinkLabelMostrarCarpeta.TabIndex = 9
        Me.uxLinkLabelMostrarCarpeta.TabStop = True
        Me.uxLinkLabelMostrarCarpeta.Text = "Mostrar en carpeta"
        Me.uxLinkLabelMostrarCarpeta.Visible = False
        '
        'uxbtnParar
        '
        Me.uxbtnParar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnParar.Location = New System.Drawing.Point(268, 0)
        Me.uxbtnParar.Name = "uxbtnParar"
        Me.uxbtnParar.Size = New System.Drawing.Size(23, 23)
        Me.uxbtnParar.TabIndex = 10
        Me.uxbtnParar.Tag = "Parar16"
        Me.uxbtnParar.UseVisualStyleBackColor = True
        '
        'uxbtnPausar
        '
        Me.uxbtnPausar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnPausar.Location = New System.Drawing.Point(245, 0)
        Me.uxbtnPausar.Name = "uxbtnPausar"
        Me.uxbtnPausar.Size = New System.Drawing.Size(23, 23)
        Me.uxbtnPausar.TabIndex = 11
        Me.uxbtnPausar.Tag = "Pausar16"
        Me.uxbtnPausar.UseVisualStyleBackColor = True
        '
        'uxbtnCancelar
        '
        Me.uxbtnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnCancelar.Location = New System.Drawing.Point(291, 0)
        Me.uxbtnCancelar.Name = "uxbtnCancelar"
        Me.uxbtnCancelar.Size = New System.Drawing.Size(23, 23)
        Me.uxbtnCancelar.TabIndex = 12
        Me.uxbtnCancelar.Tag = "Volver16"
        Me.uxbtnCancelar.UseVisualStyleBackColor = True
        '
        'ProgresoTransferencia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxbtnCancelar)
        Me.Controls.Add(Me.uxbtnPausar)
        Me.Controls.Add(Me.uxbtnParar)
        Me.Controls.Add(Me.uxPictureBoxFlecha)
        Me.Controls.Add(Me.uxPictureBoxLinea)
        Me.Controls.Add(Me.uxPictureBoxIcono)
        Me.Controls.Add(Me.uxlblInicio)
        Me.Controls.Add(Me.uxProgressBar)
        Me.Controls.Add(Me.uxlblTamaño)
        Me.Controls.Add(Me.uxlblFin)
        Me.Controls.Add(Me.uxlblNombre)
        Me.Controls.Add(Me.uxLinkLabelAbrir)
        Me.Controls.Add(Me.uxLinkLabelMostrarCarpeta)
        Me.Name = "ProgresoTransferencia"
        Me.Size = New System.Drawing.Size(314, 50)
        CType(Me.uxPictureBoxIcono, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxPictureBoxLinea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxPictureBoxFlecha, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents uxlblNombre As System.Windows.Forms.Label
    Friend WithEvents uxlblTamaño As System.Windows.Forms.Label
    Friend WithEvents uxlblFin As System.Windows.Forms.Label
    Friend WithEvents uxlblInicio As System.Windows.Forms.Label
    Friend WithEvents uxPictureBoxIcono As System.Windows.Forms.PictureBox
    Friend WithEvents uxPictureBoxLinea As System.Windows.Forms.PictureBox
    Friend WithEvents uxPictureBoxFlecha As System.Windows.Forms.PictureBox
    Friend WithEvents uxContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents uxToolStripMenuItemAbrirArchivo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxToolStripMenuItemAbrirCarpetaDestino As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxLinkLabelAbrir As System.Windows.Forms.LinkLabel
    Friend WithEvents uxLinkLabelMostrarCarpeta As System.Windows.Forms.LinkLabel
    Friend WithEvents uxbtnParar As System.Windows.Forms.Button
    Friend WithEvents uxbtnPausar As System.Windows.Forms.Button
    Friend WithEvents uxbtnCancelar As System.Windows.Forms.Button

End Class
