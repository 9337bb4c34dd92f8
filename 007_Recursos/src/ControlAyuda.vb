''' <summary>
''' A help panel that shows a help page in an embedded web browser beneath a title label, with a
''' close picture box. The user moves it by dragging the title and resizes it from its own edges,
''' through routines inherited from ControlBase. A mouse-down on the title stores the press point
''' and current location before mouse-move hands off to the inherited move routine, so drags rely on
''' that order. Enter and Leave swap the background between the selected and deselected colours and
''' keep the selection flag in step. Releasing the mouse clamps the top edge inside the parent, and
''' double-clicking undocks a side-docked panel.
''' </summary>
Public Class ControlAyuda
    Inherits ControlBase

    Dim PosPanelPoint As Point
    Dim IMargen As Integer = 8
    Dim IAnchoMinimo As Integer = 100
    Dim IAltoMinimo As Integer = 100
    Dim BVentanaSelecionada As Boolean = False
    Dim myColorVentanaDeseleccionada As Color = SystemColors.Control
    Dim myColorVentanaSeleccionada As Color = SystemColors.ControlLight
    Dim myURIAyuda As Uri

#Region "Constructores"
    Public Sub New()
        InitializeComponent()
        Redimensionable = True
        Movible = True
        AnimacionActivada = False
        AnchoFijo = False
        AnchoMinimo = 50
        ' The page address is GLOBAL_Ruta with a relative path appended; if that text is not a
        ' valid absolute URI, the Uri constructor throws while the panel is being built.
        uxwbAyuda.Url = New Uri(GLOBAL_Ruta + "/Ayuda/Contenido.html")

    End Sub
#End Region


    ''' <summary>
    ''' The parameterless and handler-shaped versions both run the same inherited mouse-state reset,
    ''' so callers can trigger it with or without event arguments.
    ''' </summary>
    Public Sub ControlMenu_MouseEnterSinParam()
        LimpiarEstadoRaton()
    End Sub

    Public Sub ControlMenu_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)

        LimpiarEstadoRaton()
    End Sub
    Private Sub ControlAyuda_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        uxpbCerrarVentana.Image = My.Resources.RecursosPanelControl.Cerrar
        ' The close picture box is raised in z-order so it stays above its sibling controls and
        ' still receives clicks.
        uxpbCerrarVentana.BringToFront()

      
    End Sub

    Public Property Margen() As Integer
        Get
            Return IMargen
        End Get
        Set(ByVal Value As Integer)
            IMargen = Value
        End Set
    End Property

    Public Property Titulo() As String
        Get
            Return uxlblTitulo.Text
        End Get
        Set(ByVal Value As String)
            uxlblTitulo.Text = Value
        End Set
    End Property

    Public Property VentanaSeleccionada() As Boolean
        Get
            Return BVentanaSelecionada
        End Get
        Set(ByVal Value As Boolean)
            BVentanaSelecionada = Value
        End Set
    End Property

    Public Property NavegadorWeb() As WebBrowser
        Get
            Return uxwbAyuda
        End Get
        Set(ByVal value As WebBrowser)
            uxwbAyuda = value
        End Set
    End Property


    Public Property ColorVentanaSeleccionada() As Color
        Get
            Return myColorVentanaSeleccionada
        End Get
        Set(ByVal Value As Color)
            myColorVentanaSeleccionada = Value
        End Set
    End Property


    Public Property ColorVentanaDeseleccionada() As Color
        Get
            Return myColorVentanaDeseleccionada
        End Get
        Set(ByVal Value As Color)
            myColorVentanaDeseleccionada = Value
        End Set
    End Property

#Region "Movimiento y redimensionado del control. La zona de acción para mover el control se ubica en el borde superior"
    Private Sub uxlblTitulo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxlblTitulo.MouseDown
        ' Moving is switched on only for an undocked panel; while docked, BMovible is left as it
        ' was.
        If Me.Dock = DockStyle.None Then
            BMovible = True
        End If
        ' These values are stored for the inherited move routine that the title's MouseMove calls.
        InicialRatonX = e.X
        InicialRatonY = e.Y
        PosPanelPoint = Me.Location
    End Sub


    Private Sub uxlblTitulo_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxlblTitulo.MouseMove
        MoverControlBase(sender, e)
    End Sub

    Private Sub ControlAyuda_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        Me.BackColor = myColorVentanaSeleccionada
        BVentanaSelecionada = True
    End Sub

    Private Sub ControlAyuda_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        BordesControlBase(sender, e)
    End Sub

    Private Sub ControlAyuda_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If Me.Dock = DockStyle.None Then
            BMovible = True
        End If
        ' The inherited resize call sits between SuspendDrawing and ResumeDrawing on this control,
        ' and the two calls must stay paired around it.
        Comun.ControlUX.SuspendDrawing(Me)
        RedimensionarControlBase(sender, e)
        Comun.ControlUX.ResumeDrawing(Me)
    End Sub

    Private Sub ControlAyuda_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Me.BackColor = myColorVentanaDeseleccionada

        ' Leaving the panel also hides the title edit box if it is showing.
        If uxtxtTitulo.Visible = True Then
            uxtxtTitulo.Visible = False
        End If
        BVentanaSelecionada = False
    End Sub


    Private Sub ControlAyuda_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' With a parent height of 600 and a minimum height of 100, a Top of 550 is pulled back to
        ' 500, and a negative Top becomes 0.
        If Me.Top < 0 Then
            Me.Top = 0
        ElseIf Me.Top > Me.Parent.Height - Me.MinimumSize.Height Then
            Me.Top = Me.Parent.Height - Me.MinimumSize.Height
        End If
    End Sub


    Private Sub ControlMenu_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick
        ' A panel docked left is undocked at Left 100. One docked right, with parent width 800 and
        ' panel width 200, goes to Left 500. Top, bottom and fill docking are left unchanged.
        BMovible = True
        If Me.Dock = DockStyle.Left Then
            Me.Dock = DockStyle.None
            Me.Left = 100

        ElseIf Me.Dock = DockStyle.Right Then
            Me.Dock = DockStyle.None
            Me.Left = Me.Parent.Width - Me.Width - 100

        End If
    End Sub
#End Region


    Private Sub uxlblTitulo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxlblTitulo.MouseUp
        ' The title forwards its MouseUp so that releasing a title drag applies the same top-edge
        ' clamping.
        ControlAyuda_MouseUp(Me, e)
    End Sub


    Private Sub uxpbCerrarVentana_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxpbCerrarVentana.Click
        ' Disposing the panel removes it from its parent and disposes its child controls,
        ' including the browser.
        Me.Dispose()
    End Sub

    Private Sub uxlblTitulo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlblTitulo.MouseEnter
        LimpiarEstadoRaton()
    End Sub


End Class
