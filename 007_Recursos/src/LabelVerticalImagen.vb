' Provides a composite control built from a group box, a picture box and a vertical label, which
' acts as a selectable tab inside a ContenedorHerramientas. When the cursor enters the group box,
' the current background colour is saved and the highlight colour applied. A 200 ms timer then
' polls the cursor and restores the saved colour once the cursor is no longer over a child
' control. Clicking the label raises DesplegarControl only when an owner is set, and the control
' handles its own event by making itself the owner's EtiquetaActiva. HotTrack connects or
' disconnects the mouse-enter handler and cancels any highlight in progress.
Imports System.ComponentModel
Imports Recursos.Comun.ControlUX

Public Class LabelVerticalImagen

#Region "Atributos privados"

    Private WithEvents myTimer As Timer

    Private myBackColorSeleccionado As Color = Color.NavajoWhite

    Private myBackColorNoSeleccionado As Color

    ''' <summary>
    ''' True by default, matching the Handles clause that connects uxgbx.MouseEnter from the start.
    ''' </summary>
    Private bHotTrack As Boolean = True

    ''' <summary>
    ''' Counts timer ticks since the highlight began; it is reset on each new highlight.
    ''' </summary>
    Private iVecesPasoTimer As Integer

    Private myFormularioAsignado As GalvaraForm

    Private myPropietario As ContenedorHerramientas

    Private myBackColorOriginal As Color

#End Region

#Region "Eventos"

    Public Event DesplegarControl(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region "Propiedades"

    <Browsable(True)> _
    <Description("Obtiene el GroupBox asociado a este control.")> _
    <Category("Varios (otros)")> _
    Public ReadOnly Property GroupBox() As GroupBox
        Get
            Return Me.uxgbx
        End Get
    End Property

    <Browsable(True)> _
    <Description("Obtiene el PictureBox asociado a este control.")> _
    <Category("Varios (otros)")> _
    Public ReadOnly Property PictureBox() As PictureBoxI
        Get
            Return Me.uxPictureBox
        End Get
    End Property

    <Browsable(True)> _
    <Description("Obtiene el LabelVertical asociado a este control.")> _
    <Category("Varios (otros)")> _
    Public ReadOnly Property LabelVertical() As LabelVertical
        Get
            Return Me.uxlbl
        End Get
    End Property

    <Browsable(True)> _
    <Description("Obtiene o establece el color de fondo que se mostrará cuando el usuario sitúa el cursor sobre el control.")> _
    <Category("Varios (otros)")> _
    Public Property BackColorSeleccionado() As Color
        Get
            Return myBackColorSeleccionado
        End Get
        Set(ByVal value As Color)
            myBackColorSeleccionado = value
        End Set
    End Property

    <DefaultValue(True)> _
    <Browsable(True)> _
    <Description("Obtiene o establece si se cambiará la apariencia del control cuando el usuario sitúa el cursor encima.")> _
    <Category("Varios (otros)")> _
    Public Property HotTrack() As Boolean
        Get
            Return Me.bHotTrack
        End Get
        Set(ByVal value As Boolean)
            ' Handlers change only when the value actually flips, so setting the same value twice
            ' has no effect.
            If value AndAlso Not bHotTrack Then
                AddHandler uxgbx.MouseEnter, AddressOf uxgbx_MouseEnter
                If myTimer IsNot Nothing Then
                    AddHandler myTimer.Tick, AddressOf myTimer_Tick
                End If
            ElseIf Not value AndAlso bHotTrack Then
                ' Turning tracking off while highlighted stops the timer, restores the saved
                ' colour and discards the timer so no tick can run afterwards.
                RemoveHandler uxgbx.MouseEnter, AddressOf uxgbx_MouseEnter
                If myTimer IsNot Nothing Then
                    myTimer.Stop()
                    Me.BackColor = myBackColorOriginal
                    myTimer = Nothing
                End If
            End If
            bHotTrack = value
        End Set
    End Property

    <Browsable(False)> _
    <Description("Obtiene o establece el formulario que se mostrará al activarse este control.")> _
    <Category("Varios (otros)")> _
    Public Property FormularioAsignado() As GalvaraForm
        Get
            Return Me.myFormularioAsignado
        End Get
        Set(ByVal value As GalvaraForm)
            myFormularioAsignado = value
        End Set
    End Property

    <Browsable(False)> _
    <Description("Obtiene el contenedor de herramientas al que pertenece este control.")> _
    <Category("Varios (otros)")> _
    Public Property Propietario() As ContenedorHerramientas
        Get
            Return Me.myPropietario
        End Get
        Set(ByVal value As ContenedorHerramientas)
            myPropietario = value
        End Set
    End Property

#End Region

#Region "Métodos privados"

    Private Sub uxgbx_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgbx.MouseEnter
        ' When the control is already highlighted, nothing is done, so the saved original colour
        ' is not overwritten by the highlight colour.
        If Me.BackColor <> myBackColorSeleccionado Then
            myBackColorOriginal = Me.BackColor
            Me.BackColor = myBackColorSeleccionado
            iVecesPasoTimer = 0
            ' Because myTimer is declared WithEvents, assigning a new Timer connects its Tick to
            ' myTimer_Tick through the Handles clause.
            myTimer = New Timer
            myTimer.Interval = 200
            myTimer.Start()
        End If
    End Sub

    Private Sub myTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles myTimer.Tick
        iVecesPasoTimer += 1
        ' The cursor position is converted to this control's client coordinates. Nothing means it
        ' is not over any child, so the highlight ends.
        If Me.GetChildAtPoint(Me.PointToClient(MousePosition)) Is Nothing Then
            Me.BackColor = myBackColorOriginal
            myTimer.Stop()
            myTimer = Nothing
        End If
    End Sub

    Private Sub uxlbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxlbl.Click
        ' Without an owner there is nothing to activate, so no event is raised.
        If myPropietario IsNot Nothing Then
            RaiseEvent DesplegarControl(Me, EventArgs.Empty)

        End If
    End Sub

#End Region

    ''' <summary>
    ''' The control listens to its own event so that raising DesplegarControl also updates the
    ''' owner's active label, in addition to any outside handlers.
    ''' </summary>
    Private Sub LabelVerticalImagen_DesplegarControl(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DesplegarControl
        If myPropietario IsNot Nothing Then
            myPropietario.EtiquetaActiva = Me
        End If
    End Sub
End Class
