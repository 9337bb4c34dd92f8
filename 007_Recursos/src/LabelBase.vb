Imports System.ComponentModel
Imports Recursos.Comun.ControlUX
Imports System.Windows.Forms

''' <summary>
''' Hidden from the toolbox. Derived controls place their input inside uxpnlControles.
''' </summary>
<ToolboxItem(False)> _
Public Class LabelBase
    Inherits System.Windows.Forms.UserControl
    Implements Recursos.Comun.ControlUX.IControlModificacion, Recursos.Comun.ControlUX.IControlMantenerDatos, Recursos.Comun.ControlUX.IControlBorrable

#Region "Enumerados"
    ''' <summary>
    ''' Horizontal puts the caption beside the panel. Vertical puts it above the panel.
    ''' </summary>
    Public Enum EstiloControl
        Horizontal = 0
        Vertical = 1
    End Enum

    ''' <summary>
    ''' Web shows the caption inside the panel as a hint until the control gets focus.
    ''' </summary>
    Public Enum EstiloControlEtiqueta
        Clasico = 0
        Web = 1
    End Enum
#End Region

#Region "Variables de control de estilo"
    'Controles
    Protected WithEvents myParentControl As Control
    Protected WithEvents myForm As Recursos.Comun.ControlUX.GalvaraForm
    Protected bCargado As Boolean
    ''' <summary>
    ''' Added to the recorded panel X. It is not the distance from the caption.
    ''' </summary>
    Protected iMargenPanelControles As Integer

    'Control
    Protected sNombreCampo As String
    Protected sNombreParametro As String
    Protected iEstiloControl As EstiloControl = EstiloControl.Horizontal
    Protected iEstiloControlEtiqueta As EstiloControlEtiqueta = EstiloControlEtiqueta.Clasico
    Private myToolTip As ToolTip
#End Region

#Region "Variables privadas"
    'Variables de seguimiento del estilo
    Private bCargadoSizeInicial, bCargadoSizeInicialPanelControles, bCargadoLocationInicialEtiqueta, bCargadoLocationInicialPanelControles As Boolean

    Private bDevolverNulos As Boolean

    'Generar parámetros
    Private bGenerarParametros As Boolean = True

    'Generar filtrado
    Private bGenerarCadenaFiltrado As Boolean = True

    'CheckBox
    Private mySizeCheckBoxAnterior As Size

    'Declaraciones CalculaAlturaPadre
    Private iMargenPanelControlesAnterior As Integer

    'Variables de control de estilo
    Private mySize As Size
    ''' <summary>
    ''' These fields hold the designed layout, each captured from the first change event. The style
    ''' code measures from them rather than from the current bounds.
    ''' </summary>
    Private myLocationEtiqueta As Point
    Private myLocationPanelControles As Point
    Private mySizePanelControles As Size

    'Modificar
    Private bAutoCubrir As Boolean = True
    Private bAutoGuardar As Boolean = True
    Private bIgnorarBorrarValor As Boolean

    'Mantener datos
    Private bIgnorarMantenerDatos As Boolean
    Private bMantenerDatosParaSiguienteRegistro As Boolean = True
    Private myErrorProvider As New ErrorProvider
    Private bIconoErrorProviderCreado As Boolean

    'Seguimiento cambios
    Private bRealizarSeguimientoDeCambios As Boolean = True

#End Region


