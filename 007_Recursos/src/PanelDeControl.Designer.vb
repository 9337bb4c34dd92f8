<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelDeControl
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
        Me.components = New System.ComponentModel.Container()
        Me.uxptbLogoFondo = New PictureBoxI()
        Me.uxOpenFileLogo = New System.Windows.Forms.OpenFileDialog()
        Me.uxColorDialog = New System.Windows.Forms.ColorDialog()
        Me.uxcmsBotonDerecho = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.uxMenuNuevo = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuVentana = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuFormulario = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuNota = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuNavegador = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuAccesoDirecto = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuOrdenar = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuVentanasEnHorizontal = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuVentanasEnCascada = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuAccesosDirectosEnFilas = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuAccesosDirectosEnColumnas = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuCambiarColorDeFondo = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuCambiarLogo = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuLimpiarPanel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.uxMenuCargarConfiguracion = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxMenuGuardarConfiguracion = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.uxptbLogoFondo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxcmsBotonDerecho.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxptbLogoFondo
        '
        Me.uxptbLogoFondo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxptbLogoFondo.BackColor = System.Drawing.Color.Transparent
        Me.uxptbLogoFondo.Image = Nothing
        Me.uxptbLogoFondo.Location = New System.Drawing.Point(459, 438)
        Me.uxptbLogoFondo.Name = "uxptbLogoFondo"
        Me.uxptbLogoFondo.Rotacion = PictureBoxI.TipoRotacion.Ninguna
        Me.uxptbLogoFondo.Size = New System.Drawing.Size(100, 50)
        Me.uxptbLogoFondo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.uxptbLogoFondo.TabIndex = 0
        Me.uxptbLogoFondo.TabStop = False
        Me.uxptbLogoFondo.Volteado = PictureBoxI.TipoVolteado.Ninguno
        '
        'uxOpenFileLogo
        '
        Me.uxOpenFileLogo.FileName = "OpenFileDialog1"
        '
        'uxcmsBotonDerecho
        '
        Me.uxcmsBotonDerecho.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxMenuNuevo, Me.uxMenuOrdenar, Me.uxMenuCambiarColorDeFondo, Me.uxMenuCambiarLogo, Me.uxMenuLimpiarPanel, Me.ToolStripMenuItem1, Me.uxMenuCargarConfiguracion, Me.uxMenuGuardarConfiguracion})
        Me.uxcmsBotonDerecho.Name = "ContextMenuStrip1"
        Me.uxcmsBotonDerecho.Size = New System.Drawing.Size(201, 186)
        '
        'uxMenuNuevo
        '
        Me.uxMenuNuevo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxMenuVentana, Me.uxMenuFormulario, Me.uxMenuNota, Me.uxMenuNavegador, Me.uxMenuAccesoDirecto})
        Me.uxMenuNuevo.Name = "uxMenuNuevo"
        Me.uxMenuNuevo.Size = New System.Drawing.Size(200, 22)
        Me.uxMenuNuevo.Text = "Nuevo"
        '
        'uxMenuVentana
        '
        Me.uxMenuVentana.Name = "uxMenuVentana"
        Me.uxMenuVentana.Size = New System.Drawing.Size(153, 22)
        Me.uxMenuVentana.Text = "Ventana"
        Me.uxMenuVentana.Visible = False
        '
        'uxMenuFormulario
        '
        Me.uxMenuFormulario.Name = "uxMenuFormulario"
        Me.uxMenuFormulario.Size = New System.Drawing.Size(153, 22)
        Me.uxMenuFormulario.Text = "Formulario"
        Me.uxMenuFormulario.Visible = False
        '
        'uxMenuNota
        '
        Me.uxMenuNota.Name = "uxMenuNota"
        Me.uxMenuNota.Size = New System.Drawing.Size(153, 22)
        Me.uxMenuNota.Text = "Nota"
        '
        'uxMenuNavegador
        '
        Me.uxMenuNavegador.Name = "uxMenuNavegador"
        Me.uxMenuNavegador.Size = New System.Drawing.Size(153, 22)
        Me.uxMenuNavegador.Text = "Navegador"
        '
        'uxMenuAccesoDirecto
        '
        Me.uxMenuAccesoDirecto.Name = "uxMenuAccesoDirecto"
        Me.uxMenuAccesoDirecto.Size = New System.Drawing.Size(153, 22)
        Me.uxMenuAccesoDirecto.Text = "Acceso Directo"
        '
        'uxMenuOrdenar
        '
        Me.uxMenuOrdenar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxMenuVentanasEnHorizontal, Me.uxMenuVentanasEnCascada, Me.uxMenuAccesosDirectosEnFilas, Me.uxMenuAccesosDirectosEnColumnas})
        Me.uxMenuOrdenar.Name = "uxMenuOrdenar"
        Me.uxMenuOrdenar.Size = New System.Drawing.Size(200, 22)
        Me.uxMenuOrdenar.Text = "Ordenar"
        '
        'uxMenuVentanasEnHorizontal
        '
        Me.uxMenuVentanasEnHorizontal.Name = "uxMenuVentanasEnHorizontal"
        Me.uxMenuVentanasEnHorizontal.Size = New System.Drawing.Size(235, 22)
        Me.uxMenuVentanasEnHorizontal.Text = "Ventanas en Horizontal"
        '
        'uxMenuVentanasEnCascada
        '
        Me.uxMenuVentanasEnCascada.Name = "uxMenuVentanasEnCascada"
        Me.uxMenuVentanasEnCascada.Size = New System.Drawing.Size(235, 22)
        Me.uxMenuVentanasEnCascada.Text = "Ventanas en Cascada"
        '
        'uxMenuAccesosDirectosEnFilas
        '
        Me.uxMenuAccesosDirectosEnFilas.Name = "uxMenuAccesosDirectosEnFilas"
        Me.uxMenuAccesosDirectosEnFilas.Size = New System.Drawing.Size(235, 22)
        Me.uxMenuAccesosDirectosEnFilas.Text = "Accesos Directos en Filas"
        '
        'uxMenuAccesosDirectosEnColumnas
        '
        Me.uxMenuAccesosDirectosEnColumnas.Name = "uxMenuAccesosDirectosEnColumnas"
        Me.uxMenuAccesosDirectosEnColumnas.Size = New System.Drawing.Size(235, 22)
        Me.uxMenuAccesosDirectosEnColumnas.Text = "Accesos directos en Columnas"
        '
        'uxMenuCambiarColorDeFondo
        '
        Me.uxMenuCambiarColorDeFondo.Name = "uxMenuCambiarColorDeFondo"
        Me.uxMenuCambiarColorDeFondo.Size = New System.Drawing.Size(200, 22)
        Me.uxMenuCambiarColorDeFondo.Text = "Cambiar color de fondo"
        '
        'uxMenuCambiarLogo
        '
        Me.uxMenuCambiarLogo.Name = "uxMenuCambiarLogo"
        Me.uxMenuCambiarLogo.Size = New System.Drawing.Size(200, 22)
        Me.uxMenuCambiarLogo.Text = "Cambiar logo"
        '
        'uxMenuLimpiarPanel
        '
        Me.uxMenuLimpiarPanel.Name = "uxMenuLimpiarPanel"
        Me.uxMenuLimpiarPanel.Size = New System.Drawing.Size(200, 22)
        Me.uxMenuLimpiarPanel.Text = "Limpiar Panel Actual"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(197, 6)
        '
        'uxMenuCargarConfiguracion
        '
        Me.uxMenuCargarConfiguracion.Name = "uxMenuCargarConfiguracion"
        Me.uxMenuCargarConfiguracion.Size = New System.Drawing.Size(200, 22)
        Me.uxMenuCargarConfiguracion.Text = "Cargar Configuración"
        '
        'uxMenuGuardarConfiguracion
        '
        Me.uxMenuGuardarConfiguracion.Name = "uxMenuGuardarConfiguracion"
        Me.uxMenuGuardarConfiguracion.Size = New System.Drawing.Size(200, 22)
        Me.uxMenuGuardarConfiguracion.Text = "Guardar Configuración"
        '
        'PanelDeControl
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Controls.Add(Me.uxptbLogoFondo)
        Me.DoubleBuffered = True
        Me.Name = "PanelDeControl"
        Me.Size = New System.Drawing.Size(661, 511)
        CType(Me.uxptbLogoFondo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxcmsBotonDerecho.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxptbLogoFondo As PictureBoxI
    Friend WithEvents uxOpenFileLogo As System.Windows.Forms.OpenFileDialog
    Friend WithEvents uxColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents uxcmsBotonDerecho As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents uxMenuNuevo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuVentana As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuFormulario As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuNota As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuNavegador As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuAccesoDirecto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuOrdenar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuVentanasEnHorizontal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuVentanasEnCascada As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuAccesosDirectosEnFilas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuAccesosDirectosEnColumnas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuCambiarColorDeFondo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuCambiarLogo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuLimpiarPanel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents uxMenuCargarConfiguracion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxMenuGuardarConfiguracion As System.Windows.Forms.ToolStripMenuItem

End Class
