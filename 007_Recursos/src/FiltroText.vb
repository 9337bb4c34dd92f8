' Wraps a check box and a validating text box as one filter control whose text becomes either a
' named database parameter or a descriptive filter string, each produced only while the check box
' is ticked and the matching FiltroBase generation flag is set. Parametros pairs NombreParametro
' with the raw text, while CadenaFiltrado hands both child controls and the chosen comparison kind
' to ControlUX.CreaCadenaFiltro. Most other properties read and write straight through to the
' inner text box. TipoDatosValidacion and ForzarCero also keep alignment and the forced-zero text
' in step. Keyboard, text and focus events of the inner box are re-raised as this control's own
' events, so forms can handle them without reaching inside.
Imports Recursos.Comun
Imports System.ComponentModel
Imports Recursos.Comun.Datos
''' <summary>
''' DefaultEvent makes TextChangedTextBox the handler the designer creates on double-click, which
''' matches the event most forms use to react to typing in the filter.
''' </summary>
<DefaultEvent("TextChangedTextBox"), ToolboxItem(True)> _
Public Class FiltroText
    Inherits FiltroBase

    ''' <summary>
    ''' Comparison kind passed to CreaCadenaFiltro; it starts as Contiene and only affects
    ''' CadenaFiltrado, never Parametros.
    ''' </summary>
    Private iTipoComparacion As ControlUX.CadenaArgs = ControlUX.CadenaArgs.Contiene