#Region "Propiedades"
    ''' <summary>Obtiene el formulario en el cual se encuentra el control actual.</summary>
    <Browsable(False), Description("Obtiene el formulario en el cual se encuentra el control actual.")> _
    Public ReadOnly Property Form() As GalvaraForm
        Get
            Return myForm
        End Get
    End Property

    ''' <summary>
    ''' The setter ignores every value. The inherited minimum is changed only from
    ''' LabelBase_SizeChanged.
    ''' </summary>
    <Browsable(True), Description("Obtiene o establece el tamaño que es el límite inferior que System.Windows.Forms.Control.GetPreferredSize(System.Drawing.Size) puede especificar.")> _
    Public Overrides Property MinimumSize() As System.Drawing.Size
        Get
            Return MyBase.MinimumSize
        End Get
        Set(ByVal value As System.Drawing.Size)
            'Al diseñar y establecer un tamaño mínimo menor que el actual hay problemas relativos
            'a esta propiedad (la cual está oculta en las propiedades heredadas de los controles
            'que heredan directamente de esta clase).
        End Set
    End Property

    ''' <summary>Obtiene el control Label asociado.</summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Browsable(True), Description("Obtiene el control Label asociado.")> _
    Public ReadOnly Property Label() As Label Implements IControlModificacion.Label
        Get
            Return Me.uxlblEtiqueta
        End Get
    End Property

    ''' <summary>Obtiene el objeto Panel que contiene los controles específicos del control.</summary>
    <Browsable(False), Description("Obtiene el objeto Panel que contiene los controles específicos del control.")> _
    Public ReadOnly Property PanelControles() As Panel Implements IControlModificacion.PanelControles
        Get
            Return Me.uxpnlControles
        End Get
    End Property

    <Browsable(True), Description("Obtiene o establece el margen que separa el control Label del panel de controles.")> _
    Public Property MargenPanelControles() As Integer Implements IControlModificacion.MargenPanelControles
        Get
            Return iMargenPanelControles
        End Get
        Set(ByVal value As Integer)
            ' In horizontal style, setting the margin moves and resizes the panel at once, using
            ' the recorded panel position.
            iMargenPanelControles = value
            If iEstiloControl = EstiloControl.Horizontal Then
                CalculaPosicionPanelControles()
            End If
        End Set
    End Property

    ''' <summary>Obtiene o establece el nombre del parámetro SQL que se utilizará para cargar o guardar los datos en la base de datos.</summary>
    <Browsable(True), Description("Obtiene o establece el nombre del parámetro SQL que se utilizará para cargar o guardar los datos en la base de datos.")> _
    Public Overridable Property NombreParametro() As String Implements IControlModificacion.NombreParametro
        Get
            Return sNombreParametro
        End Get
        Set(ByVal value As String)
            sNombreParametro = value
        End Set
    End Property

    ''' <summary>Obtiene o establece el nombre del campo devuelto por la consulta que carga el control.</summary>
    <Browsable(True), Description("Obtiene o establece el nombre del campo devuelto por la consulta que carga el control.")> _
    Public Overridable Property NombreCampo() As String Implements IControlModificacion.NombreCampo
        Get
            Return sNombreCampo
        End Get
        Set(ByVal value As String)
            sNombreCampo = value
        End Set
    End Property

    ''' <summary>Obtiene o establece el texto del control.</summary>
    <Browsable(True), Description("Obtiene o establece el texto del control."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property Texto() As String
        Get
            Return uxlblEtiqueta.Text
        End Get
        Set(ByVal value As String)
            uxlblEtiqueta.Text = value
        End Set
    End Property

    ''' <summary>Obtiene o establece el valor del control.</summary>
    <Browsable(False), Description("Obtiene o establece el valor del control."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overridable Property Valor() As Object
        Get
            ' The base class holds no value. Assigning the parameter in the setter only changes
            ' the local copy.
            Return "<No hay valor en la clase base>"
        End Get
        Set(ByVal value As Object)
            value = Nothing
        End Set
    End Property


    ''' <summary>Obtiene el valor del control (para uso interno).</summary>
    <Browsable(False), Description("Obtiene el valor del control (para uso interno)."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Protected Overridable ReadOnly Property ValorInterno() As Object
        Get
            ' Returns empty here, so in the base class the hint always reappears on leaving.
            Return String.Empty
        End Get
    End Property

    ''' <summary>Obtiene o establece si el control devolverá un nulo o un cero cuando se acceda a las propiedades ValorNullableOf.</summary>
    <Browsable(True), Description("Obtiene o establece si el control devolverá un nulo o un cero cuando se acceda a las propiedades ValorNullableOf."), DefaultValue(False)> _
    Public Property DevolverNulos() As Boolean
        Get
            Return bDevolverNulos
        End Get
        Set(ByVal value As Boolean)
            bDevolverNulos = value
        End Set
    End Property

    ''' <summary>Obtiene o establece el estilo del control.</summary>
    <Browsable(True), Description("Obtiene o establece el estilo del control.")> _
    Public Property Estilo() As EstiloControl
        Get
            Return iEstiloControl
        End Get
        Set(ByVal value As EstiloControl)
            If value <> iEstiloControl Then
                iEstiloControl = value
                ' The caption style is re-applied because the web caption's position depends on
                ' where the panel has just moved.
                CambiarEstiloControl()
                CambiarEstiloControlEtiqueta()
            End If
        End Set
    End Property


    ''' <summary>Obtiene o establece el estilo de la etiqueta del control.</summary>
    <Browsable(True), Description("Obtiene o establece el estilo de la etiqueta del control.")> _
    Public Property EstiloEtiqueta() As EstiloControlEtiqueta
        Get
            Return iEstiloControlEtiqueta
        End Get
        Set(ByVal value As EstiloControlEtiqueta)
            If value <> iEstiloControlEtiqueta Then
                iEstiloControlEtiqueta = value
                CambiarEstiloControlEtiqueta()
            End If
        End Set
    End Property

    ''' <summary>Obtiene los enlaces de guardado para conexiones de acceso directo a BB.DD.</summary>
    <Browsable(False), Description("Obtiene los enlaces de guardado para conexiones de acceso directo a BB.DD."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overridable ReadOnly Property Enlaces() As Recursos.Comun.Datos.GestorEnlaces Implements IControlModificacion.Enlaces
        Get
            ' Each call returns a new manager, so nothing added to it is kept between calls.
            Return New Recursos.Comun.Datos.GestorEnlaces()
        End Get
    End Property

    ''' <summary>Obtiene o establece si se cubrirá automáticamente el control cuando está contenido dentro de un formulario de modificación.</summary>
    <Browsable(True), Description("Obtiene o establece si se cubrirá automáticamente el control cuando está contenido dentro de un formulario de modificación."), DefaultValue(True)> _
    Public Property AutoCubrir() As Boolean Implements IControlModificacion.AutoCubrir
        Get
            Return bAutoCubrir
        End Get
        Set(ByVal value As Boolean)
            bAutoCubrir = value
        End Set
    End Property

    ''' <summary>Obtiene o establece si se guardarán automáticamente los datos del control cuando está contenido dentro de un formulario de modificación.</summary>
    <Browsable(True), Description("Obtiene o establece si se guardarán automáticamente los datos del control cuando está contenido dentro de un formulario de modificación."), DefaultValue(True)> _
    Public Property AutoGuardar() As Boolean Implements IControlModificacion.AutoGuardar
        Get
            Return bAutoGuardar
        End Get
        Set(ByVal value As Boolean)
            bAutoGuardar = value
        End Set
    End Property

    ''' <summary>Obtiene o establece si se permitirá borrar el valor del control cuando se llama al método BorrarValor.</summary>
    <Browsable(True), Description("Obtiene o establece si se permitirá borrar el valor del control cuando se llama al método BorrarValor."), DefaultValue(False)> _
    Public Property IgnorarBorrarValor() As Boolean Implements IControlBorrable.IgnorarBorrarValor
        Get
            Return bIgnorarBorrarValor
        End Get
        Set(ByVal value As Boolean)
            bIgnorarBorrarValor = value
        End Set
    End Property

    ''' <summary>Obtiene o establece si se ignorará la funcionalidad de mantener datos para este control.</summary>
    <Browsable(True), Description("Obtiene o establece si se ignorará la funcionalidad de mantener datos para este control."), DefaultValue(False)> _
    Public Property IgnorarMantenerDatos() As Boolean Implements IControlMantenerDatos.IgnorarMantenerDatos
        Get
            Return bIgnorarMantenerDatos
        End Get
        Set(ByVal value As Boolean)
            bIgnorarMantenerDatos = value
        End Set
    End Property

    ''' <summary>Obtiene o establece si se mantendrán los datos cuando el formulario de modificación continúa con el siguiente registro.</summary>
    <Browsable(True), Description("Obtiene o establece si se mantendrán los datos cuando el formulario de modificación continúa con el siguiente registro."), DefaultValue(True)> _
    Public Property MantenerDatosParaSiguienteRegistro() As Boolean Implements IControlMantenerDatos.MantenerDatosParaSiguienteRegistro
        Get
            Return bMantenerDatosParaSiguienteRegistro
        End Get
        Set(ByVal value As Boolean)
            bMantenerDatosParaSiguienteRegistro = value
        End Set
    End Property

    ''' <summary>Obtiene o establece si se realizará el seguimiento de cambios en este control.</summary>
    <Browsable(True), Description("Obtiene o establece si se realizará el seguimiento de cambios en este control."), DefaultValue(True)> _
    Public Property RealizarSeguimientoDeCambios() As Boolean
        Get
            Return bRealizarSeguimientoDeCambios
        End Get
        Set(ByVal value As Boolean)
            bRealizarSeguimientoDeCambios = value
        End Set
    End Property
#End Region

#Region "Procedimientos públicos"

    ''' <summary>
    ''' Runs at most once per successful load, after the form has been found.
    ''' </summary>
    Protected Overridable Sub Cargar()
    End Sub

    Public Sub Inicializacion()
        Try
            ' bCargado is set only after Cargar returns. If Cargar throws, the error is logged and
            ' shown, bCargado stays False, and the next Load or BeforeLoad tries again. The error
            ' provider settings below are skipped on that pass.
            If Not bCargado Then
                'Debemos coger el formulario del control antes de cargarlo,
                'ya que en la carga puede que suceda un fallo o salga un
                'trace y no podamos coger el formulario cuando queramos
                CogerFormulario()
                Cargar()
                bCargado = True
            End If
            ' The icon sits at the bottom right, and the negative padding of -8 pulls it back over
            ' the control's own area.
            Me.myErrorProvider.SetIconAlignment(Me, ErrorIconAlignment.BottomRight)
            Me.myErrorProvider.SetIconPadding(Me, -8)
            Me.myErrorProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
        Catch ex As Exception
            Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
#End Region

#Region "Procedimientos privados"

    Private Sub LabelBase_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BindingContextChanged
        Try
            'Es necesaria esta comprobación adicional a bCargado debido
            'a que con el paso del tiempo el formulario al que pertenezca el control pueda cambiar, no así el BindingContext original
            RemoveHandler Me.BindingContextChanged, AddressOf LabelBase_BindingContextChanged
            If Not Declaraciones.GLOBAL_TiempoDiseno AndAlso Not bCargado Then
                CogerFormulario()
            End If
        Catch
        End Try
    End Sub

    Private Sub LabelBase_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        Try
            RemoveHandler Me.ParentChanged, AddressOf LabelBase_ParentChanged
            ' Only the first parent is recorded, because the handler detaches itself.
            myParentControl = Me.Parent
        Catch
        End Try
    End Sub

    'Detecta si el control puede cargarse en el arranque
    Private Sub myForm_BeforeLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles myForm.BeforeLoad
        Try
            ' myForm is WithEvents, so this handler is attached when CogerFormulario assigns the
            ' form. It then lets Cargar run before the control's own Load.
            RemoveHandler myForm.BeforeLoad, AddressOf myForm_BeforeLoad
            If Not Declaraciones.GLOBAL_TiempoDiseno AndAlso Not bCargado Then
                Inicializacion()
            End If
        Catch
        End Try
    End Sub

    Private Sub LabelBase_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' ResumeDrawing is outside the Try, so drawing resumes even when an exception is
        ' swallowed.
        SuspendDrawing(Me)
        Try
            If Declaraciones.GLOBAL_TiempoDiseno Then
                Me.BackColor = Color.Transparent
                uxlblEtiqueta.BackColor = Color.Transparent
                uxpnlControles.BackColor = Color.Transparent
            End If
            ' The panel layout must be applied before the caption style, because the web caption
            ' is placed from the panel's location.
            CambiarEstiloControl()
            CambiarEstiloControlEtiqueta()
            ' Load and the form's BeforeLoad can both reach this point. bCargado keeps Cargar to a
            ' single run.
            If Not Declaraciones.GLOBAL_TiempoDiseno AndAlso Not bCargado Then
                Inicializacion()
            End If
        Catch
        End Try
        ResumeDrawing(Me)
    End Sub

    Private Sub LabelBase_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Try
            RemoveHandler Me.SizeChanged, AddressOf LabelBase_SizeChanged
            ' Only the first size reported is stored. Its height becomes the minimum height, which
            ' is written through MyBase because this class's MinimumSize setter discards values.
            If Not bCargadoSizeInicial Then
                mySize = Me.Size
                MyBase.MinimumSize = New System.Drawing.Size(MyBase.MinimumSize.Width, mySize.Height)
                bCargadoSizeInicial = True
            End If
        Catch
        End Try
    End Sub

    Private Sub uxlblEtiqueta_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlblEtiqueta.LocationChanged
        Try
            RemoveHandler uxlblEtiqueta.LocationChanged, AddressOf Me.uxlblEtiqueta_LocationChanged
            If Not bCargadoLocationInicialEtiqueta Then
                myLocationEtiqueta = uxlblEtiqueta.Location
                bCargadoLocationInicialEtiqueta = True
            End If
        Catch
        End Try
    End Sub

    Private Sub uxpnlControles_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxpnlControles.LocationChanged
        Try
            RemoveHandler uxpnlControles.LocationChanged, AddressOf Me.uxpnlControles_LocationChanged
            If Not bCargadoLocationInicialPanelControles Then
                myLocationPanelControles = uxpnlControles.Location
                bCargadoLocationInicialPanelControles = True
            End If
        Catch
        End Try
    End Sub

    Private Sub uxpnlControles_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxpnlControles.SizeChanged
        Try
            RemoveHandler uxpnlControles.SizeChanged, AddressOf Me.uxpnlControles_SizeChanged
            If Not bCargadoSizeInicialPanelControles Then
                mySizePanelControles = Me.uxpnlControles.Size
                bCargadoSizeInicialPanelControles = True
            End If
        Catch
        End Try
    End Sub

    Private Sub CalculaPosicionPanelControles()
        ' The panel's X is the first recorded X plus the margin, and its width runs to the
        ' control's right edge. With width 250, recorded X 111 and margin 10, the panel lands at X
        ' 121 with width 129.
        uxpnlControles.Location = New Point(myLocationPanelControles.X + iMargenPanelControles, myLocationPanelControles.Y)
        uxpnlControles.Size = New Size(Me.Size.Width - myLocationPanelControles.X - iMargenPanelControles, uxpnlControles.Size.Height)
    End Sub

    Private Sub CambiarEstiloControl()
        Try
            Select Case iEstiloControl
                Case EstiloControl.Horizontal
                    ' Keeps the gap below the panel that the designed layout had. With the
                    ' designer values (control height 24, panel at Y 0 and 23 high) the gap is 24
                    ' - 0 - 23 = 1, so a control 40 high gets a panel 39 high.
                    uxpnlControles.Size = New Size(uxpnlControles.Size.Width, Me.Size.Height - (mySize.Height() - myLocationPanelControles.Y - mySizePanelControles.Height()))
                    CalculaPosicionPanelControles()
                Case EstiloControl.Vertical
                    ' The Right anchor is dropped while the bounds change and restored afterwards,
                    ' so the anchor is applied to the new bounds.
                    Dim anclajeAnterior As AnchorStyles = uxpnlControles.Anchor
                    uxpnlControles.Anchor = AnchorStyles.Left Or AnchorStyles.Top
                    ' In vertical style the panel sits just under the caption and spans the width
                    ' from the caption's X. With the caption at Y 3 and 13 high, the panel starts at Y 16, and a
                    ' control 40 high leaves it 24 high.
                    uxpnlControles.Size = New Size(Me.Size.Width - myLocationEtiqueta.X, Me.Size.Height - (myLocationEtiqueta.Y + uxlblEtiqueta.Size.Height))
                    uxpnlControles.Location = New Point(myLocationEtiqueta.X, myLocationEtiqueta.Y + uxlblEtiqueta.Size.Height)
                    uxpnlControles.Anchor = anclajeAnterior
            End Select
        Catch
        End Try
    End Sub

    Private Sub CambiarEstiloControlEtiqueta()
        Try
            uxlblEtiqueta.Visible = True
            Select Case iEstiloControlEtiqueta
                Case EstiloControlEtiqueta.Clasico
                    uxlblEtiqueta.BackColor = Me.BackColor
                    uxlblEtiqueta.Location = myLocationEtiqueta
                    uxlblEtiqueta.Font = New System.Drawing.Font(uxlblEtiqueta.Font, FontStyle.Regular)
                Case EstiloControlEtiqueta.Web
                    uxlblEtiqueta.BackColor = CogerColorDeFondoControlModificacion()
                    ' In web style the caption is drawn inside the panel, offset 2 by 4 and in
                    ' front of it, as an italic hint.
                    uxlblEtiqueta.Location = New Point(uxpnlControles.Location.X + 2, uxpnlControles.Location.Y + 4)
                    uxlblEtiqueta.Font = New System.Drawing.Font(uxlblEtiqueta.Font, FontStyle.Italic)
                    uxlblEtiqueta.BringToFront()
            End Select
        Catch
        End Try
    End Sub

    Protected Overridable Sub DetectarGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlblEtiqueta.Click, uxpnlControles.Enter
        Try
            ' Clicking the caption or entering the panel hides the hint and moves focus to the
            ' first child control. It only acts while the hint is visible.
            If Not Declaraciones.GLOBAL_TiempoDiseno AndAlso iEstiloControlEtiqueta = EstiloControlEtiqueta.Web AndAlso uxlblEtiqueta.Visible Then
                uxlblEtiqueta.Visible = False
                uxlblEtiqueta.SendToBack()
                PonerFocoEnControlModificacion()
                MostrarToolTip()
            End If
        Catch
        End Try
    End Sub

    Protected Overridable Sub DetectarLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxpnlControles.Leave
        Try
            ' The hint comes back on leaving only when the internal value is empty, with Nothing
            ' counting as empty.
            If Not Declaraciones.GLOBAL_TiempoDiseno AndAlso iEstiloControlEtiqueta = EstiloControlEtiqueta.Web AndAlso Not uxlblEtiqueta.Visible AndAlso CStr(Recursos.Comun.Datos.IsNullOrNothing(ValorInterno, String.Empty)) = String.Empty Then
                uxlblEtiqueta.BackColor = CogerColorDeFondoControlModificacion()
                uxlblEtiqueta.Visible = True
                uxlblEtiqueta.BringToFront()
                OcultarToolTip()
            End If
        Catch
        End Try
    End Sub

    Protected Sub MostrarToolTip()
        Try
            ' A single ToolTip is created on first use and shows the caption for 8000 ms.
            ' OcultarToolTip hides it.
            If myToolTip Is Nothing Then
                myToolTip = New ToolTip()
            End If
            myToolTip.Show(uxlblEtiqueta.Text, Me, 8000)
        Catch
        End Try
    End Sub

    Protected Sub OcultarToolTip()
        Try
            If myToolTip IsNot Nothing Then
                myToolTip.Hide(Me)
            End If
        Catch
        End Try
    End Sub

    Protected Function CogerColorDeFondoControlModificacion() As Color
        ' The hint uses the first child's background so it blends with the input. With no child,
        ' the background is transparent.
        If uxpnlControles.Controls.Count > 0 Then
            Return uxpnlControles.Controls(0).BackColor
        End If
        Return Color.Transparent
    End Function

    Private Sub PonerFocoEnControlModificacion()
        ' With no child control, focus goes to the panel itself.
        If uxpnlControles.Controls.Count > 0 Then
            uxpnlControles.Controls(0).Focus()
        Else
            uxpnlControles.Focus()
        End If
    End Sub

    'Intenta coger el formulario
    Protected Sub CogerFormulario()
        ' The form is looked up only once. FindForm is tried first and ParentForm is the fallback.
        ' TryCast leaves myForm as Nothing when the form is not a GalvaraForm.
        If myForm Is Nothing Then
            Dim frm As System.Windows.Forms.Form = Me.FindForm()
            If frm Is Nothing Then
                myForm = TryCast(MyBase.ParentForm, GalvaraForm)
            Else
                myForm = TryCast(frm, GalvaraForm)
            End If
        End If
    End Sub
#End Region

#Region "Implementacions de los métodos y propiedades de las interfaces"
    ''' <summary>
    ''' The base class loads nothing from the row.
    ''' </summary>
    Public Overridable Sub PonerValor(ByVal dataRow As System.Data.DataRow) Implements IControlModificacion.PonerValor

    End Sub

    ''' <summary>
    ''' The base class has no value to clear.
    ''' </summary>
    Public Overridable Sub BorrarValor() Implements IControlBorrable.BorrarValor
    End Sub

    Public Sub MostrarAvisoMantenerDatos() Implements IControlMantenerDatos.MostrarAvisoMantenerDatos
        ' The blue-dot icon is converted once and then reused on later calls.
        If Not bIconoErrorProviderCreado Then
            Me.myErrorProvider.Icon = Recursos.Comun.ControlUX.ConvierteBitmapAIcono(CType(Declaraciones.GLOBAL_ResourceManager.GetObject("PuntoAzulAviso16"), Bitmap))
            bIconoErrorProviderCreado = True
        End If
        ' The second argument is the text used when the resource key is not found.
        Me.myErrorProvider.SetError(Me, CogerRecurso("ToolTipMantenerDato", "Se mantendrá este dato al introducir el siguiente registro", System.Reflection.Assembly.GetExecutingAssembly, "Recursos.RecursosGalvara"))
    End Sub

    Public Sub OcultarAvisoMantenerDatos() Implements IControlMantenerDatos.OcultarAvisoMantenerDatos
        ' An empty message clears the icon shown by MostrarAvisoMantenerDatos.
        Me.myErrorProvider.SetError(Me, String.Empty)
    End Sub
#End Region

End Class
