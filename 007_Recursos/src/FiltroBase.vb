Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.Datos


<System.ComponentModel.ToolboxItem(False)> _
Partial Public Class FiltroBase
    Implements Recursos.Comun.ControlUX.IFiltro

#Region "Constantes"

#End Region

#Region "Variables Locales"
    Protected WithEvents myParentControl As System.Windows.Forms.Control
    Protected WithEvents myForm As Recursos.Comun.ControlUX.GalvaraForm
    ''' <summary>
    ''' Becomes True only after Inicializacion has run Cargar.
    ''' </summary>
    Protected bCargado As Boolean
    Protected iMargenPanelControles As Integer
    Protected sNombreParametro As String

    Private bCargadoSizeInicial As Boolean
    Private bCargadoSizeInicialPanelControles As Boolean
    Private bCargadoLocationInicialPanelControles As Boolean
    Private bDevolverNulos As Boolean
    ''' <summary>
    ''' These defaults must match the DefaultValue(True) attributes of their properties, or the
    ''' designer will serialize wrong values.
    ''' </summary>
    Private bGenerarParametros As Boolean = True
    Private bGenerarCadenaFiltrado As Boolean = True

    ' variables para los redimensionamientos 
    Private mySizeCheckBoxAnterior As Size
    Private iMargenPanelControlesAnterior As Integer
    ''' <summary>
    ''' Baselines for the layout, each captured once from the first event of its kind.
    ''' </summary>
    Private mySize As Size
    Private myLocationPanelControles As Point
    Private mySizePanelControles As Size
    Private iEstiloControl As EstiloControl = EstiloControl.Horizontal
    Private bBusquedaAvanzada As Boolean
#End Region