#Region " Código generado por el Diseñador de Windows Forms "

    ''' <summary>
    ''' Every property below goes through uxchkFiltro or uxtxtFiltro, so InitializeComponent must
    ''' run before any of them is used.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'El Diseñador Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub
#End Region

    ''' <summary>
    ''' Hands out the inner text box itself, so callers can set its members directly instead of
    ''' through the wrappers below.
    ''' </summary>
    <Browsable(False), Description("Obtiene el control TextBox del filtro.")> _
    Public ReadOnly Property TextBox() As TextBoxI
        Get
            Return uxtxtFiltro
        End Get
    End Property

    <Description("Obtiene los parámetros de filtro para conexiones de acceso directo a BB.DD."), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides ReadOnly Property Parametros() As GestorParametros
        Get
            ' The name check comes before the checked test, so a filter with an empty
            ' NombreParametro throws even when it is unticked and would add nothing.
            If sNombreParametro = String.Empty Then Throw New Exception("La propiedad NombreParametro no puede ser una cadena vacía.")
            Dim gsParametro As New GestorParametros
            ' With either condition false the caller gets an empty GestorParametros rather than
            ' Nothing, so it can always be merged without a null check.
            If GenerarParametros AndAlso uxchkFiltro.Checked Then
                ' The text is added exactly as typed, with no trimming or type conversion, even if
                ' it is empty.
                gsParametro.Add(sNombreParametro, uxtxtFiltro.Text)
            End If

            Return gsParametro
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False), Description("Obtiene la cadena descriptiva de filtrado asociada este filtro.")> _
    Public Overrides ReadOnly Property CadenaFiltrado() As String
        Get
            ' Starts empty so that an unticked filter, or one with GenerarCadenaFiltrado off,
            ' contributes an empty string to the combined description.
            Dim sCadenaFiltro As String = String.Empty
            If GenerarCadenaFiltrado AndAlso uxchkFiltro.Checked Then
                Call ControlUX.CreaCadenaFiltro(sCadenaFiltro, uxchkFiltro, uxtxtFiltro, iTipoComparacion)
            End If
            Return sCadenaFiltro
        End Get
    End Property

#Region " Declaraciones de eventos "

    Public Event KeyDownTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    Public Event KeyPressTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    Public Event TextChangedTextBox(ByVal sender As Object, ByVal e As EventArgs)

    Public Event GotFocusTextBox(ByVal sender As Object, ByVal e As EventArgs)

    Public Event LostFocusTextBox(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region " Propiedades que deben conocer el diseñador, rutinas y procedimientos "
    ''' <summary>
    ''' Shadows the base Valor so it maps onto the text box; unlike ValorNullable it returns the
    ''' text whether or not the filter is ticked.
    ''' </summary>
    <Browsable(False), Description("Obtiene o establece el valor del TextBox."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property Valor() As String
        Get
            Return uxtxtFiltro.Text
        End Get
        Set(ByVal Value As String)
            uxtxtFiltro.Text = Value
        End Set
    End Property
    <Browsable(False), Description("Obtiene el valor del TextBox. Devuelve una cadena vacía si el filtro no está marcado."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ValorNullable() As String
        Get
            ' An unticked filter yields String.Empty, not Nothing, so callers cannot tell
            ' "unticked" from "ticked with empty text".
            If Checked Then
                Return uxtxtFiltro.Text
            Else
                Return String.Empty
            End If
        End Get
    End Property
    <Browsable(True), Description("Obtiene o establece el tipo de comparación de texto que se hará en la BB.DD.")> _
    Public Property TipoComparacion() As ControlUX.CadenaArgs
        Get
            Return iTipoComparacion
        End Get
        Set(ByVal Value As ControlUX.CadenaArgs)
            iTipoComparacion = Value
        End Set
    End Property
#Region " Propiedades heredadas de clase TextBoxI "
    <Browsable(True), Description("Obtiene o establece si el usuario podrá modificar los datos del control."), Category("Varios (TextBox)"), DefaultValue(False)> _
    Public Property Bloqueado() As Boolean
        Get
            Return uxtxtFiltro.Bloqueado
        End Get
        Set(ByVal Value As Boolean)
            uxtxtFiltro.Bloqueado = Value
        End Set
    End Property
    <Browsable(True), Description("Obtiene o establece el tipo de datos que se permitirán introducir en el control."), Category("Varios (TextBox)")> _
    Public Property TipoDatosValidacion() As TextBoxI.TipoDatos
        Get
            Return uxtxtFiltro.TipoDatosValidacion
        End Get
        Set(ByVal Value As TextBoxI.TipoDatos)
            uxtxtFiltro.TipoDatosValidacion = Value
            ' Each type sets alignment and then ForzarCero, for example choosing Entero
            ' right-aligns the box and, because the box is then forced to zero, empty text becomes
            ' "0".
            Select Case uxtxtFiltro.TipoDatosValidacion
                Case TextBoxI.TipoDatos.Caracter
                    Me.TextAlign = HorizontalAlignment.Left
                    ' Assigns through this class's ForzarCero property, which picks the flag from
                    ' the validation type just stored, so the order of the two assignments above
                    ' matters.
                    Me.ForzarCero = False
                Case TextBoxI.TipoDatos.Entero
                    Me.TextAlign = HorizontalAlignment.Right
                    Me.ForzarCero = True
                Case TextBoxI.TipoDatos.Real
                    Me.TextAlign = HorizontalAlignment.Right
                    Me.ForzarCero = True
                Case TextBoxI.TipoDatos.Dni
                    Me.TextAlign = HorizontalAlignment.Left
                    Me.ForzarCero = False
                Case TextBoxI.TipoDatos.TarjetaResidencia
                    Me.TextAlign = HorizontalAlignment.Left
                    Me.ForzarCero = False
            End Select
        End Set
    End Property

    <DefaultValue(2), Browsable(True), Description("Obtiene o establece el número de decimales que se mostrarán cuando el tipo de validación de los datos es real."), Category("Varios (TextBox)")> _
    Public Property Decimales() As Integer
        Get
            Return uxtxtFiltro.Decimales
        End Get
        Set(ByVal Value As Integer)
            uxtxtFiltro.Decimales = Value
        End Set
    End Property

    ''' <summary>
    ''' Together with ValorMaximo these bounds only apply when the validation type is Entero or
    ''' Real.
    ''' </summary>
    <DefaultValue(-2147483647), Browsable(True), Description("Obtiene o establece el valor mínimo cuando el tipo de validación de los datos es entero o real."), Category("Varios (TextBox)")> _
    Public Property ValorMinimo() As Integer
        Get
            Return uxtxtFiltro.ValorMinimo
        End Get
        Set(ByVal Value As Integer)
            uxtxtFiltro.ValorMinimo = Value
        End Set
    End Property

    <DefaultValue(2147483647), Browsable(True), Description("Obtiene o establece el valor máximo cuando el tipo de validación de los datos es entero o real."), Category("Varios (TextBox)")> _
    Public Property ValorMaximo() As Integer
        Get
            Return uxtxtFiltro.ValorMaximo
        End Get
        Set(ByVal Value As Integer)
            uxtxtFiltro.ValorMaximo = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco."), Category("Varios (TextBox)")> _
    Public Property ColorFoco() As Color
        Get
            Return uxtxtFiltro.ColorFoco
        End Get
        Set(ByVal Value As Color)
            uxtxtFiltro.ColorFoco = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco."), Category("Varios (TextBox)"), DefaultValue(False)> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            Return uxtxtFiltro.CambiarColorEnFoco
        End Get
        Set(ByVal Value As Boolean)
            uxtxtFiltro.CambiarColorEnFoco = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece que cuando el control queda vacío establecerá su valor a cero."), Category("Varios (TextBox)"), DefaultValue(False)> _
    Public Property ForzarCero() As Boolean
        Get
            Return uxtxtFiltro.ForzarCero
        End Get
        Set(ByVal Value As Boolean)
            ' The flag is chosen from the current validation type rather than from the assigned
            ' value, so setting ForzarCero before TipoDatosValidacion has no lasting effect.
            Select Case uxtxtFiltro.TipoDatosValidacion
                Case TextBoxI.TipoDatos.Caracter
                    uxtxtFiltro.ForzarCero = False
                    ' Undoes the automatic zero. For example, switching from Entero with the text
                    ' "0" to Caracter leaves the box empty, but a "0" the user typed is cleared
                    ' the same way.
                    If uxtxtFiltro.Text = "0" Then
                        uxtxtFiltro.Text = ""
                    End If
                Case TextBoxI.TipoDatos.Entero
                    uxtxtFiltro.ForzarCero = True
                    ' Only an empty box is filled with "0"; existing numeric text is left
                    ' untouched.
                    If uxtxtFiltro.Text.Length = 0 Then
                        uxtxtFiltro.Text = "0"
                    End If
                Case TextBoxI.TipoDatos.Real
                    uxtxtFiltro.ForzarCero = True
                    If uxtxtFiltro.Text.Length = 0 Then
                        uxtxtFiltro.Text = "0"
                    End If
                ' Dni and TarjetaResidencia only turn the flag off; unlike Caracter they leave a
                ' "0" already in the box as it is.
                Case TextBoxI.TipoDatos.Dni
                    uxtxtFiltro.ForzarCero = False
                Case TextBoxI.TipoDatos.TarjetaResidencia
                    uxtxtFiltro.ForzarCero = False
            End Select
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece cómo se alinea el texto en un control System.Windows.Forms.TextBox."), Category("Varios (TextBox)")> _
    Public Property TextAlign() As HorizontalAlignment
        Get
            Return uxtxtFiltro.TextAlign
        End Get
        Set(ByVal Value As HorizontalAlignment)
            uxtxtFiltro.TextAlign = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece si el control System.Windows.Forms.TextBox modifica la condición de mayúscula o minúscula de los caracteres a medida que se escriben."), Category("Varios (TextBox)")> _
    Public Property CharacterCasing() As CharacterCasing
        Get
            Return uxtxtFiltro.CharacterCasing
        End Get
        Set(ByVal Value As CharacterCasing)
            uxtxtFiltro.CharacterCasing = Value
        End Set
    End Property

    <DefaultValue(32767), Browsable(True), Description("Obtiene o establece el número máximo de caracteres que el usuario puede escribir o pegar en el control de cuadro de texto."), Category("Varios (TextBox)")> _
    Public Property MaxLength() As Integer
        Get
            Return uxtxtFiltro.MaxLength
        End Get
        Set(ByVal Value As Integer)
            uxtxtFiltro.MaxLength = Value
        End Set
    End Property

    <Browsable(True), Description("Obtiene o establece si el cuadro de texto admite la tecla 'ENTRAR' como salto de línea."), DefaultValue(False), Category("Varios (TextBox)")> _
    Public Property AcceptsReturn() As Boolean
        Get
            Return uxtxtFiltro.AcceptsReturn
        End Get
        Set(ByVal Value As Boolean)
            uxtxtFiltro.AcceptsReturn = Value
        End Set
    End Property

    <Browsable(True), Category("Varios (TextBox)"), DefaultValue(False), Description("Cuando está establecido en True, se selecciona todo el texto del control cuando este obtiene el foco.")> _
     Public Property SeleccionarTodoEnFoco() As Boolean
        Get
            Return uxtxtFiltro.SeleccionarTodoEnFoco
        End Get
        Set(ByVal Value As Boolean)
            uxtxtFiltro.SeleccionarTodoEnFoco = Value
        End Set
    End Property
#End Region
#End Region

#Region " Procedimientos base "

    Protected Overrides Sub Cargar()

    End Sub

#End Region

#Region " Procedimientos de eventos "
    ''' <summary>
    ''' Runs on every tick or untick and passes both child controls to CargaFiltro, so whatever it
    ''' does to the text box follows the check box state.
    ''' </summary>
    Private Sub uxchkFiltro_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkFiltro.CheckedChanged
        ControlUX.CargaFiltro(uxchkFiltro, uxtxtFiltro)
    End Sub

    ''' <summary>
    ''' The original sender, the inner text box, is passed on rather than Me, so handlers see
    ''' uxtxtFiltro as the source.
    ''' </summary>
    Private Sub uxtxtFiltro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxtxtFiltro.KeyDown
        RaiseEvent KeyDownTextBox(sender, e)
    End Sub

    Private Sub uxtxtFiltro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uxtxtFiltro.KeyPress
        ' The same KeyPressEventArgs instance is forwarded, so a handler that sets Handled affects
        ' the key reaching the inner box.
        RaiseEvent KeyPressTextBox(sender, e)
    End Sub

    Private Sub uxtxtFiltro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.TextChanged
        RaiseEvent TextChangedTextBox(sender, e)
    End Sub

    Private Sub uxtxtFiltro_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.GotFocus
        ' Focus events are relayed from the inner text box, not from the composite control, so
        ' they fire when the text box itself gains or loses focus.
        RaiseEvent GotFocusTextBox(sender, e)
    End Sub

    Private Sub uxtxtFiltro_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.LostFocus
        RaiseEvent LostFocusTextBox(sender, e)
    End Sub
#End Region

End Class
