Imports Recursos.Comun
Imports Recursos.Comun.ControlUX

''' <summary>
''' Hereda de NumericUpDown y añade los siguientes puntos a la funcionalidad existente:
''' - Establecer estilos automáticamente
''' - Seleccionar texto completo en foco
''' - Cambiar punto por coma en tiempo de ejecución
''' - Cambiar color de fondo cuando el control obtiene el foco
''' - Un método para borrar el valor del control
''' - Mantener datos activo/no activo
''' - Mostrar/ocultar el aviso de mantener datos
''' </summary>
Public Class NumericUpDownI
    Inherits NumericUpDown
    Implements Comun.ControlUX.IControlBorrable
    Implements Comun.ControlUX.IControlMantenerDatos

    Private WithEvents myParentControl As Control
    Private WithEvents myForm As Form
    Private bCargado As Boolean
    Private myColorFoco As Color = Color.LightCyan
    Private myColorFondoAnterior As Color = MyBase.BackColor
    Private bSeleccionarTodoEnFoco As Boolean
    Private bCambiarPuntoPorComa As Boolean = True
    Private bCambiarColorEnFoco As Boolean
    Private bIgnorarBorrarValor As Boolean
    Private bIgnorarMantenerDatos As Boolean
    Private bMantenerDatosParaSiguienteRegistro As Boolean = True
    Private myErrorProvider As New ErrorProvider()
    Private bIconoErrorProviderCreado As Boolean

    ''' <summary>
    ''' Cuando está establecido en True, se selecciona todo el texto del control cuando este obtiene el foco.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Cuando está establecido en True, se selecciona todo el texto del " & _
     "control cuando este obtiene el foco.")> _
    Public Property SeleccionarTodoEnFoco() As Boolean
        Get
            Return bSeleccionarTodoEnFoco
        End Get
        Set(ByVal value As Boolean)
            bSeleccionarTodoEnFoco = value
        End Set
    End Property

    ''' <summary>
    ''' Cuando está establecido en True, al introducir un punto se cambiará por una coma.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.Description("Cuando está establecido en True, al introducir un punto se cambiará por una coma.")> _
    Public Property CambiarPuntoPorComa() As Boolean
        Get
            Return bCambiarPuntoPorComa
        End Get
        Set(ByVal value As Boolean)
            bCambiarPuntoPorComa = value
        End Set
    End Property
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco.")> _
    Public Property ColorFoco() As Color
        Get
            Return myColorFoco
        End Get
        Set(ByVal value As Color)
            myColorFoco = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece si se cambiará el color de fondo del control cuando este o" & _
     "btenga el foco.")> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            Return bCambiarColorEnFoco
        End Get
        Set(ByVal value As Boolean)
            bCambiarColorEnFoco = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se permitirá borrar el valor del control cuando se llama al método BorrarValor.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece si se permitirá borrar el valor del control cuando se lla" & _
     "ma al método BorrarValor.")> _
    Public Property IgnorarBorrarValor() As Boolean Implements Comun.ControlUX.IControlBorrable.IgnorarBorrarValor
        Get
            Return bIgnorarBorrarValor
        End Get
        Set(ByVal value As Boolean)
            bIgnorarBorrarValor = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece si se ignorará la funcionalidad de mantener datos para este control.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece si se ignorará la funcionalidad de mantener datos para es" & _
     "te control.")> _
    Public Property IgnorarMantenerDatos() As Boolean Implements IControlMantenerDatos.IgnorarMantenerDatos
        Get
            Return bIgnorarMantenerDatos
        End Get
        Set(ByVal value As Boolean)
            bIgnorarMantenerDatos = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si se mantendrán los datos cuando el formulario de modificación continúa con el siguiente 
    ''' registro. La primera vez que se llama a continua, se ocultará el ErrorProvider indicando que se mantienen los
    ''' datos.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Obtiene o establece si se mantendrán los datos cuando el formulario de modifi" & _
     "cación continúa con el siguiente registro.")> _
    Public Property MantenerDatosParaSiguienteRegistro() As Boolean Implements Comun.ControlUX.IControlMantenerDatos.MantenerDatosParaSiguienteRegistro
        Get
            Return bMantenerDatosParaSiguienteRegistro
        End Get
        Set(ByVal value As Boolean)
            bMantenerDatosParaSiguienteRegistro = value
        End Set
    End Property

    ''' <summary>
    ''' Setup waits until the first paint so that properties the designer sets after construction
    ''' are already in place. bCargado makes it run once, so changing SeleccionarTodoEnFoco or
    ''' CambiarPuntoPorComa after the first paint adds or removes no handler.
    ''' </summary>
    Private Sub NumericUpDownI_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            If bCargado = False Then
                If myForm Is Nothing Then
                    ' Looked up once. It stays Nothing if the control is not on a form yet, and it
                    ' is only used for error logging.
                    myForm = Me.FindForm()
                End If
                If GLOBAL_TiempoDiseno = False Then
                    If bSeleccionarTodoEnFoco Then
                        AddHandler MyBase.GotFocus, AddressOf Eventos.SeleccionaTodoEnFoco
                        AddHandler MyBase.Click, AddressOf Eventos.SeleccionaTodoEnFoco
                    End If
                    If bCambiarPuntoPorComa Then
                        AddHandler MyBase.KeyPress, AddressOf Eventos.CambiaPuntoPorComa
                    End If
                End If
                myErrorProvider.SetIconAlignment(Me, ErrorIconAlignment.BottomRight)
                ' Negative padding pulls the icon 8 pixels back over the control, so the marker
                ' sits inside its bottom-right corner rather than beside it.
                myErrorProvider.SetIconPadding(Me, -8)
                ' The marker is shown and hidden repeatedly, and NeverBlink keeps it steady each
                ' time SetError is called.
                myErrorProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
                bCargado = True
            End If
        Catch ex As Exception
            ' Errors during setup are logged, not rethrown. If one occurs before bCargado is set,
            ' bCargado stays False and the next paint runs setup again.
            ControlErrores.Log(ex, myForm, False)
        End Try
    End Sub

    Private Sub NumericUpDownI_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        ' Tracking the parent lets its Paint event also trigger setup. WithEvents rewires that
        ' handler whenever the parent changes.
        myParentControl = MyBase.Parent
    End Sub
    Private Sub NumericUpDownI_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Saved on every focus, even when CambiarColorEnFoco is False, so LostFocus restores the
        ' color the control had when it got focus.
        myColorFondoAnterior = MyBase.BackColor
        If bCambiarColorEnFoco Then
            MyBase.BackColor = myColorFoco
        End If
    End Sub

    Private Sub NumericUpDownI_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        If bCambiarColorEnFoco Then
            MyBase.BackColor = myColorFondoAnterior
        End If
    End Sub

    Private Sub myParentControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles myParentControl.Paint
        ' At design time only the control's own paint runs setup.
        If GLOBAL_TiempoDiseno = False Then
            If bCargado = False Then
                ' The paint handler does not read its PaintEventArgs, so Nothing is accepted here.
                NumericUpDownI_Paint(Me, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mono sets ChangingText before writing the value's text and clears it only on the TextChanged
    ''' that follows; when that text is already shown (0,00 written again by ThousandsSeparator) it
    ''' stays set, and the user's first keystroke is taken for the control's own: Value keeps the
    ''' old value.
    ''' </summary>
    Protected Overrides Sub UpdateEditText()
        MyBase.UpdateEditText()
        ChangingText = False
    End Sub

    ''' <summary>
    ''' Borra el valor del control si IgnorarBorrarValor = False.
    ''' </summary>
    Public Sub BorrarValor() Implements Comun.ControlUX.IControlBorrable.BorrarValor
        If IgnorarBorrarValor = False Then
            ' Zero must lie between Minimum and Maximum, or NumericUpDown throws
            ' ArgumentOutOfRangeException.
            MyBase.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Muestra el aviso al lado de control indicando que se mantendrán los datos para el siguiente registro 
    ''' al continuar en el formulario de modificación.
    ''' </summary>
    Public Sub MostrarAvisoMantenerDatos() Implements Comun.ControlUX.IControlMantenerDatos.MostrarAvisoMantenerDatos
        ' The icon is converted from the bitmap resource on the first call only and reused
        ' afterwards.
        If bIconoErrorProviderCreado = False Then
            myErrorProvider.Icon = ControlUX.ConvierteBitmapAIcono(CType(Declaraciones.GLOBAL_ResourceManager.GetObject("PuntoAzulAviso16"), Bitmap))
            bIconoErrorProviderCreado = True
        End If
        ' ErrorProvider shows its icon only while the error text is non-empty. This text also
        ' becomes the tooltip over the marker.
        myErrorProvider.SetError(Me, ControlUX.CogerRecurso("ToolTipMantenerDato", "Se mantendrá este dato al introducir el" & _
                                                            " siguiente registro", System.Reflection.Assembly.GetExecutingAssembly, _
                                                      "Recursos.RecursosGalvara"))
    End Sub

    ''' <summary>
    ''' Oculta el aviso al lado de control indicando que se mantendrán los datos para el siguiente registro 
    ''' al continuar en el formulario de modificación.
    ''' </summary>
    Public Sub OcultarAvisoMantenerDatos() Implements Comun.ControlUX.IControlMantenerDatos.OcultarAvisoMantenerDatos
        ' An empty string removes both the icon and its tooltip.
        myErrorProvider.SetError(Me, String.Empty)
    End Sub

End Class
