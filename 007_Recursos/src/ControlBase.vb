''' <summary>
''' Usercontrol que se puede usar para el desarrollo de nuevos controles de usuario. Esta heredado dentro de su código
''' de las propiedades y eventos necesarios para su movimiento y redimensión de tamaño.
''' </summary>
Public Class ControlBase
    'Variables que guarda posición, tamaño y demás
    ''' <summary>
    ''' Especifica si el panel tendrá animación al hacerse visible y cambiar su tamaño y posición
    ''' </summary>
    Private BAnimacionActivada As Boolean = False
    ''' <summary>
    ''' Especifica si el panel se puede redimensionar, haciendo un click donde se cambia el borde del panel.
    ''' </summary>
    Private BRedimensionable As Boolean = False
    ''' <summary>
    ''' Especifica si el panel se puede mover moviendo el raton por él para cambiarlo de posición.
    ''' </summary>
    Protected BMovible As Boolean = False

    Private ITamañoVentanaX As Integer
    Private ITamañoVentanaY As Integer
    Private IPosicionX As Integer
    Private IPosicionY As Integer

    Private PosPanelPoint As Point
    Public InicialRatonX As Integer
    Public InicialRatonY As Integer
    'Movimiento X derecha
    Private CambiandoTamanoXDerecha As Boolean = False
    Private ClickCambiandoTamanoXDerecha As Boolean = False
    'Movimiento X Izquierda
    Private CambiandoTamanoXIzquierda As Boolean = False
    Private ClickCambiandoTamanoXIzquierda As Boolean = False
    'Movimiento XY Izquierda
    Private CambiandoTamanoXYIzquierda As Boolean = False
    Private ClickCambiandoTamanosXYIzquierda As Boolean = False
    Private ultimaPosicionRatonX As Integer = 0
    'Movimiento vertical
    Private CambiandoTamanoY As Boolean = False
    Private ClickCambiandoTamanoY As Boolean = False
    'Movimiento XY
    Private ultimaPosicionRatonY As Integer = 0
    Private CambiandoTamanosXY As Boolean = False
    Private ClickCambiandoTamanosXY As Boolean = False

    ''' <summary>
    ''' Width in pixels of the band along the right, bottom and left edges that counts as a border.
    ''' </summary>
    Private IMargen As Integer = 8 'Tamaño en pixeles para detectar los bordes
    Private IAnchoMinimo As Integer = 100
    Private IAltoMinimo As Integer = 100
    Private IAnchoMaximo As Integer = 9999

    Private idControl As Integer
    Protected BAnchoFijo As Boolean = False

    Private bLanzarEventoRepintado As Boolean = False

    Sub New()

        ' La llamada a InitializeComponent() es necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Public Event AvisoRepintadoPrincipalform()

    ''' <summary>
    ''' Establece el ancho máximo del control. Cuando un control se redimensiona no puede crecer con lo que se establezca.
    ''' </summary>
    ''' <value>Integer con el ancho en píxeles</value>
    ''' <returns>Primer valor reproducible del código, normalmente 9999</returns>
    Public Property AnchoMaximo() As Integer
        Get
            Return Me.IAnchoMaximo
        End Get
        Set(value As Integer)
            ' No check that AnchoMinimo is below AnchoMaximo; if it is not, no width step passes
            ' the strict bounds and width resizing does nothing.
            Me.IAnchoMaximo = value
        End Set
    End Property

    ''' <summary>
    ''' Establece si el usuario puede cambiar el ancho del control utilizando el ratón. Se utiliza por ejemplo
    ''' cuando la propiedad Dock está establecida a control.
    ''' </summary>
    ''' <value>Boolean, establecido a verdadero si se desea que el control tenga el ancho fijo y no se pueda modificar</value>
    ''' <returns>Boolean a verdadero cuando el ancho del control está fijo y se establece corresponden los bordes anchura fija</returns>
    Public Property AnchoFijo() As Boolean
        Get
            Return Me.BAnchoFijo
        End Get
        Set(value As Boolean)
            Me.BAnchoFijo = value
        End Set
    End Property

    Public Property IdControlBase() As Integer
        Get
            Return Me.idControl
        End Get
        Set(value As Integer)
            Me.idControl = value
        End Set
    End Property

    ''' <summary>
    ''' Establece el ancho mínimo que el panel tendrá cuando se redimensione.
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer has el ancho mínimo en Píxeles</returns>
    Public Property AnchoMinimo() As Integer
        Get
            Return Me.IAnchoMinimo
        End Get
        Set(value As Integer)
            Me.IAnchoMinimo = value
        End Set
    End Property

    ''' <summary>
    ''' Establece el alto mínimo que el panel tendrá cuando se redimensione.
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer con el alto mínimo en Píxeles</returns>
    Public Property AltoMinimo() As Integer
        Get
            Return Me.IAltoMinimo
        End Get
        Set(value As Integer)
            Me.IAltoMinimo = value
        End Set
    End Property

    ''' <summary>
    ''' Establece si el usuario puede mover el controlador de la ventana con el ratón.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean, se establecerá a verdadero cuando se desea que se pueda mover el controlador de usuario con el ratón.</returns>
    ''' <remarks>
    ''' Si se va a usar en la propiedad Dock no se debería establecer como movible,
    ''' si ya que el Dock dejaría de funcionar.
    ''' </remarks>
    Public Property Movible() As Boolean
        Get
            Return Me.BMovible
        End Get
        Set(value As Boolean)
            Me.BMovible = value
        End Set
    End Property

    ''' <summary>
    ''' Establece si el usuario puede redimensionar el controlador de usario con el ratón.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean, se establecerá a verdadero cuando se desee que se pueda redimensionar el controlador de usuario con el ratón.</returns>
    Public Property Redimensionable() As Boolean
        Get
            Return Me.BRedimensionable
        End Get
        Set(value As Boolean)
            Me.BRedimensionable = value
        End Set
    End Property

    ''' <summary>
    ''' Establece si el controlador de usuario tendrá animación a la hora de cargarse y decargarse.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Booleano, se establecerá a verdadero cuando se desee que el controlador tenga animación al iniciarse y descargarse.</returns>
    Public Property AnimacionActivada() As Boolean
        Get
            Return Me.BAnimacionActivada
        End Get
        Set(value As Boolean)
            Me.BAnimacionActivada = value
        End Set
    End Property

    Private Sub ControlBase_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Me.BAnimacionActivada Then
            'Iniciar la animación
            Me.ITamañoVentanaX = Me.Width
            Me.ITamañoVentanaY = Me.Height

            Me.IPosicionX = Me.Location.X
            Me.IPosicionY = Me.Location.Y

            ' Moves the top-left corner to the centre of the final rectangle so Timer1_Tick opens
            ' the panel outwards from there. CInt rounds a .5 to even: a 395-wide panel at X=0
            ' starts at X=198.
            Me.Location = New Point(CInt(Me.IPosicionX + Me.Width / 2), CInt(Me.IPosicionY + Me.Height / 2))
            Me.Width = 10
            Me.Height = 10

            Me.Timer1.Enabled = True
            Me.Timer1.Start()
        End If
    End Sub

    ''' <summary>
    ''' Each 30 ms tick adds 60 px to each dimension still short and moves that side back 30 px to
    ''' keep the centre. Example: 395 wide from 10 takes 7 ticks (10+7*60=430). Width and height
    ''' finish independently; the one done first stops moving.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If Me.Width < Me.ITamañoVentanaX Then
            Me.Width = Me.Width + 60
            Me.Location = New Point(Me.Location.X - 30, Me.Location.Y)
        End If
        If Me.Height < Me.ITamañoVentanaY Then
            Me.Height = Me.Height + 60
            Me.Location = New Point(Me.Location.X, Me.Location.Y - 30)
        End If

        ' The overshoot is undone by restoring the saved size and position. If the animated panel
        ' has passed the left or top edge of its parent, that coordinate is set to 0 instead of
        ' the saved one.
        If Me.Width >= Me.ITamañoVentanaX And Me.Height >= Me.ITamañoVentanaY Then
            Me.Timer1.Stop()
            Me.Timer1.Enabled = False
            Me.Width = Me.ITamañoVentanaX
            Me.Height = Me.ITamañoVentanaY
            If Me.Left < 0 Then
                Me.Left = 0
            Else
                Me.Left = Me.IPosicionX
            End If
            If Me.Top < 0 Then
                Me.Top = 0
            Else
                Me.Top = Me.IPosicionY
            End If
        End If

    End Sub

    Private Sub ControlBase_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.Focus()
            'Guardamos posición del ratón e incial y del panel
            Me.InicialRatonX = e.X
            Me.InicialRatonY = e.Y
            ' Saved even when BMovible is off, because left-edge resizing also measures from
            ' InicialRatonX and PosPanelPoint.
            Me.PosPanelPoint = Me.Location
            If BRedimensionable Then
                ' A press away from every border leaves the resize flags off, so the same press
                ' can still drag the panel. When several hover flags are set, the first branch
                ' below wins.
                If Not (CambiandoTamanosXY Or CambiandoTamanoXIzquierda Or CambiandoTamanoXDerecha Or CambiandoTamanoY Or CambiandoTamanoXYIzquierda) Then
                    Exit Sub
                End If

                'si estáactivo el movimiento en las 2 coordenadas
                If CambiandoTamanosXY Then
                    ClickCambiandoTamanosXY = True
                    Me.ultimaPosicionRatonX = e.X
                    Me.ultimaPosicionRatonY = e.Y
                    'si estáactivo el movimiento en Largo
                ElseIf CambiandoTamanoXDerecha Then
                    ClickCambiandoTamanoXDerecha = True
                    Me.ultimaPosicionRatonX = e.X
                    'si estáactivo el movimiento en el lado izquierdo
                ElseIf CambiandoTamanoXIzquierda Then
                    ClickCambiandoTamanoXIzquierda = True
                    Me.ultimaPosicionRatonX = e.X
                    'si estáactivo el movimiento en el largo 
                ElseIf CambiandoTamanoY Then
                    ClickCambiandoTamanoY = True
                    Me.ultimaPosicionRatonY = e.Y
                ElseIf CambiandoTamanoXYIzquierda Then
                    'cuando hacemos click se activa/desactiva Click
                    ClickCambiandoTamanosXYIzquierda = True
                    Me.ultimaPosicionRatonX = e.X
                    Me.ultimaPosicionRatonY = e.Y
                End If
            End If
        End If
    End Sub

    Private Sub ControlBase_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp
        ' Raised before LimpiarEstadoRaton, and only if a width change happened while docked left;
        ' the flag is cleared so the next drag starts fresh.
        If bLanzarEventoRepintado Then
            RaiseEvent AvisoRepintadoPrincipalform()
            bLanzarEventoRepintado = False
        End If
        'Cuando soltamos el cursor dejamos que se quitee
        LimpiarEstadoRaton()
    End Sub

    ''' <summary>
    ''' Realiza el cambio de tamaño del control teniendo en cuenta el clic con el ratón.
    ''' </summary>
    ''' <param name="e">Variable de tipo MouseEventArgs de la captura del evento</param>
    Private Sub CambiarTamano(e As System.Windows.Forms.MouseEventArgs)
        'solo si redimencionable es true
        If BRedimensionable Then
            If Not (ClickCambiandoTamanoXDerecha Or ClickCambiandoTamanoXIzquierda Or ClickCambiandoTamanoY Or ClickCambiandoTamanosXY Or ClickCambiandoTamanosXYIzquierda) Then
                Exit Sub
            End If

            'si estáactivo el cambio de tamaño en las 2 coordenadas
            If ClickCambiandoTamanosXY Then
                CambiarTamanoXDerecha(e)
                CambiarTamanoY(e)
            ElseIf ClickCambiandoTamanosXYIzquierda Then
                CambiarTamanoXIzquierda(e)
                CambiarTamanoY(e)
            ElseIf ClickCambiandoTamanoXDerecha Then
                'si estáactivo el cambio de tamaño en la coord X ancho derecha
                CambiarTamanoXDerecha(e)
            ElseIf ClickCambiandoTamanoXIzquierda Then
                'si estáactivo el cambio de tamaño en la coord X ancho Izquierda
                CambiarTamanoXIzquierda(e)
            ElseIf ClickCambiandoTamanoY Then
                'si estáactivo el cambio de tamaño en la coord Y largo
                CambiarTamanoY(e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A width step is accepted only when strictly between AnchoMinimo and AnchoMaximo, so the
    ''' width never becomes exactly either bound. A step that would cross a bound is dropped, not
    ''' clamped, and ultimaPosicionRatonX keeps its old value, so the next delta is measured from
    ''' the last accepted position. Example: width 105, minimum 100, mouse 10 px left gives 95 and
    ''' nothing changes.
    ''' </summary>
    Private Sub CambiarTamanoXDerecha(e As System.Windows.Forms.MouseEventArgs)
        'calculamos el posible nuevo ancho derecha
        Dim w As Integer = Me.Width + (e.X - ultimaPosicionRatonX)
        'si el panel no es mayor o menor que las limitaciones
        If w > Me.AnchoMinimo AndAlso w < Me.AnchoMaximo Then
            Me.Width = w
            'redefinimos la última posición del ratón para calcular la siguiente
            Me.ultimaPosicionRatonX = e.X
            ' The notification is deferred to MouseUp so AvisoRepintadoPrincipalform fires once
            ' per drag instead of on every step.
            If Me.Dock = DockStyle.Left Then
                'Si el control esta pegado a la izquierda hay que mover los elementos de las ventanas
                bLanzarEventoRepintado = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The left edge measures from InicialRatonX, not the last position. e.X is relative to the
    ''' panel, and the panel moves with the edge, so the grab point comes back under the cursor
    ''' after each accepted step. Example: grabbed at x=3, the mouse is seen at x=-7, so the width
    ''' grows by 10 and the panel moves 10 left.
    ''' </summary>
    Private Sub CambiarTamanoXIzquierda(e As System.Windows.Forms.MouseEventArgs)
        'calculamos el posible nuevo ancho Izquierda
        Dim w As Integer = Me.Width + (Me.InicialRatonX - e.X)
        'si el panel no es mayor o menor que las limitaciones
        If w > Me.AnchoMinimo AndAlso w < Me.AnchoMaximo Then
            'redefinimos el ancho del panel
            Me.Width = w
            If ClickCambiandoTamanoXIzquierda Or ClickCambiandoTamanosXYIzquierda Then
                'movemos la posición X del panel, porqúe al cambiar el ancho tb cambia la posición X sino quedaría mal cálculado..
                PosPanelPoint.X = PosPanelPoint.X + (e.X - InicialRatonX)
                'establecemos la nueva posición del panel
                Me.Location = PosPanelPoint
            End If
            'redefinimos la última posición del ratón para calcular la siguiente
            Me.ultimaPosicionRatonX = e.X
            If Me.Dock = DockStyle.Left Then
                'Si el control esta pegado a la izquierda hay que mover los elementos de las ventanas
                bLanzarEventoRepintado = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Height has only a lower bound, strict like the width, and no maximum. A step to AltoMinimo
    ''' or below is dropped and the reference Y is kept.
    ''' </summary>
    Private Sub CambiarTamanoY(e As System.Windows.Forms.MouseEventArgs)
        'calculamos el posible nuevo Alto Y
        Dim h As Integer = Me.Height + (e.Y - ultimaPosicionRatonY)
        'si el panel no es mayor que las limitaciones
        If h > Me.AltoMinimo Then
            'redefinimos el alto del panel
            Me.Height = h
            'redefinimos la última posición del ratón para calcular la siguiente
            Me.ultimaPosicionRatonY = e.Y
        End If
    End Sub

    ''' <summary>
    ''' Sets only the hover flags that a later MouseDown turns into click flags. Border zones are
    ''' IMargen-wide bands along the right, bottom and left edges; the top edge is never a zone.
    ''' Checked in order: bottom-right corner, bottom-left corner, right, bottom, left. Example on a
    ''' 395x450 panel: (390,445) is the corner, (390,200) the right edge, (200,445) the bottom edge.
    ''' </summary>
    Private Sub DetectarBordes(e As System.Windows.Forms.MouseEventArgs)

        'Comprobamos si el panel se puede redimensionar
        If BRedimensionable Then
            'Añadimos condition para resetear el enter del panel para que no se produzcan errores en el manejo del Dock
            If (Math.Abs(e.X - Me.Width) > (IMargen) And Math.Abs(e.Y - Me.Height) > (IMargen)) And e.X > IMargen Then
                ' Leaving every band clears all flags and restores the arrow, so a flag left by an
                ' earlier hover cannot start a resize on the next click.
                Me.LimpiarEstadoRaton()
                Exit Sub
            End If

            CambiandoTamanosXY = False
            CambiandoTamanoXYIzquierda = False
            CambiandoTamanoXDerecha = False
            CambiandoTamanoY = False
            CambiandoTamanoXIzquierda = False
            If Math.Abs(e.X - Me.Width) <= IMargen And Math.Abs(e.Y - Me.Height) <= IMargen Then
                ' With AnchoFijo, every zone that changes the width is ignored; only the bottom
                ' edge still resizes.
                If Not BAnchoFijo Then
                    'Esquina abajo derecha
                    Me.Cursor = Cursors.SizeNWSE
                    'Modificamos el valor, para que se puedan calcular las esquinas una vez que ha pulsado el botón del ratón
                    CambiandoTamanosXY = True
                End If
            ElseIf (e.X <= IMargen) And Math.Abs(e.Y - Me.Height) <= IMargen Then
                If Not BAnchoFijo Then
                    'Esquina abajo izquierda
                    Me.Cursor = Cursors.SizeNESW
                    'Modificamos el valor, para que se puedan calcular las esquinas una vez que ha pulsado el botón del ratón
                    CambiandoTamanoXYIzquierda = True
                End If
            ElseIf Math.Abs(e.X - Me.Width) <= IMargen Then
                If Not BAnchoFijo Then
                    'Borde derecho
                    Me.Cursor = Cursors.SizeWE
                    'Modificamos el valor, para que se puedan calcular las esquinas una vez que ha pulsado el botón del ratón
                    CambiandoTamanoXDerecha = True
                End If
            ElseIf Math.Abs(e.Y - Me.Height) <= IMargen Then
                'Borde inferior
                Me.Cursor = Cursors.SizeNS
                'Modificamos el valor, para que se puedan calcular las esquinas una vez que ha pulsado el botón del ratón                
                CambiandoTamanoY = True
            ElseIf e.X <= IMargen Then
                If Not BAnchoFijo Then
                    'Borde Izquierda
                    Me.Cursor = Cursors.SizeWE
                    'Modificamos el valor, para que se puedan calcular las esquinas una vez que ha pulsado el botón del ratón
                    CambiandoTamanoXIzquierda = True
                End If
            End If
        End If
    End Sub

    Private Sub uxbtnCerrar_MouseMove(sender As Object, e As MouseEventArgs)
        If Me.BRedimensionable Then
            DetectarBordes(e)
        End If
    End Sub

    ''' <summary>
    ''' Runs on every resize to keep the close icon on top of controls added later to Controls,
    ''' which could overlap it as the panel changes size.
    ''' </summary>
    Private Sub ControlBase_Resize(sender As Object, e As System.EventArgs) Handles MyBase.Resize
        'El elemento más importante es el cerrar por lo tanto le situamos encima
        Me.uxpbCerrarVentana.BringToFront()
    End Sub

    Private Sub uxpbCerrarVentana_MouseEnter(sender As Object, e As EventArgs) Handles uxpbCerrarVentana.MouseEnter
        ' The icon inherits the panel's Cursor, so a resize cursor set near the right edge would
        ' otherwise show over it. Clearing the flags also stops a border hover from carrying over.
        LimpiarEstadoRaton()
        Dim pb As PictureBox = CType(sender, PictureBox)
        pb.Image = My.Resources.RecursosPanelControl.Cerrar
    End Sub

    Private Sub uxpbCerrarVentana_MouseLeave(sender As Object, e As EventArgs) Handles uxpbCerrarVentana.MouseLeave
        Dim pb As PictureBox = CType(sender, PictureBox)
        pb.Image = My.Resources.RecursosPanelControl.CerrarGris
    End Sub

    ''' <summary>
    ''' Protected, so only derived classes can attach it, for example to child controls. It brings
    ''' the panel forward and takes focus; start values are stored only when BMovible is set.
    ''' </summary>
    Protected Sub MouseDownControlBase(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            'Ponemos el panel que hace referencia al ratón en primer lugar
            Me.BringToFront()
            'le situamos el focus para que pueda capturar el cursor y no le pase al de abajo
            Me.Focus()

            If BMovible Then
                'Guardamos posición del ratón e incial y del panel
                Me.InicialRatonX = e.X
                Me.InicialRatonY = e.Y
                Me.PosPanelPoint = Me.Location
            End If
        End If
    End Sub

    ''' <summary>
    ''' InicialRatonX and e must come from the same sender, or the offsets don't match. A press
    ''' without movement reports the start point, which is skipped as a zero move.
    ''' </summary>
    Protected Sub MoverControlBase(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'Si no se puede mover el control salimos del procedimiento
        If BMovible Then
            'si no ha cambiado nada (un simple click por ejemplo lo dejamos pasar)
            If InicialRatonX = e.X And InicialRatonY = e.Y Then Exit Sub

            'Si pulsa el botón izquierdo
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' e is relative to the panel, which moves with it, so e.X - InicialRatonX is the
                ' step since the last move and PosPanelPoint accumulates the steps. Example:
                ' grabbed at (20,10), mouse seen at (25,12), so the panel moves 5 right and 2 down
                ' and the grab point is under the cursor again.
                PosPanelPoint.X = PosPanelPoint.X + (e.X - InicialRatonX)
                PosPanelPoint.Y = PosPanelPoint.Y + (e.Y - InicialRatonY)
                'movemos el panel
                Me.Location = PosPanelPoint
            End If
        End If
    End Sub

    ''' <summary>
    ''' While a resize is active, events at the last accepted position are skipped. With no button
    ''' held this only detects borders; with any button held it resizes.
    ''' </summary>
    Protected Sub BordesControlBase(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        'Comprobamos si el panel se puede redimensionar
        If BRedimensionable Then
            'si despúes del click no ha habido movimiento ni en el ancho derecha/izquierda ni en el alto lo dejamos pasar
            If ClickCambiandoTamanoXDerecha And e.X = ultimaPosicionRatonX Then Exit Sub
            If ClickCambiandoTamanoXIzquierda And e.X = ultimaPosicionRatonX Then Exit Sub
            If ClickCambiandoTamanoY And e.Y = ultimaPosicionRatonY Then Exit Sub

            If ClickCambiandoTamanosXY And e.X = ultimaPosicionRatonX And e.Y = ultimaPosicionRatonY Then Exit Sub
            If ClickCambiandoTamanosXYIzquierda And e.X = ultimaPosicionRatonX And e.Y = ultimaPosicionRatonY Then Exit Sub

            If e.Button = Windows.Forms.MouseButtons.None Then
                'Si no hemos pulsado el rato tan solo
                DetectarBordes(e)
            Else
                CambiarTamano(e)
            End If
        End If
    End Sub

    Protected Sub RedimensionarControlBase(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            'Ponemos el panel que hace referencia al ratón en primer lugar
            Me.BringToFront()
            'le situamos el focus para que pueda capturar el cursor y no le pase al de abajo
            Me.Focus()

            If BRedimensionable Then
                ' A press starts a resize only if DetectarBordes set a hover flag first. Here the
                ' bottom-left corner comes second in priority, unlike ControlBase_MouseDown. This
                ' method does not set InicialRatonX or PosPanelPoint, which left-edge resizing
                ' reads.
                If Not (CambiandoTamanosXY Or CambiandoTamanoXIzquierda Or CambiandoTamanoXDerecha Or CambiandoTamanoY Or CambiandoTamanoXYIzquierda) Then
                    Exit Sub
                End If

                'si estáactivo el movimiento en las 2 coordenadas
                If CambiandoTamanosXY Then
                    ClickCambiandoTamanosXY = True
                    Me.ultimaPosicionRatonX = e.X
                    Me.ultimaPosicionRatonY = e.Y
                    'si estáactivo el movimiento en las 2 coordenadas
                ElseIf CambiandoTamanoXYIzquierda Then
                    ClickCambiandoTamanosXYIzquierda = True
                    Me.ultimaPosicionRatonX = e.X
                    Me.ultimaPosicionRatonY = e.Y
                    'si estáactivo el movimiento en Largo
                ElseIf CambiandoTamanoXDerecha Then
                    ClickCambiandoTamanoXDerecha = True
                    Me.ultimaPosicionRatonX = e.X
                    'si estáactivo el movimiento en el lado izquierdo
                ElseIf CambiandoTamanoXIzquierda Then
                    ClickCambiandoTamanoXIzquierda = True
                    Me.ultimaPosicionRatonX = e.X
                    'si estáactivo el movimiento en el largo 
                ElseIf CambiandoTamanoY Then
                    ClickCambiandoTamanoY = True
                    Me.ultimaPosicionRatonY = e.Y
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears the hover and click flags of every zone and the cursor, but not
    ''' bLanzarEventoRepintado, so a pending notification still fires on the next MouseUp.
    ''' </summary>
    Protected Sub LimpiarEstadoRaton()
        'Liberamos los desplazamientos del ratón
        CambiandoTamanoXDerecha = False
        CambiandoTamanoXIzquierda = False
        ClickCambiandoTamanoXDerecha = False
        ClickCambiandoTamanoXIzquierda = False
        CambiandoTamanoY = False
        ClickCambiandoTamanoY = False
        CambiandoTamanosXY = False
        ClickCambiandoTamanosXY = False
        CambiandoTamanoXYIzquierda = False
        ClickCambiandoTamanosXYIzquierda = False
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Only these five click flags route to BordesControlBase. Any other move goes to
    ''' MoverControlBase, which moves the panel only while BMovible is set and the left button is
    ''' held.
    ''' </summary>
    Private Sub ControlBase_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        'si no se está cambiando el tamaño en alguna coordenada, movemos el control
        If Not (ClickCambiandoTamanosXY Or ClickCambiandoTamanoXDerecha Or ClickCambiandoTamanoXIzquierda Or ClickCambiandoTamanoY Or ClickCambiandoTamanosXYIzquierda) Then
            MoverControlBase(sender, e)
        Else
            BordesControlBase(sender, e)
        End If

    End Sub

    Private Sub uxpbCerrarVentana_MouseClick(sender As Object, e As MouseEventArgs) Handles uxpbCerrarVentana.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Disposes the whole panel rather than hiding it; the instance cannot be shown again.
            Me.Dispose()
        End If
    End Sub

End Class
