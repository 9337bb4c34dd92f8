' Provides typed lists of toolbar-button and tooltip entries that raise events when entries are
' added or removed, a helper that lets the user drag a control's edges to resize it, and a base
' form used across the program. The resize helper listens to one control's mouse events. On each
' move it first paints a highlight for the edge found on the previous move. It then either resizes
' the control while the left button is held or detects the edge under the pointer. The form reads
' localized text from a ResourceManager using keys built from form and control names, sets the
' thread's UI culture at construction, and reports handle creation and destruction to the shared
' open-windows bar.
Imports System.ComponentModel
Imports System.Resources
Imports System.Globalization
Imports System.Threading

Namespace Comun
Partial Public Class ControlUX

#Region "Formulario"

#Region "ToolStripButtonColeccion"
  ''' <summary>
  ''' Typed list of ToolStripButtonRow entries stored in CollectionBase's internal list. Add, Insert
  ''' and Remove raise the matching event after the list has changed. Assigning through Item
  ''' replaces an entry without raising either event.
  ''' </summary>
  Public NotInheritable Class ToolStripButtonColeccion
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' The sender of both events is the row itself, not the collection, so a handler cannot tell
    ''' which collection raised it from the sender alone.
    ''' </summary>
    Public Event ToolStripButtonColeccionRowAdded(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ToolStripButtonColeccionRowDeleted(ByVal sender As Object, ByVal e As System.EventArgs)

    Default Public Property Item(ByVal index As Integer) As ToolStripButtonRow
      Get
        ' An index outside 0 to Count - 1 makes the underlying list throw
        ' ArgumentOutOfRangeException.
        Return CType(List(index), ToolStripButtonRow)
      End Get
      Set(ByVal value As ToolStripButtonRow)
        List(index) = value
      End Set
    End Property

    Public Sub New()
    End Sub

    Public Function Add(ByVal value As ToolStripButtonRow) As Integer
      ' CollectionBase rejects Nothing with ArgumentNullException before anything is stored. The
      ' value returned is the new zero-based position, so the third row added gets 2.
      Dim iIndice As Integer = List.Add(value)
      RaiseEvent ToolStripButtonColeccionRowAdded(value, New System.EventArgs())
      Return iIndice
    End Function

    Public Function Insert(ByVal index As Integer, ByVal value As ToolStripButtonRow) As Integer
      ' The row goes before the entry currently at index and later entries shift up by one; an
      ' index equal to Count appends.
      List.Insert(index, value)
      RaiseEvent ToolStripButtonColeccionRowAdded(value, New System.EventArgs())
    End Function

    Public Function Remove(ByVal value As ToolStripButtonRow) As Integer
      ' CollectionBase throws ArgumentException for a row that is not in the list, so the Deleted
      ' event is raised only after an actual removal.
      List.Remove(value)
      RaiseEvent ToolStripButtonColeccionRowDeleted(value, New System.EventArgs())
    End Function

    Public Sub Sort(ByVal value As ToolStripButtonRow)
      ' Sorting works on InnerList directly, so no Added or Deleted event fires even though
      ' positions change.
      InnerList.Sort(New ComparadorFilas)
    End Sub

    Public Function Contains(ByVal value As ToolStripButtonRow) As Integer
      ' In Visual Basic, CInt(True) is -1, so callers get -1 when the row is present and 0 when it
      ' is absent.
      Return CInt(List.Contains(value))
    End Function

    Public Function IndexOf(ByVal value As ToolStripButtonRow) As Integer
      ' Rows do not override Equals, so matching is by reference: two rows wrapping the same
      ' button are different entries, and a missing row gives -1.
      Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' Orders rows by their button's Text with a culture-sensitive, case-sensitive comparison. A
    ''' row whose Control is Nothing throws NullReferenceException when compared.
    ''' </summary>
    Private NotInheritable Class ComparadorFilas
      Implements IComparer
      Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Return String.Compare(CType(x, ToolStripButtonRow).Control.Text, CType(y, ToolStripButtonRow).Control.Text)
      End Function
    End Class
  End Class
#End Region

#Region "ToolStripButtonRow"
  ''' <summary>
  ''' Holds one ToolStripButton. The parameterless constructor leaves Control empty until it is
  ''' assigned.
  ''' </summary>
  Public NotInheritable Class ToolStripButtonRow
    Private myControl As System.Windows.Forms.ToolStripButton

    Public Property Control() As System.Windows.Forms.ToolStripButton
      Get
        Return myControl
      End Get
      Set(ByVal value As System.Windows.Forms.ToolStripButton)
        myControl = value
      End Set
    End Property

    Public Sub New()
      myControl = Nothing
    End Sub

    Public Sub New(ByVal control As System.Windows.Forms.ToolStripButton)
      myControl = control
    End Sub
  End Class
#End Region

#Region "ToolTipRowColeccion"
  ''' <summary>
  ''' Same list pattern as ToolStripButtonColeccion, with events raised only by Add, Insert and
  ''' Remove, but for ToolTipRow entries sorted by their text.
  ''' </summary>
  Public NotInheritable Class ToolTipRowColeccion
    Inherits System.Collections.CollectionBase

    Public Event ToolTipRowColeccionRowAdded(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ToolTipRowColeccionRowDeleted(ByVal sender As Object, ByVal e As System.EventArgs)

    Default Public Property Item(ByVal index As Integer) As ToolTipRow
      Get
        Return CType(List(index), ToolTipRow)
      End Get
      Set(ByVal value As ToolTipRow)
        List(index) = value
      End Set
    End Property

    Public Sub New()
    End Sub

    Public Function Add(ByVal value As ToolTipRow) As Integer
      Dim iIndice As Integer = List.Add(value)
      RaiseEvent ToolTipRowColeccionRowAdded(value, New System.EventArgs())
      Return iIndice
    End Function

    Public Function Insert(ByVal index As Integer, ByVal value As ToolTipRow) As Integer
      List.Insert(index, value)
      RaiseEvent ToolTipRowColeccionRowAdded(value, New System.EventArgs())
    End Function

    Public Function Remove(ByVal value As ToolTipRow) As Integer
      List.Remove(value)
      RaiseEvent ToolTipRowColeccionRowDeleted(value, New System.EventArgs())
    End Function

    Public Sub Sort(ByVal value As ToolTipRow)
      InnerList.Sort(New ComparadorFilas)
    End Sub

    Public Function Contains(ByVal value As ToolTipRow) As Integer
      Return CInt(List.Contains(value))
    End Function

    Public Function IndexOf(ByVal value As ToolTipRow) As Integer
      Return List.IndexOf(value)
    End Function

    Private NotInheritable Class ComparadorFilas
      Implements IComparer
      Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        ' Compares only Texto, so rows without a control still sort. A Texto of Nothing sorts
        ' before any string.
        Return String.Compare(CType(x, ToolTipRow).Texto, CType(y, ToolTipRow).Texto)
      End Function
    End Class
  End Class
#End Region

#Region "ToolTipRow"
  ''' <summary>
  ''' Pairs a control with the text meant for it. The parameterless constructor starts with no
  ''' control and an empty string.
  ''' </summary>
  Public NotInheritable Class ToolTipRow
    Private myControl As System.Windows.Forms.Control
    Private sTexto As String

    Public Property Control() As System.Windows.Forms.Control
      Get
        Return myControl
      End Get
      Set(ByVal value As System.Windows.Forms.Control)
        myControl = value
      End Set
    End Property

    Public Property Texto() As String
      Get
        Return sTexto
      End Get
      Set(ByVal value As String)
        sTexto = value
      End Set
    End Property

    Public Sub New()
      myControl = Nothing
      sTexto = String.Empty
    End Sub

    Public Sub New(ByVal control As System.Windows.Forms.Control, ByVal texto As String)
      myControl = control
      sTexto = texto
    End Sub
  End Class
#End Region

#Region "ContornoRedimensionable"
  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' Implementa una clase de contorno rectangular iterable por los bordes 
  ''' </summary>
  ''' -----------------------------------------------------------------------------
  Public Class ContornoRedimensionable
    ''' <summary>
    ''' Zone under the pointer. TopLeft is a corner square that moves the control instead of
    ''' resizing it.
    ''' </summary>
    Private Enum TipoBorde
      None = 0
      Right = 1
      Left = 2
      Top = 3
      Bottom = 4
      TopLeft = 5
    End Enum

#Region "Variables privadas"
    ''' <summary>
    ''' WithEvents lets the Handles clauses below follow whatever control is assigned here.
    ''' </summary>
    Private WithEvents myControl As Control
    Private bMouseDown As Boolean = False
    ''' <summary>
    ''' Zone detected on the previous MouseMove. It is not re-evaluated during a drag, so the
    ''' resized edge stays fixed from press to release.
    ''' </summary>
    Private iEdge As TipoBorde = TipoBorde.None
    ''' <summary>
    ''' Width in pixels of the grab band along each edge. The corner square is four times this,
    ''' which is 16 pixels with the default of 4.
    ''' </summary>
    Private iWidth As Integer = 4
    ''' <summary>
    ''' Set once a highlight is painted, so leaving an edge triggers only one full Refresh instead
    ''' of one on every move.
    ''' </summary>
    Private bDrawOutline As Boolean = False
    ''' <summary>
    ''' These four flags gate only the edge tests. The top-left corner test runs before them and
    ''' reads none of them.
    ''' </summary>
    Private bAgarreIzquierda As Boolean = True
    Private bAgarreArriba As Boolean = True
    Private bAgarreDerecha As Boolean = True
    Private bAgarreAbajo As Boolean = True
