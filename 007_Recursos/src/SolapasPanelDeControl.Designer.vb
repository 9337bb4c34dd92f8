<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SolapasPanelDeControl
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
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerEsconderHerramientas = New System.Windows.Forms.Timer(Me.components)
        Me.uxcmsHerramientas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MostrarSiempreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.uxtpNueva = New System.Windows.Forms.TabPage()
        Me.uxbtnCerrarPestana = New System.Windows.Forms.Button()
        Me.uxtsCuadroMando = New System.Windows.Forms.ToolStrip()
        Me.uxBarraGuardar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.uxBarraForm = New System.Windows.Forms.ToolStripButton()
        Me.uxBarraNota = New System.Windows.Forms.ToolStripButton()
        Me.uxBarraNavegador = New System.Windows.Forms.ToolStripButton()
        Me.uxBarraAcceso = New System.Windows.Forms.ToolStripButton()
        Me.uxpbCerrarSolapa = New System.Windows.Forms.PictureBox()
        Me.uxtxtNombreSolapa = New System.Windows.Forms.TextBox()
        Me.uxtabSolapas = New System.Windows.Forms.TabControl()
        Me.uxtpPanel = New System.Windows.Forms.TabPage()
        Me.uxtsHerramientas = New System.Windows.Forms.ToolStrip()
        Me.uxtsbNuevaVentana = New System.Windows.Forms.ToolStripButton()
        Me.uxtsbFormulario = New System.Windows.Forms.ToolStripButton()
        Me.uxtsbNota = New System.Windows.Forms.ToolStripButton()
        Me.uxtsbAccesoDirecto = New System.Windows.Forms.ToolStripButton()
        Me.uxtsbNavegador = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.uxtsbCargar = New System.Windows.Forms.ToolStripButton()
        Me.uxtsbGuardar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.uxtsbLimpiar = New System.Windows.Forms.ToolStripButton()
        Me.uxtsbCascada = New System.Windows.Forms.ToolStripButton()
        Me.uxtsbHorizontal = New System.Windows.Forms.ToolStripButton()
        Me.uxtsbAccesosFilas = New System.Windows.Forms.ToolStripButton()
        Me.uxtsbAccesosColumnas = New System.Windows.Forms.ToolStripButton()
        Me.uxTimerRefrescarDatos = New System.Windows.Forms.Timer(Me.components)
        Me.uxlblNombreSolapa = New System.Windows.Forms.Label()
        Me.uxcmsHerramientas.SuspendLayout()
        Me.uxtpNueva.SuspendLayout()
        Me.uxtsCuadroMando.SuspendLayout()
        CType(Me.uxpbCerrarSolapa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxtabSolapas.SuspendLayout()
        Me.uxtsHerramientas.SuspendLayout()
        Me.SuspendLayout()
        '
        'TimerEsconderHerramientas
        '
        Me.TimerEsconderHerramientas.Interval = 1000
        '
        'uxcmsHerramientas
        '
        Me.uxcmsHerramientas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MostrarSiempreToolStripMenuItem})
        Me.uxcmsHerramientas.Name = "uxcmsHerramientas"
        Me.uxcmsHerramientas.Size = New System.Drawing.Size(162, 26)
        Me.uxcmsHerramientas.Text = "Barra de Herramientas"
        '
        'MostrarSiempreToolStripMenuItem
        '
        Me.MostrarSiempreToolStripMenuItem.Name = "MostrarSiempreToolStripMenuItem"
        Me.MostrarSiempreToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.MostrarSiempreToolStripMenuItem.Text = "Mostrar Siempre"
        '
        'uxtpNueva
        '
        Me.uxtpNueva.BackColor = System.Drawing.SystemColors.Control
        Me.uxtpNueva.Controls.Add(Me.uxbtnCerrarPestana)
        Me.uxtpNueva.Cursor = System.Windows.Forms.Cursors.Default
        Me.uxtpNueva.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxtpNueva.Location = New System.Drawing.Point(4, 22)
        Me.uxtpNueva.Name = "uxtpNueva"
        Me.uxtpNueva.Padding = New System.Windows.Forms.Padding(3)
        Me.uxtpNueva.Size = New System.Drawing.Size(831, 541)
        Me.uxtpNueva.TabIndex = 1
        Me.uxtpNueva.Tag = 0
        Me.uxtpNueva.Text = "    +"
        Me.uxtpNueva.ToolTipText = "Agregar Nueva Solapa"
        '
        'uxbtnCerrarPestana
        '
        Me.uxbtnCerrarPestana.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnCerrarPestana.Location = New System.Drawing.Point(811, -16)
        Me.uxbtnCerrarPestana.Name = "uxbtnCerrarPestana"
        Me.uxbtnCerrarPestana.Size = New System.Drawing.Size(20, 20)
        Me.uxbtnCerrarPestana.TabIndex = 22
        Me.uxbtnCerrarPestana.Text = "X"
        Me.uxbtnCerrarPestana.UseVisualStyleBackColor = True
        Me.uxbtnCerrarPestana.Visible = False
        '
        'uxtsCuadroMando
        '
        Me.uxtsCuadroMando.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtsCuadroMando.BackColor = System.Drawing.Color.Transparent
        Me.uxtsCuadroMando.Dock = System.Windows.Forms.DockStyle.None
        Me.uxtsCuadroMando.GripMargin = New System.Windows.Forms.Padding(0)
        Me.uxtsCuadroMando.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxtsCuadroMando.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxBarraGuardar, Me.ToolStripSeparator3, Me.uxBarraForm, Me.uxBarraNota, Me.uxBarraNavegador, Me.uxBarraAcceso})
        Me.uxtsCuadroMando.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.uxtsCuadroMando.Location = New System.Drawing.Point(811, 0)
        Me.uxtsCuadroMando.Name = "uxtsCuadroMando"
        Me.uxtsCuadroMando.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.uxtsCuadroMando.Size = New System.Drawing.Size(24, 7)
        Me.uxtsCuadroMando.TabIndex = 20
        Me.uxtsCuadroMando.Text = "Herramientas Cuadro de Mando"
        '
        'uxBarraGuardar
        '
        Me.uxBarraGuardar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxBarraGuardar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxBarraGuardar.Name = "uxBarraGuardar"
        Me.uxBarraGuardar.Size = New System.Drawing.Size(23, 4)
        Me.uxBarraGuardar.Text = "ToolStripButton1"
        Me.uxBarraGuardar.ToolTipText = "Guardar Cuadro de Mando"
        Me.uxBarraGuardar.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        Me.ToolStripSeparator3.Visible = False
        '
        'uxBarraForm
        '
        Me.uxBarraForm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxBarraForm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxBarraForm.Name = "uxBarraForm"
        Me.uxBarraForm.Size = New System.Drawing.Size(23, 4)
        Me.uxBarraForm.Text = "ToolStripButton1"
        Me.uxBarraForm.ToolTipText = "Nuevo Formulario"
        Me.uxBarraForm.Visible = False
        '
        'uxBarraNota
        '
        Me.uxBarraNota.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxBarraNota.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxBarraNota.Name = "uxBarraNota"
        Me.uxBarraNota.Size = New System.Drawing.Size(23, 4)
        Me.uxBarraNota.Text = "Nueva Nota"
        Me.uxBarraNota.Visible = False
        '
        'uxBarraNavegador
        '
        Me.uxBarraNavegador.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxBarraNavegador.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxBarraNavegador.Name = "uxBarraNavegador"
        Me.uxBarraNavegador.Size = New System.Drawing.Size(23, 4)
        Me.uxBarraNavegador.Text = "Nuevo Navegador"
        '
        'uxBarraAcceso
        '
        Me.uxBarraAcceso.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxBarraAcceso.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxBarraAcceso.Name = "uxBarraAcceso"
        Me.uxBarraAcceso.Size = New System.Drawing.Size(23, 4)
        Me.uxBarraAcceso.Text = "Nuevo Acceso Directo"
        Me.uxBarraAcceso.Visible = False
        '
        'uxpbCerrarSolapa
        '
        Me.uxpbCerrarSolapa.Location = New System.Drawing.Point(101, 3)
        Me.uxpbCerrarSolapa.Name = "uxpbCerrarSolapa"
        Me.uxpbCerrarSolapa.Size = New System.Drawing.Size(18, 18)
        Me.uxpbCerrarSolapa.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.uxpbCerrarSolapa.TabIndex = 19
        Me.uxpbCerrarSolapa.TabStop = False
        Me.uxpbCerrarSolapa.Tag = "0"
        '
        'uxtxtNombreSolapa
        '
        Me.uxtxtNombreSolapa.Location = New System.Drawing.Point(306, 1)
        Me.uxtxtNombreSolapa.Name = "uxtxtNombreSolapa"
        Me.uxtxtNombreSolapa.Size = New System.Drawing.Size(100, 20)
        Me.uxtxtNombreSolapa.TabIndex = 17
        Me.uxtxtNombreSolapa.Visible = False
        '
        'uxtabSolapas
        '
        Me.uxtabSolapas.Controls.Add(Me.uxtpPanel)
        Me.uxtabSolapas.Controls.Add(Me.uxtpNueva)
        Me.uxtabSolapas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxtabSolapas.ItemSize = New System.Drawing.Size(120, 18)
        Me.uxtabSolapas.Location = New System.Drawing.Point(0, 0)
        Me.uxtabSolapas.Name = "uxtabSolapas"
        Me.uxtabSolapas.SelectedIndex = 0
        Me.uxtabSolapas.Size = New System.Drawing.Size(839, 567)
        Me.uxtabSolapas.TabIndex = 16
        Me.uxtabSolapas.Tag = ""
        '
        'uxtpPanel
        '
        Me.uxtpPanel.BackColor = System.Drawing.SystemColors.Control
        Me.uxtpPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.uxtpPanel.Location = New System.Drawing.Point(4, 22)
        Me.uxtpPanel.Name = "uxtpPanel"
        Me.uxtpPanel.Padding = New System.Windows.Forms.Padding(3)
        Me.uxtpPanel.Size = New System.Drawing.Size(831, 541)
        Me.uxtpPanel.TabIndex = 0
        Me.uxtpPanel.Tag = "0"
        Me.uxtpPanel.Text = "                                    "
        '
        'uxtsHerramientas
        '
        Me.uxtsHerramientas.AutoSize = False
        Me.uxtsHerramientas.Dock = System.Windows.Forms.DockStyle.Left
        Me.uxtsHerramientas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxtsbNuevaVentana, Me.uxtsbFormulario, Me.uxtsbNota, Me.uxtsbAccesoDirecto, Me.uxtsbNavegador, Me.ToolStripSeparator1, Me.uxtsbCargar, Me.uxtsbGuardar, Me.ToolStripSeparator2, Me.uxtsbLimpiar, Me.uxtsbCascada, Me.uxtsbHorizontal, Me.uxtsbAccesosFilas, Me.uxtsbAccesosColumnas})
        Me.uxtsHerramientas.Location = New System.Drawing.Point(0, 0)
        Me.uxtsHerramientas.Name = "uxtsHerramientas"
        Me.uxtsHerramientas.Size = New System.Drawing.Size(80, 567)
        Me.uxtsHerramientas.TabIndex = 21
        Me.uxtsHerramientas.Text = "Herramientas"
        Me.uxtsHerramientas.Visible = False
        '
        'uxtsbNuevaVentana
        '
        Me.uxtsbNuevaVentana.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbNuevaVentana.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbNuevaVentana.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbNuevaVentana.Name = "uxtsbNuevaVentana"
        Me.uxtsbNuevaVentana.Size = New System.Drawing.Size(78, 4)
        Me.uxtsbNuevaVentana.Text = "Nueva Ventana"
        '
        'uxtsbFormulario
        '
        Me.uxtsbFormulario.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbFormulario.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbFormulario.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbFormulario.Name = "uxtsbFormulario"
        Me.uxtsbFormulario.Size = New System.Drawing.Size(78, 4)
        Me.uxtsbFormulario.Text = "Nuevo Formulario"
        '
        'uxtsbNota
        '
        Me.uxtsbNota.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbNota.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbNota.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbNota.Name = "uxtsbNota"
        Me.uxtsbNota.Size = New System.Drawing.Size(78, 4)
        Me.uxtsbNota.Text = "Nueva Nota"
        '
        'uxtsbAccesoDirecto
        '
        Me.uxtsbAccesoDirecto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbAccesoDirecto.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbAccesoDirecto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbAccesoDirecto.Name = "uxtsbAccesoDirecto"
        Me.uxtsbAccesoDirecto.Size = New System.Drawing.Size(78, 4)
        Me.uxtsbAccesoDirecto.Text = "Nuevo Acceso Directo"
        '
        'uxtsbNavegador
        '
        Me.uxtsbNavegador.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbNavegador.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbNavegador.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbNavegador.Name = "uxtsbNavegador"
        Me.uxtsbNavegador.Size = New System.Drawing.Size(78, 4)
        Me.uxtsbNavegador.Text = "Navegador"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(78, 6)
        '
        'uxtsbCargar
        '
        Me.uxtsbCargar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbCargar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbCargar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbCargar.Name = "uxtsbCargar"
        Me.uxtsbCargar.Size = New System.Drawing.Size(78, 4)
        Me.uxtsbCargar.Text = "Cargar Vista"
        '
        'uxtsbGuardar
        '
        Me.uxtsbGuardar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbGuardar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbGuardar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbGuardar.Name = "uxtsbGuardar"
        Me.uxtsbGuardar.Size = New System.Drawing.Size(78, 4)
        Me.uxtsbGuardar.Text = "Guardar Vista"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(78, 6)
        '
        'uxtsbLimpiar
        '
        Me.uxtsbLimpiar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbLimpiar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbLimpiar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbLimpiar.Name = "uxtsbLimpiar"
        Me.uxtsbLimpiar.Size = New System.Drawing.Size(78, 4)
        Me.uxtsbLimpiar.Text = "Limpiar Panel"
        '
        'uxtsbCascada
        '
        Me.uxtsbCascada.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbCascada.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbCascada.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbCascada.Name = "uxtsbCascada"
        Me.uxtsbCascada.Size = New System.Drawing.Size(78, 4)
        Me.uxtsbCascada.Text = "Ordenar paneles en Cascada"
        '
        'uxtsbHorizontal
        '
        Me.uxtsbHorizontal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbHorizontal.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbHorizontal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbHorizontal.Name = "uxtsbHorizontal"
        Me.uxtsbHorizontal.Size = New System.Drawing.Size(78, 4)
        Me.uxtsbHorizontal.Text = "Ordenar Paneles en Horizontal"
        '
        'uxtsbAccesosFilas
        '
        Me.uxtsbAccesosFilas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbAccesosFilas.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbAccesosFilas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbAccesosFilas.Name = "uxtsbAccesosFilas"
        Me.uxtsbAccesosFilas.Size = New System.Drawing.Size(78, 4)
        Me.uxtsbAccesosFilas.Text = "Ordenar Accesos Directos en Filas"
        '
        'uxtsbAccesosColumnas
        '
        Me.uxtsbAccesosColumnas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxtsbAccesosColumnas.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.uxtsbAccesosColumnas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxtsbAccesosColumnas.Name = "uxtsbAccesosColumnas"
        Me.uxtsbAccesosColumnas.Size = New System.Drawing.Size(78, 4)
        Me.uxtsbAccesosColumnas.Text = "Ordenar Accesos Directos en Columnas"
        '
        'uxTimerRefrescarDatos
        '
        Me.uxTimerRefrescarDatos.Enabled = True
        Me.uxTimerRefrescarDatos.Interval = 300000
        '
        'uxlblNombreSolapa
        '
        Me.uxlblNombreSolapa.BackColor = System.Drawing.Color.Transparent
        Me.uxlblNombreSolapa.Location = New System.Drawing.Point(7, 5)
        Me.uxlblNombreSolapa.Name = "uxlblNombreSolapa"
        Me.uxlblNombreSolapa.Size = New System.Drawing.Size(90, 13)
        Me.uxlblNombreSolapa.TabIndex = 22
        Me.uxlblNombreSolapa.Tag = "0"
        Me.uxlblNombreSolapa.Text = "Principal"
        '
        'SolapasPanelDeControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxtsCuadroMando)
        Me.Controls.Add(Me.uxpbCerrarSolapa)
        Me.Controls.Add(Me.uxtxtNombreSolapa)
        Me.Controls.Add(Me.uxlblNombreSolapa)
        Me.Controls.Add(Me.uxtsHerramientas)
        Me.Controls.Add(Me.uxtabSolapas)
        Me.Name = "SolapasPanelDeControl"
        Me.Size = New System.Drawing.Size(839, 567)
        Me.uxcmsHerramientas.ResumeLayout(False)
        Me.uxtpNueva.ResumeLayout(False)
        Me.uxtsCuadroMando.ResumeLayout(False)
        Me.uxtsCuadroMando.PerformLayout()
        CType(Me.uxpbCerrarSolapa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxtabSolapas.ResumeLayout(False)
        Me.uxtsHerramientas.ResumeLayout(False)
        Me.uxtsHerramientas.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TimerEsconderHerramientas As System.Windows.Forms.Timer
    Friend WithEvents uxcmsHerramientas As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MostrarSiempreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uxtpNueva As System.Windows.Forms.TabPage
    Friend WithEvents uxbtnCerrarPestana As System.Windows.Forms.Button
    Friend WithEvents uxtsCuadroMando As System.Windows.Forms.ToolStrip
    Friend WithEvents uxBarraGuardar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents uxBarraForm As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxBarraNota As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxBarraNavegador As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxBarraAcceso As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxpbCerrarSolapa As System.Windows.Forms.PictureBox
    Friend WithEvents uxtxtNombreSolapa As System.Windows.Forms.TextBox
    Friend WithEvents uxtabSolapas As System.Windows.Forms.TabControl
    Friend WithEvents uxtpPanel As System.Windows.Forms.TabPage
    Friend WithEvents uxtsHerramientas As System.Windows.Forms.ToolStrip
    Friend WithEvents uxtsbNuevaVentana As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtsbFormulario As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtsbNota As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtsbAccesoDirecto As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtsbNavegador As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents uxtsbCargar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtsbGuardar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents uxtsbLimpiar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtsbCascada As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtsbHorizontal As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtsbAccesosFilas As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxtsbAccesosColumnas As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxTimerRefrescarDatos As System.Windows.Forms.Timer
    Friend WithEvents uxlblNombreSolapa As System.Windows.Forms.Label

End Class
