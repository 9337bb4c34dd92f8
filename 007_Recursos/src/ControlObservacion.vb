' Shows one observation (user, date, description and picture) as a selectable tile inside a parent
' container. The property setters for user, date, description and picture also write to the
' matching label or picture box, so assigning them refreshes the display. Clicking the tile or any
' of its child controls deselects every sibling with a different IdObservacion and then toggles
' this tile. A double click is passed on as DobleClick. Siblings are cast with DirectCast, so the
' parent must contain only ControlObservacion controls or the click handler throws.
Imports Recursos.Comun

Public Class ControlObservacion

    Dim iIdTipoPropietario As Integer
    Dim iIdPropietario As Integer
    Dim iIdIdentidad As Integer
    Dim sUsuario As String
    Dim dtFeha As Date
    Dim sDescripcion As String
    Dim myImagen As Image
    Dim iIdObservacion As Integer
    Dim ColorActivo As Color = Color.SteelBlue
    ''' <summary>
    ''' The click handler compares BackColor with this colour to tell whether the tile is currently
    ''' selected, so BackColor and Seleccionado must be changed together.
    ''' </summary>
    Dim ColorNoActivo As Color = Comun.ControlUX.EstiloPersonalizadoAplicacion.ColorFondoToolStrip
    Event DobleClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim _Seleccionado As Boolean

    Public Property IdIdentidad() As Integer
        Get
            Return iIdIdentidad
        End Get
        Set(ByVal value As Integer)
            iIdIdentidad = value
        End Set
    End Property
    Public Property Usuario() As String
        Get
            Return sUsuario
        End Get
        Set(ByVal value As String)
            sUsuario = value
            uxlblUsuario.Text = sUsuario
        End Set
    End Property
    Public Property Fecha() As Date
        Get
            Return dtFeha
        End Get
        Set(ByVal value As Date)
            dtFeha = value
            ' CStr formats the date with the current culture's settings, so the label text depends
            ' on the machine's regional configuration.
            uxlblFecha.Text = CStr(dtFeha)
        End Set
    End Property
    Public Property Descripcion() As String
        Get
            Return sDescripcion
        End Get
        Set(ByVal value As String)
            sDescripcion = value
            uxlblDescripcion.Text = sDescripcion
        End Set
    End Property

    Public Property IdTipoPropietario() As Integer
        Get
            Return iIdTipoPropietario
        End Get
        Set(ByVal value As Integer)
            iIdTipoPropietario = value
        End Set
    End Property

    Public Property IdPropietario() As Integer
        Get
            Return iIdPropietario
        End Get
        Set(ByVal value As Integer)
            iIdPropietario = value
        End Set
    End Property

    Public Property Imagen() As Image
        Get
            Return myImagen
        End Get
        Set(ByVal value As Image)
            myImagen = value
            uxpbFoto.Image = value
        End Set
    End Property

    Public Property IdObservacion() As Integer
        Get
            Return iIdObservacion
        End Get
        Set(ByVal value As Integer)
            iIdObservacion = value
        End Set
    End Property

    Public Property Seleccionado() As Boolean
        Get
            Return _Seleccionado
        End Get
        Set(ByVal value As Boolean)
            _Seleccionado = value
        End Set
    End Property


    ''' <summary>
    ''' BackColor keeps the designer default here. If that default differs from ColorNoActivo, the
    ''' first click goes to the Else branch and only sets the unselected colour, so selecting the
    ''' tile takes a second click.
    ''' </summary>
    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
    End Sub

    Public Sub New(ByVal IdIdentidadObservacion As Integer, ByVal UsuarioObservacion As String, ByVal FechaObservacion As Date, ByVal DescripcionObservacion As String, ByVal IdTipoPropietarioObservacion As Integer, ByVal IdPropietarioObservacion As Integer, ByVal ImagenObservacion As Image, ByVal Id As Integer)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()


        IdIdentidad = IdIdentidadObservacion
        Usuario = UsuarioObservacion
        Fecha = FechaObservacion
        Descripcion = DescripcionObservacion
        IdTipoPropietario = IdTipoPropietarioObservacion
        IdPropietario = IdPropietarioObservacion
        Imagen = ImagenObservacion
        IdObservacion = Id
        ' This is set last so the tile starts unselected and the first click selects it.
        Me.BackColor = ColorNoActivo

    End Sub

    Private Sub ControlObservacion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click, uxpbFoto.Click, uxlblUsuario.Click, uxlblDescripcion.Click, uxlblFecha.Click
        For Each xControl As Control In MyBase.Parent.Controls
            ' Only tiles with a different IdObservacion are reset, so a sibling that shares this
            ' id keeps its current colour and selection.
            If DirectCast(xControl, ControlObservacion).IdObservacion <> Me.IdObservacion Then
                xControl.BackColor = ColorNoActivo
                DirectCast(xControl, ControlObservacion).Seleccionado = False
            End If
        Next
        ' Clicking a tile that is already selected deselects it, which leaves no tile selected in
        ' the parent.
        If MyBase.BackColor = ColorNoActivo Then
            MyBase.BackColor = ColorActivo
            Me.Seleccionado = True
        Else
            MyBase.BackColor = ColorNoActivo
            Me.Seleccionado = False
        End If

    End Sub
    Private Sub ControlObservacion_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick, uxpbFoto.DoubleClick, uxlblUsuario.DoubleClick, uxlblDescripcion.DoubleClick, uxlblFecha.DoubleClick

        ' The tile itself is the sender, even when the double click came from one of its labels or
        ' the picture.
        RaiseEvent DobleClick(Me, e)
    End Sub

End Class