#End Region

#Region "Constructores"
    ''' <summary>
    ''' All four edges start enabled through the field initializers.
    ''' </summary>
    Public Sub New(ByVal control As Control)
      myControl = control
    End Sub

    Public Sub New(ByVal control As Control, ByVal agarreIzquierda As Boolean, ByVal agarreArriba As Boolean, ByVal agarreDerecha As Boolean, ByVal agarreAbajo As Boolean)
      myControl = control
      bAgarreIzquierda = agarreIzquierda
      bAgarreArriba = agarreArriba
      bAgarreDerecha = agarreDerecha
      bAgarreAbajo = agarreAbajo
    End Sub
#End Region

#Region "Eventos delegados"
    Private Sub myControl_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles myControl.MouseDown
      ' Only the left button arms a drag; other buttons leave the state as it is.
      If e.Button = Windows.Forms.MouseButtons.Left Then
        bMouseDown = True
      End If
    End Sub

    Private Sub myControl_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles myControl.MouseUp
      ' Releasing any button ends the drag.
      bMouseDown = False
    End Sub

    Private Sub myControl_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles myControl.MouseMove
      Dim ctl As Control = CType(sender, Control)
      ' Drawing goes straight onto the control outside its Paint cycle, so the highlight lasts
      ' only until the next repaint. The Graphics object is disposed after the switch.
      Dim g As Graphics = ctl.CreateGraphics()

      ' The highlight uses the zone stored by the previous move because iEdge is updated further
      ' down, so the band appears one move after the pointer enters it.
      Select Case iEdge
        Case TipoBorde.TopLeft
          g.FillRectangle(Brushes.Blue, 0, 0, iWidth * 4, iWidth * 4)
          bDrawOutline = True

        Case TipoBorde.Left
          g.FillRectangle(Brushes.Blue, 0, 0, iWidth, ctl.Height)
          bDrawOutline = True

        Case TipoBorde.Right
          g.FillRectangle(Brushes.Blue, ctl.Width - iWidth, 0, ctl.Width, ctl.Height)
          bDrawOutline = True

        Case TipoBorde.Top
          g.FillRectangle(Brushes.Blue, 0, 0, ctl.Width, iWidth)
          bDrawOutline = True

        Case TipoBorde.Bottom
          g.FillRectangle(Brushes.Blue, 0, ctl.Height - iWidth, ctl.Width, iWidth)
          bDrawOutline = True
        Case TipoBorde.None
          If bDrawOutline Then
            ' Repaints the whole control to erase the blue band drawn earlier.
            ctl.Refresh()
            bDrawOutline = False
          End If
      End Select
      g.Dispose()

      ' While a drag is active, the zone is not re-detected. The pointer can leave the band and
      ' the same edge keeps following it.
      If bMouseDown AndAlso iEdge <> TipoBorde.None Then
        ' Layout is suspended so the control's children are laid out once after the new bounds,
        ' not during the change.
        ctl.SuspendLayout()
        Select Case iEdge
          Case TipoBorde.TopLeft
            ' e.X and e.Y are relative to the control's own top-left corner. With Left 100 and e.X
            ' 5, Left becomes 105, so the control moves with the pointer and keeps its size.
            ctl.SetBounds(ctl.Left + e.X, ctl.Top + e.Y, ctl.Width, ctl.Height)

          Case TipoBorde.Left
            ' Shifting the left side by e.X and shrinking Width by the same amount keeps the right
            ' side still. With e.X of -10, Left drops by 10 and Width grows by 10.
            ctl.SetBounds(ctl.Left + e.X, ctl.Top, ctl.Width - e.X, ctl.Height)

          Case TipoBorde.Right
            ' The expression reduces to e.X, so the new width equals the pointer's horizontal
            ' offset; e.X 250 gives a width of 250.
            ctl.SetBounds(ctl.Left, ctl.Top, ctl.Width - (ctl.Width - e.X), ctl.Height)

          Case TipoBorde.Top
            ' Mirrors the left edge vertically: Top moves by e.Y and Height shrinks by e.Y, so the
            ' bottom stays in place.
            ctl.SetBounds(ctl.Left, ctl.Top + e.Y, ctl.Width, ctl.Height - e.Y)

          Case TipoBorde.Bottom
            ' The new height reduces to e.Y, the pointer's vertical offset inside the control.
            ctl.SetBounds(ctl.Left, ctl.Top, ctl.Width, ctl.Height - (ctl.Height - e.Y))

        End Select
        ctl.ResumeLayout()

      Else
        ' Select Case True takes the first case that holds, so order sets priority: corner, left,
        ' right, top, bottom. With iWidth 4, point (10,10) is the corner and (3,50) is the left
        ' edge.
        Select Case True
          Case e.X <= iWidth * 4 AndAlso _
                e.Y <= iWidth * 4
            ctl.Cursor = Cursors.SizeAll
            iEdge = TipoBorde.TopLeft

          Case e.X <= iWidth AndAlso _
                bAgarreIzquierda
            ctl.Cursor = Cursors.VSplit
            iEdge = TipoBorde.Left

          ' With iWidth 4 on a 200-pixel-wide control, this matches x from 196 to 199, the last
          ' four pixel columns.
          Case e.X > ctl.Width - (iWidth + 1) AndAlso _
                bAgarreDerecha
            ctl.Cursor = Cursors.VSplit
            iEdge = TipoBorde.Right

          Case e.Y <= iWidth AndAlso _
                bAgarreArriba
            ctl.Cursor = Cursors.HSplit
            iEdge = TipoBorde.Top

          Case e.Y > ctl.Height - (iWidth + 1) AndAlso _
                bAgarreAbajo
            ctl.Cursor = Cursors.HSplit
            iEdge = TipoBorde.Bottom

          ' Outside every band the zone returns to None, so the next move erases any highlight.
          Case Else
            ctl.Cursor = Cursors.Default
            iEdge = TipoBorde.None
        End Select
      End If

    End Sub

    ''' <summary>
    ''' Leaving the control resets the cursor and zone and repaints to clear the highlight. A drag
    ''' flag already set stays set.
    ''' </summary>
    Private Sub myControl_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles myControl.MouseLeave
      Dim ctl As Control = CType(sender, Control)

      ctl.Cursor = Cursors.Default
      iEdge = TipoBorde.None
      ctl.Refresh()
    End Sub
#End Region


  End Class
#End Region

#End Region

#Region "Formularios"


#Region "GalvaraForm"
  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' Representa un formulario dentro del proyecto de recursos, la diferencia conlleva tener incorporadde forma 
  ''' nativa un wello de 100% y la capacidad de ser redimensionado.
  ''' </summary>
  ''' -----------------------------------------------------------------------------


  Partial Public Class GalvaraForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writing this public field directly skips the open-windows bar update that the
    ''' AcopladoAControl setter performs.
    ''' </summary>
    Public bAcopladoAControl As Boolean
    ''' <summary>
    ''' Raised by the Tag property on every assignment, even when the value does not change.
    ''' </summary>
    Public Event TagChanged As TagChangedEventHandler
    ''' <summary>
    ''' Created when OpacityFader is set to True and released when it is set to False.
    ''' </summary>
    Private WithEvents myTimer As System.Windows.Forms.Timer
    Private bOpacityFader As Boolean
    Private myToolTip As System.Windows.Forms.ToolTip = New System.Windows.Forms.ToolTip()
    ''' <summary>
    ''' Each form starts with its own empty tooltip collection.
    ''' </summary>
    Private WithEvents myToolTipRowColeccion As Recursos.Comun.ControlUX.ToolTipRowColeccion = New Recursos.Comun.ControlUX.ToolTipRowColeccion()
    Private bAplicarEstilosPersonalizados As Boolean = True


    Private bAgregadoBotonVentana As Boolean
    Private myAssemblyRapidSpell As System.Reflection.Assembly
    Private myRapidSpell As Object
    Private myTypeRapidSpell As Type
    Private bCorrectorOrtograficoInstanciado As Boolean

    Protected myResourceManagerInterfaz As ResourceManager
    Protected myCultureInfo As CultureInfo
    ''' <summary>
    ''' Starts as SinAsignar until Ensamblado is set.
    ''' </summary>
    Protected myEnsamblado As EnsambladoFormulario = EnsambladoFormulario.SinAsignar