#Region "Eventos"
    Public Event CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region "Propiedades"

    ''' <summary>
    ''' Obtiene el formulario en el cual se encuentra el control actual.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene el formulario en el cual se encuentra el control actual.")> _
    Public ReadOnly Property Form() As Recursos.Comun.ControlUX.GalvaraForm
        Get
            Return myForm
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el control CheckBox del filtro.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene el control CheckBox del filtro.")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility( _
        System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property CheckBox() As System.Windows.Forms.CheckBox Implements Recursos.Comun.ControlUX.IFiltro.CheckBox
        Get
            Return uxchkFiltro
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el objeto Panel que contiene los controles específicos del filtro.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene el objeto Panel que contiene los controles específicos del filtro.")> _
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property PanelControles() As System.Windows.Forms.Panel Implements Recursos.Comun.ControlUX.IFiltro.PanelControles
        Get
            Return uxpnlControles
        End Get
    End Property

    ''' <summary>
    ''' Obtiene o establece el margen que separa el control CheckBox del panel de controles.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el margen que separa el control CheckBox del panel de controles.")> _
    Public Property MargenPanelControles() As Integer Implements Recursos.Comun.ControlUX.IFiltro.MargenPanelControles
        Get
            Return iMargenPanelControles
        End Get
        Set(ByVal Value As Integer)
            iMargenPanelControles = Value
            ' Moves and resizes the panel immediately when the current Estilo is horizontal.
            If iEstiloControl = EstiloControl.Horizontal Then CalculaPosicionPanelControles()
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el nombre del parámetro que se devolverá en la propiedad Parametros para conexiones de acceso directo a BB.DD.
    ''' </summary>
    ''' <remarks>La propiedad es virtual para permitir añadir a una propiedad existente 
    ''' atributos de compilador en clases derivadas que deseen sobrecargarla.</remarks>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el nombre del parámetro que se devolverá en la propiedad Parametros para conexiones de acceso directo a BB.DD.")> _
    Public Overridable Property NombreParametro() As String
        Get
            Return sNombreParametro
        End Get
        Set(ByVal Value As String)
            sNombreParametro = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene los parámetros de filtro para conexiones de acceso directo a BB.DD.
    ''' </summary>
    ''' <remarks>La propiedad es virtual para permitir añadir a una propiedad existente 
    ''' atributos de compilador en clases derivadas que deseen sobrecargarla.</remarks>
    <System.ComponentModel.Description("Obtiene los parámetros de filtro para conexiones de acceso directo a BB.DD.")> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility( _
    System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property Parametros() As GestorParametros Implements Recursos.Comun.ControlUX.IFiltro.Parametros
        Get
            ' The base filter produces no parameters, so callers must accept Nothing.
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Obtiene la cadena descriptiva de filtrado asociada este filtro.
    ''' </summary>
    ''' <remarks>La propiedad es virtual para permitir añadir a una propiedad existente 
    ''' atributos de compilador en clases derivadas que deseen sobrecargarla.</remarks>
    <System.ComponentModel.Description("Obtiene la cadena descriptiva de filtrado asociada este filtro.")> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility( _
    System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property CadenaFiltrado() As String Implements Recursos.Comun.ControlUX.IFiltro.CadenaFiltrado
        Get
            ' The base filter adds no text to the filter description.
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Obtiene o establece si el filtro está activado.
    ''' </summary>
    ''' <remarks>Cuando vale False, el filtro no se usa en el filtrado.</remarks>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Description("Obtiene o establece si el filtro está activado.")> _
    Public Property Checked() As Boolean
        Get
            ' Reads and writes the checkbox directly, so setting it raises the CheckedChanged
            ' event of this control.
            Return uxchkFiltro.Checked
        End Get
        Set(ByVal Value As Boolean)
            uxchkFiltro.Checked = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el texto del filtro.
    ''' </summary>
    <System.ComponentModel.Description("Obtiene o establece el texto del filtro.")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility( _
        System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property Texto() As String
        Get
            Return uxchkFiltro.Text
        End Get
        Set(ByVal Value As String)
            uxchkFiltro.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el valor del filtro.
    ''' </summary>
    ''' <remarks>La propiedad es virtual para permitir añadir a una propiedad existente 
    ''' atributos de compilador en clases derivadas que deseen sobrecargarla.</remarks>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Obtiene o establece el valor del filtro.")> _
    Public Overridable Property Valor() As Object
        Get
            ' The base returns a text marker, not Nothing, so callers that test for Nothing will
            ' not see an empty value here.
            Return "<No hay valor en la clase base>"
        End Get
        Set(ByVal value As Object)
            value = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si el filtro devolverá un nulo o un cero cuando 
    ''' se acceda a las propiedades ValorNullableOf.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece si el filtro devolverá un nulo o un cero cuando se acceda a las propiedades ValorNullableOf.")> _
    Public Property DevolverNulos() As Boolean
        Get
            Return bDevolverNulos
        End Get
        Set(ByVal Value As Boolean)
            bDevolverNulos = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si el filtro generará parámetros de filtro para conexiones de acceso directo a BB.DD.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece si el filtro generará parámetros de filtro para conexiones de acceso directo a BB.DD.")> _
    Public Property GenerarParametros() As Boolean
        Get
            Return bGenerarParametros
        End Get
        Set(ByVal Value As Boolean)
            bGenerarParametros = Value
        End Set
    End Property


    ''' <summary>
    ''' Obtiene o establece si se generará la cadena descriptiva de filtrado asociada este filtro.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece si se generará la cadena descriptiva de filtrado asociada este filtro.")> _
    Public Property GenerarCadenaFiltrado() As Boolean
        Get
            Return bGenerarCadenaFiltrado
        End Get
        Set(ByVal Value As Boolean)
            bGenerarCadenaFiltrado = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el estilo del filtro.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el estilo del filtro.")> _
    Public Property Estilo() As EstiloControl
        Get
            Return iEstiloControl
        End Get
        Set(ByVal Value As EstiloControl)
            ' Assigning the current style does nothing, so no layout is recalculated.
            If Value <> iEstiloControl Then
                iEstiloControl = Value
                CambiarEstiloControl()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Cuando está establecido en True habilita que el control aparezca en la busqueda avanzada.
    ''' </summary>
    <System.ComponentModel.Category("Varios")> _
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description( _
        "Cuando está establecido en True habilita que el control aparezca en la busqueda avanzada.")> _
    Public Property BusquedaAvanzada() As Boolean
        Get
            Return bBusquedaAvanzada
        End Get
        Set(ByVal Value As Boolean)
            bBusquedaAvanzada = Value
        End Set
    End Property
    Public Enum EstiloControl As Integer
        Horizontal = 0
        Vertical = 1
    End Enum
#End Region

#Region "Métodos"

#Region "Métodos protegidos"

    ''' <summary>
    ''' Override point for derived filters. It runs once at run time and never in the designer.
    ''' </summary>
    Protected Overridable Sub Cargar()
    End Sub

#End Region

#End Region

#Region "Métodos privados"

    ''' <summary>
    ''' Runs at most once, because every caller checks bCargado first. CogerFormulario comes before
    ''' Cargar so that an override of Cargar can already use Form. bCargado is set only after Cargar
    ''' returns, so if Cargar throws, the next Load or BeforeLoad runs it again.
    ''' </summary>
    Private Sub Inicializacion()
        If bBusquedaAvanzada Then
            Me.Visible = False
        End If
        If Not bCargado Then
            CogerFormulario()
            Cargar()
            bCargado = True
        End If

    End Sub

#End Region

#Region "Manejo de eventos"

    Private Sub FiltroBase_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BindingContextChanged
        ' Only the first BindingContextChanged tries to find the form. Getting myForm at this
        ' point attaches the BeforeLoad handler before the form loads.
        RemoveHandler Me.BindingContextChanged, AddressOf FiltroBase_BindingContextChanged

        If Not GLOBAL_TiempoDiseno AndAlso Not bCargado Then
            CogerFormulario()
        End If


    End Sub

    Private Sub FiltroBase_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        ' The handler removes itself, so myParentControl keeps the first parent and is not updated
        ' if the control moves to another parent.
        RemoveHandler Me.ParentChanged, AddressOf FiltroBase_ParentChanged

        myParentControl = Parent

    End Sub

    Private Sub myForm_BeforeLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles myForm.BeforeLoad
        RemoveHandler myForm.BeforeLoad, AddressOf myForm_BeforeLoad

        ' BeforeLoad and this control's own Load both lead here. Whichever comes first initializes
        ' the filter, and bCargado stops the second one.
        If Not GLOBAL_TiempoDiseno AndAlso Not bCargado Then
            Inicializacion()
        End If
    End Sub

    Private Sub FiltroBase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Transparent colours are used in the designer only. At run time the designer colours
        ' stay.
        If GLOBAL_TiempoDiseno Then
            Me.BackColor = System.Drawing.Color.Transparent
            uxchkFiltro.BackColor = System.Drawing.Color.Transparent
            uxpnlControles.BackColor = System.Drawing.Color.Transparent
        End If
        ' Runs on every Load, in the designer as well, so the panel layout follows Estilo and the
        ' current size.
        Me.CambiarEstiloControl()
        If Not GLOBAL_TiempoDiseno AndAlso Not bCargado Then
            Inicializacion()
        End If
    End Sub

    Private Sub FiltroBase_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' The handler removes itself on its first call. mySize therefore keeps the first size the
        ' control receives, and later resizes never change it. MinimumSize then stops the height
        ' from going below that first height.
        RemoveHandler Me.SizeChanged, AddressOf FiltroBase_SizeChanged

        ' Almacenamos el valor inicial del Size una vez ha sido inicializado
        If Not Me.bCargadoSizeInicial Then
            Me.mySize = Me.Size
            'Only the height will be resized
            Me.MinimumSize = New Size(Me.MinimumSize.Width, Me.mySize.Height)
            Me.bCargadoSizeInicial = True
        End If

    End Sub

    Private Sub uxpnlControles_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxpnlControles.LocationChanged
        ' Only the first location of the panel is kept. It is the fixed origin that
        ' CalculaPosicionPanelControles adds the margin to, so changing the margin repeatedly does
        ' not make the panel drift.
        RemoveHandler uxpnlControles.LocationChanged, AddressOf uxpnlControles_LocationChanged

        ' Almacenamos el valor inicial del Size una vez ha sido inicializado
        If Not Me.bCargadoLocationInicialPanelControles Then
            Me.myLocationPanelControles = uxpnlControles.Location
            Me.bCargadoLocationInicialPanelControles = True
        End If

    End Sub

    Private Sub uxpnlControles_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxpnlControles.SizeChanged
        ' Only the first size of the panel is kept. Together with mySize it gives the gap below
        ' the panel that the horizontal layout keeps.
        RemoveHandler uxpnlControles.SizeChanged, AddressOf uxpnlControles_SizeChanged

        ' Almacenamos el valor inicial del Size una vez ha sido inicializado
        If Not Me.bCargadoSizeInicialPanelControles Then
            Me.mySizePanelControles = uxpnlControles.Size
            Me.bCargadoSizeInicialPanelControles = True
        End If

    End Sub

    Private Sub uxchkFiltro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkFiltro.CheckedChanged
        ' el Location del panel de controles no es correcto si está SuspendDrawing
        SuspendDrawing(uxpnlControles)

        ' The sender passed on is the checkbox, not this control. Handlers that change the panel
        ' run while its drawing is suspended.
        RaiseEvent CheckedChanged(uxchkFiltro, e)

        ResumeDrawing(uxpnlControles)
    End Sub

#End Region

#Region "Métodos privados"
    ''' <summary>
    ''' Recalcula la posición del panel de controles con respecto al checkbox en el estilo horizontal
    ''' </summary>
    Private Sub CalculaPosicionPanelControles()
        ' Example: origin X 111, margin 5 and control width 250 give X 116 and width 250 - 111 - 5
        ' = 134. Y always stays at the origin Y.
        uxpnlControles.Location = New Point(Me.myLocationPanelControles.X + iMargenPanelControles, _
                                            myLocationPanelControles.Y)

        uxpnlControles.Size = New Size(Me.Size.Width - myLocationPanelControles.X - Me.iMargenPanelControles, _
                                        uxpnlControles.Size.Height)

    End Sub

    ''' <summary>
    ''' Cambia la disposición del panel de informació con respecto al checkbox 
    ''' </summary>
    Private Sub CambiarEstiloControl()
        Select Case iEstiloControl
            Case EstiloControl.Horizontal
                With uxpnlControles
                    'El panel de controles debe ocupar todo desde el checkbox hasta el final del control
                    'Más todo lo que le ha faltado para llegar anterior mente hasta el final 
                    .Size = New Size(.Size.Width, Me.Size.Height - (Me.mySize.Height - myLocationPanelControles.Y - mySizePanelControles.Height))

                End With
                'cuando se cambia al estilo modo horizontal el texto se desplaza
                CalculaPosicionPanelControles()
            Case EstiloControl.Vertical
                Dim iAnchorsActuales As AnchorStyles

                iAnchorsActuales = uxpnlControles.Anchor

                ' The anchors drop to Left and Top while the bounds change, and the originals are
                ' restored afterwards. The anchor distances are then measured from the new bounds.
                uxpnlControles.Anchor = AnchorStyles.Left Or AnchorStyles.Top

                'El panel de controles debe ocupar verticalmente  todo 
                'lo que queda disponible desde la posición izquierda y superior del texto
                uxpnlControles.Size = New Size(Me.Size.Width, Me.Size.Height - (uxchkFiltro.Location.Y + uxchkFiltro.Size.Height))

                'Siempre está justo debajo del texto
                uxpnlControles.Location = New Point(Me.uxchkFiltro.Location.X, _
                                                        (Me.uxchkFiltro.Location.Y + uxchkFiltro.Size.Height))

                uxpnlControles.Anchor = iAnchorsActuales

        End Select

    End Sub

    Private Sub CogerFormulario()

        Dim myFormOwner As System.Windows.Forms.Form
        ' Once a form is found it is never looked up again. If FindForm returns Nothing, or a form
        ' that is not a GalvaraForm, myForm stays Nothing and a later call tries again.
        If myForm Is Nothing Then

            myFormOwner = Me.FindForm()

            If myFormOwner IsNot Nothing Then
                ' Se coge el formulario
                myForm = TryCast(myFormOwner, Recursos.Comun.ControlUX.GalvaraForm)

            End If

        End If

    End Sub

#End Region
   
End Class
