' Acts as the control panel's background window, holding a tabs control in the right pane of a
' split container. Whenever it gains focus or moves, it sends itself behind other windows. A
' minimize is undone so it stays shown as a backdrop.
Imports Recursos.Comun
Imports Recursos.Declaraciones

Public Class FondoPanelDeControlForm
    Inherits Recursos.Comun.ControlUX.GalvaraForm
    Private mySolapasPanelDeControl As SolapasPanelDeControl
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' The tabs control is built in code, not by the designer, and docked to fill Panel2 so it
        ' follows the splitter and form size.
        mySolapasPanelDeControl = New SolapasPanelDeControl()
        mySolapasPanelDeControl.Location = New System.Drawing.Point(0, 0)
        mySolapasPanelDeControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxSplitContainer.Panel2.Controls.Add(mySolapasPanelDeControl)

        Me.AcopladoAControl = True
    End Sub
    Private Sub PanelDeControlForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub
    Private Sub PanelDeControlForm_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        Me.SendToBack()
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Private Sub PanelDeControlForm_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Move
        Me.SendToBack()
    End Sub

    Private Sub PanelDeControlForm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If (Me.WindowState = FormWindowState.Minimized) Then
            ' Restoring to Normal keeps the backdrop from ever staying minimized.
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub
End Class