#Region "Propiedades"

#Region "OpacityFader"
    ''' <summary>
    ''' establece si el formulario hace o no el efecto de transparencia al perder el foco
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    <Browsable(True), Category("Varios (apariencia)"), DefaultValue(False), Description("Obtiene o establece si el formulario se transparenta progresivamente al perder el foco.")> _
    Public Property OpacityFader() As Boolean
      Get
        Return Me.bOpacityFader
      End Get
      Set(ByVal Value As Boolean)
        Me.bOpacityFader = Value
        ' The handlers are removed before being added, so repeated True assignments never attach
        ' them twice. Removing a handler that is not attached has no effect in Visual Basic.
        If Me.bOpacityFader Then
          ' Each True assignment replaces any timer created before.
          Me.myTimer = New System.Windows.Forms.Timer
          RemoveHandler Me.Deactivate, AddressOf GalvaraForm_Deactivate
          RemoveHandler Me.Activated, AddressOf GalvaraForm_Activate
          AddHandler Me.Deactivate, AddressOf GalvaraForm_Deactivate
          AddHandler Me.Activated, AddressOf GalvaraForm_Activate
        Else
          Me.myTimer = Nothing
          RemoveHandler Me.Deactivate, AddressOf GalvaraForm_Deactivate
          RemoveHandler Me.Activated, AddressOf GalvaraForm_Activate
        End If
      End Set
    End Property
