Imports System.Windows.Forms
Imports System
Partial Public Class BarraVentanasAbiertas
    Private WithEvents myMenuClick As New System.Windows.Forms.ContextMenuStrip
    Private WithEvents myCerrarToolStripMenuItem As New System.Windows.Forms.ToolStripMenuItem
    Private WithEvents myCerrarTodoToolStripMenuItem As New System.Windows.Forms.ToolStripMenuItem
    Private WithEvents myToolStripButton As ToolStripButton

    Public Sub New()
        MyBase.New()
        'myMenuClick

        Me.myMenuClick.Name = "uxMenuClick"
        Me.myMenuClick.Size = New System.Drawing.Size(165, 164)
        Me.myMenuClick.Visible = False
        AddHandler Me.myMenuClick.Closed, AddressOf CerrarMyMenuClick


        'myCerrarToolStripMenuItem

        Me.myCerrarToolStripMenuItem.Name = "uxCerrarToolStripMenuItem"
        Me.myCerrarToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl + F4"
        Me.myCerrarToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.myCerrarToolStripMenuItem.Text = "Cerrar"
        Me.myCerrarToolStripMenuItem.Enabled = False
        Me.myCerrarToolStripMenuItem.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("CheckNoGris16"), System.Drawing.Image)
        AddHandler Me.myCerrarToolStripMenuItem.Click, AddressOf CerrarVentana

        'myCerrarTodoToolStripMenuItem

        Me.myCerrarTodoToolStripMenuItem.Name = "uxCerrarTodoToolStripMenuItem"
        Me.myCerrarTodoToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.myCerrarTodoToolStripMenuItem.Text = "Cerrar Todo"
        Me.myCerrarTodoToolStripMenuItem.Enabled = True
        Me.myCerrarTodoToolStripMenuItem.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("CheckNoGris16"), System.Drawing.Image)
        AddHandler Me.myCerrarTodoToolStripMenuItem.Click, AddressOf CerrarTodasVentanas

        'uxBarraVentanasAbiertas

        Me.myMenuClick.Items.Add(Me.myCerrarToolStripMenuItem)
        Me.myMenuClick.Items.Add(Me.myCerrarTodoToolStripMenuItem)
        Me.ContextMenuStrip = Me.myMenuClick
        Me.ContextMenuStrip.Visible = False
        Me.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden

    End Sub

End Class