#End Region

#Region "ToolTip"
    <Browsable(False)> _
  Public Property ToolTip() As System.Windows.Forms.ToolTip
      Get
        Return Me.myToolTip
      End Get
      Set(ByVal Value As System.Windows.Forms.ToolTip)
        Me.myToolTip = Value
      End Set
    End Property
#End Region

#Region "ToolTipColeccion"
    ''' -----------------------------------------------------------------------------
    ''' <remarks>
    ''' Se usa DesignerSerializationVisibility.Content para que la propiedad se abra en el IDE.
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <Browsable(True), Category("Varios (apariencia)"), Description("Obtiene o establece los objetos tool tip del formulario."), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property ToolTipColeccion() As Recursos.Comun.ControlUX.ToolTipRowColeccion
      Get
        Return Me.myToolTipRowColeccion
      End Get
      Set(ByVal Value As Recursos.Comun.ControlUX.ToolTipRowColeccion)
        Me.myToolTipRowColeccion = Value
      End Set
    End Property
#End Region

#Region "AplicarEstilosPersonalizados"
    ''' <summary>
    ''' establece si el formulario aplica o no estilos personalizados, ejemplo: botones circuIares, formularios redondeados, 
    ''' formularios con color de cabecera personalizado, etc.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    <Browsable(True), Category("Varios (apariencia)"), Description("Activa o desactiva la apariencia personalizada en este formulario.")> _
    Public Property AplicarEstilosPersonalizados() As Boolean
      Get
        Return Me.bAplicarEstilosPersonalizados
      End Get
      Set(ByVal Value As Boolean)
        ' Only the flag is stored; nothing is restyled at this point.
        Me.bAplicarEstilosPersonalizados = Value

      End Set
    End Property
#End Region

#Region "Tag"
    <Browsable(True), Category("Datos"), Description("Gets or sets the object that contains data about the control.")> _
    Public Overloads Property Tag() As Object
      Get
        Return MyBase.Tag
      End Get
      Set(ByVal Value As Object)
        ' Overloads hides Control.Tag by name. Code that sets Tag through a Form or Control
        ' reference reaches the base property directly, and TagChanged is not raised.
        MyBase.Tag = Value
        RaiseEvent TagChanged(Me, EventArgs.Empty)
      End Set
    End Property
#End Region

#Region "AcopladoAControl"
    <Browsable(False)> _
  Public Property AcopladoAControl() As Boolean
      Get
        Return Me.bAcopladoAControl
      End Get
      Set(ByVal value As Boolean)
        Me.bAcopladoAControl = value
        ' The form's button is removed from the open-windows bar only at run time, when the bar
        ' exists, docking is switched on, a button was added, and the form is an MDI child.
        ' Setting the value back to False does not add the button again.
        If Not Declaraciones.GLOBAL_TiempoDiseno AndAlso _
           Not Declaraciones.GLOBAL_BarraVentanasAbiertas Is Nothing AndAlso _
           Me.bAcopladoAControl AndAlso _
           Me.bAgregadoBotonVentana AndAlso _
           Not Me.MdiParent Is Nothing Then
          Declaraciones.GLOBAL_BarraVentanasAbiertas.QuitarBoton(Me)
        End If
      End Set
    End Property
#End Region

#Region "ResourceManager"
    ''' <summary>
    ''' Backing store for ResourceManager. Every CogerRecurso and PonerRecurso overload reads
    ''' strings from this manager.
    ''' </summary>
    Private myResourceManagerCodigo As System.Resources.ResourceManager

    ''' <summary>
    ''' Obtiene o establece el objeto resourceManager que contiene el string de idioms para el formulario actual
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Public Property ResourceManager() As System.Resources.ResourceManager
      Get
        Return myResourceManagerCodigo
      End Get

      Set(ByVal objNuevoValor As System.Resources.ResourceManager)
        myResourceManagerCodigo = objNuevoValor
      End Set
    End Property
#End Region

#Region "Ensamblado"
    <Browsable(True)> _
    Public Property Ensamblado() As ControlUX.EnsambladoFormulario
      Get
        Return Me.myEnsamblado
      End Get
      Set(ByVal Value As ControlUX.EnsambladoFormulario)
        Me.myEnsamblado = Value
      End Set
    End Property
#End Region

#Region "AgregarBotonVentana"
    ''' <summary>
    ''' Defaults to True for every new form.
    ''' </summary>
    Public Property AgregarBotonVentana() As Boolean = True
#End Region

#End Region

#Region "Metodos del formulario"
    ''' <summary>
    ''' The key is the form name, an underscore and the control name, so form "frmA" and control
    ''' "btnB" give "frmA_btnB". Any exception, such as no manager being assigned, gives an empty
    ''' string. A missing key gives Nothing from GetString.
    ''' </summary>
    Public Function CogerRecurso(ByVal control As Control) As String
      Try
        Return Me.myResourceManagerCodigo.GetString(Me.Name & "_" & control.Name, Me.myCultureInfo)
      Catch
        Return String.Empty
      End Try
    End Function

    Public Function CogerRecurso(ByVal clave As String) As String
      Try
        ' When myCultureInfo is Nothing, GetString falls back to the thread's current UI culture.
        Return Me.myResourceManagerCodigo.GetString(clave, Me.myCultureInfo)
      Catch
        Return String.Empty
      End Try
    End Function

    Public Function CogerRecurso(ByVal clave As String, ByVal valorSiNoEncontrado As String) As String
      Try
        Dim sValor As String = Me.myResourceManagerCodigo.GetString(clave, Me.myCultureInfo)
        ' In Visual Basic, comparing Nothing with String.Empty is True, so a missing key also
        ' returns the fallback. An exception returns an empty string, not the fallback.
        If sValor = String.Empty Then
          Return valorSiNoEncontrado
        Else
          Return sValor
        End If
      Catch
        Return String.Empty
      End Try
    End Function

    Public Sub PonerRecurso(ByVal control As Control)
      Try
        Dim sValor As String = Me.myResourceManagerCodigo.GetString(Me.Name & "_" & control.Name, Me.myCultureInfo)
        ' A missing or empty entry keeps the control's current text, and errors are ignored, so
        ' the control is left unchanged.
        control.Text = IIf((sValor <> String.Empty), sValor, control.Text)
      Catch
      End Try
    End Sub
#End Region

    Public Sub New()
      If Not Declaraciones.GLOBAL_TiempoDiseno AndAlso _
         Declaraciones.GLOBAL_PermitirEscogerIdiomas Then
        ' Changes the UI culture of the whole current thread, not only this form. Later resource
        ' lookups on that thread that pass no explicit culture follow GLOBAL_IdiomaActual.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Declaraciones.GLOBAL_IdiomaActual)
      End If

      ' Double buffering plus user painting inside WM_PAINT reduces flicker; UpdateStyles applies
      ' these styles to the form.
      Me.SetStyle(ControlStyles.DoubleBuffer, True)
      Me.SetStyle(ControlStyles.UserPaint, True)
      Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
      Me.UpdateStyles()

    End Sub


#Region "Eventos"

#Region "HandleCreated"
    Private Sub GalvaraForm_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated
      Try
        ComprobarTiempoDiseno()
        ' Only undocked MDI children at run time are registered with the bar. Exceptions are
        ' swallowed, so a failure in the bar does not interrupt handle creation.
        If Not Declaraciones.GLOBAL_TiempoDiseno AndAlso _
           Not Declaraciones.GLOBAL_BarraVentanasAbiertas Is Nothing AndAlso _
           Not Me.bAcopladoAControl AndAlso _
           Not Me.MdiParent Is Nothing Then
          Declaraciones.GLOBAL_BarraVentanasAbiertas.HandleCreado(Me)
        End If
      Catch
      End Try
    End Sub
#End Region

#Region "HandleDestroyed"
    Private Sub GalvaraForm_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleDestroyed
      Try
        ' Uses the same test as HandleCreated, so the bar gets a matching notification only if
        ' docking and the MDI parent are unchanged between the two events.
        If Not Declaraciones.GLOBAL_TiempoDiseno AndAlso _
           Not Declaraciones.GLOBAL_BarraVentanasAbiertas Is Nothing AndAlso _
           Not Me.bAcopladoAControl AndAlso _
           Not Me.MdiParent Is Nothing Then

          Declaraciones.GLOBAL_BarraVentanasAbiertas.HandleDestruido(Me)
        End If
      Catch
      End Try
    End Sub
#End Region

#End Region

  End Class

#End Region


#End Region

End Class
End Namespace
