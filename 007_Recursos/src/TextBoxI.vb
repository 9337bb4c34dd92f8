' Extends the Windows Forms text box to filter keystrokes by a chosen data type: free text, digits
' only, integers, decimals, and the formats named Dni and TarjetaResidencia. It can also tint the
' background while focused, keep a "0" in place of empty text, and block editing through a
' replacement context menu and a shared KeyDown handler. One-time runtime setup is deferred to the
' first Paint of the control or of its parent, guarded by bCargado. The KeyPress, KeyDown and
' TextChanged handlers all read the shared iTipoDatos and bForzarCero state, and the Dni and
' TarjetaResidencia checks can switch iTipoDatos between those two types while the user types.
' Through its two interfaces the control can be cleared and can show an ErrorProvider icon that
' announces its value will be kept for the next record.
Imports System.Windows.Forms
Imports System.Drawing
Public Class TextBoxI
    Inherits TextBox
    Implements Comun.ControlUX.IControlBorrable
    Implements Comun.ControlUX.IControlMantenerDatos

#Region "Atributos y propiedades"
    ''' <summary>
    ''' Becomes True once TextBoxI_Paint has finished its setup, so the handlers it adds are
    ''' attached only once even though both this control's Paint and the parent's Paint call it.
    ''' </summary>
    Private bCargado As Boolean
    Private bBloqueado As Boolean
    Private iTipoDatos As TipoDatos
    Private myColorFoco As Color = Color.LightCyan
    ''' <summary>
    ''' Captured on every GotFocus and restored on LostFocus, so the focus tint is undone to
    ''' whatever colour was showing just before focus.
    ''' </summary>
    Private myColorFondoAnterior As Color = MyBase.BackColor
    Private iDecimales As Integer = 2
    ''' <summary>
    ''' Passed with iValorMaximo to the shared numeric keystroke filters for the Entero and Real
    ''' types; no other code in this class uses either bound.
    ''' </summary>
    Private iValorMinimo As Integer = Integer.MinValue + 1
    Private iValorMaximo As Integer = Integer.MaxValue
    Private bCambiarColorEnFoco As Boolean
    Private bForzarCero As Boolean
    Private btEnteros As Byte
    ''' <summary>
    ''' Reassigned on every ParentChanged so that the Paint event of the current parent can trigger
    ''' the deferred setup.
    ''' </summary>
    Private WithEvents myParentControl As Control
    Private WithEvents myForm As Form
    ''' <summary>
    ''' True only while the context menu was installed by Bloquear, so Desbloquear never removes a
    ''' menu that was set from outside.
    ''' </summary>
    Private bContextMenuStripCambiado As Boolean
    Private bIgnorarBorrarValor As Boolean
    Private bIgnorarMantenerDatos As Boolean
    Private bMantenerDatosParaSiguienteRegistro As Boolean = True
    ''' <summary>
    ''' Used only to show the "keep data" icon and its tooltip, not to report validation errors.
    ''' </summary>
    Private myErrorProvider As New ErrorProvider
    ''' <summary>
    ''' Makes sure the icon resource is loaded and converted only once, on the first call to
    ''' MostrarAvisoMantenerDatos.
    ''' </summary>
    Private bIconoErrorProviderCreado As Boolean
    Private bUtilizarCorrectorOrtografico As Boolean
    Private bSeleccionarTodoEnFoco As Boolean
    ''' <summary>
    ''' Obtiene o establece si el usuario podrá modificar los datos del control.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Browsable(True), _
    System.ComponentModel.Description("Obtiene o establece si el usuario podrá modificar los datos del control.")> _
          Public Property Bloqueado() As Boolean
        Get
            Return bBloqueado
        End Get
        Set(ByVal value As Boolean)
            bBloqueado = value
            ' In the designer the flag is only stored. At runtime the lock is applied or removed
            ' at once, and the first Paint applies it again if it is still set.
            If Not GLOBAL_TiempoDiseno Then
                If bBloqueado Then
                    Bloquear()
                Else
                    Desbloquear()
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece el tipo de datos que se permitirán introducir en el control.
    ''' </summary>
    <System.ComponentModel.Browsable(True), _
       System.ComponentModel.Description("Obtiene o establece el tipo de datos que se permitirán introducir en el control.")> _
    Public Property TipoDatosValidacion() As TipoDatos
        Get
            Return iTipoDatos
        End Get
        Set(ByVal value As TipoDatos)
            iTipoDatos = value
            ' Changing the type also sets the alignment and asks ForzarCero to update. iTipoDatos
            ' must be assigned first, because the ForzarCero setter derives its value from it.
            ' CaracterNumerico matches no case here, so it leaves the previous alignment and zero
            ' setting as they were.
            Select Case iTipoDatos
                Case TipoDatos.Caracter
                    Me.TextAlign = HorizontalAlignment.Left
                    Me.ForzarCero = False
                Case TipoDatos.Entero
                    Me.TextAlign = HorizontalAlignment.Right
                    Me.ForzarCero = True
                Case TipoDatos.Real
                    Me.TextAlign = HorizontalAlignment.Right
                    Me.ForzarCero = True
                Case TipoDatos.Dni
                    Me.TextAlign = HorizontalAlignment.Left
                    Me.ForzarCero = False
                Case TipoDatos.TarjetaResidencia
                    Me.TextAlign = HorizontalAlignment.Left
                    Me.ForzarCero = False
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece el número de decimales que se mostrarán cuando el tipo de validación de los datos es real.
    ''' </summary>
    <System.ComponentModel.DefaultValue(2), _
    System.ComponentModel.Browsable(True), _
       System.ComponentModel.Description("Obtiene o establece el número de decimales que se mostrarán cuando el tipo de validación de los datos es real.")> _
    Public Property Decimales() As Integer
        Get
            Return iDecimales
        End Get
        Set(ByVal value As Integer)
            iDecimales = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece el valor mínimo cuando el tipo de validación de los datos es entero o real.
    ''' </summary>
    <System.ComponentModel.DefaultValue(Integer.MinValue + 1), _
    System.ComponentModel.Browsable(True), _
       System.ComponentModel.Description("Obtiene o establece el valor mínimo cuando el tipo de validación de los datos es entero o real.")> _
    Public Property ValorMinimo() As Integer
        Get
            Return iValorMinimo
        End Get
        Set(ByVal value As Integer)
            iValorMinimo = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece el valor máximo cuando el tipo de validación de los datos es entero o real.
    ''' </summary>
    <System.ComponentModel.DefaultValue(Integer.MaxValue), _
   System.ComponentModel.Browsable(True), _
      System.ComponentModel.Description("Obtiene o establece el valor máximo cuando el tipo de validación de los datos es entero o real.")> _
    Public Property ValorMaximo() As Integer
        Get
            Return iValorMaximo
        End Get
        Set(ByVal value As Integer)
            iValorMaximo = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece el color del fondo del control cuando este obtiene el foco.
    ''' </summary>
    <System.ComponentModel.Browsable(True), _
       System.ComponentModel.Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco.")> _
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
    <System.ComponentModel.DefaultValue(False), _
     System.ComponentModel.Browsable(True), _
        System.ComponentModel.Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.")> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            Return bCambiarColorEnFoco
        End Get
        Set(ByVal value As Boolean)
            bCambiarColorEnFoco = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece que cuando el control queda vacío establecerá su valor a cero.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Browsable(True), _
       System.ComponentModel.Description("Obtiene o establece que cuando el control queda vacío establecerá su valor a cero.")> _
      Public Property ForzarCero() As Boolean
        Get
            Return bForzarCero
        End Get
        Set(ByVal value As Boolean)
            ' The incoming value is not used: the flag is derived from the current type. For
            ' Entero, assigning False still leaves it True and turns empty text into "0". For
            ' CaracterNumerico, which matches no case, the flag stays unchanged.
            Select Case iTipoDatos
                Case TipoDatos.Caracter
                    bForzarCero = False
                    ' Clears a "0" that a previous numeric type left behind when switching back to
                    ' free text.
                    If Me.Text = "0" Then Me.Text = ""
                Case TipoDatos.Entero
                    bForzarCero = True
                    If Me.Text.Length = 0 Then Me.Text = "0"
                Case TipoDatos.Real
                    bForzarCero = True
                    If Me.Text.Length = 0 Then Me.Text = "0"
                Case TipoDatos.Dni
                    bForzarCero = False
                Case TipoDatos.TarjetaResidencia
                    bForzarCero = False
            End Select
        End Set
    End Property
    <Obsolete("Esta propiedad está en desuso."), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("Indica el numero enteros que admite la caja de texto.")> _
       Public Shadows Property Enteros() As Byte
        Get
            Return btEnteros
        End Get
        Set(ByVal value As Byte)
            btEnteros = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece si se permitirá borrar el valor del control cuando se llama al método BorrarValor.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Browsable(True), _
       System.ComponentModel.Description("Obtiene o establece si se permitirá borrar el valor del control cuando se llama al método BorrarValor.")> _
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
    <System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Browsable(True), _
       System.ComponentModel.Description("Obtiene o establece si se ignorará la funcionalidad de mantener datos para este control.")> _
    Public Property IgnorarMantenerDatos() As Boolean Implements Comun.ControlUX.IControlMantenerDatos.IgnorarMantenerDatos
        Get
            Return bIgnorarMantenerDatos
        End Get
        Set(ByVal value As Boolean)
            bIgnorarMantenerDatos = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece si se mantendrán los datos cuando el formulario de modificación continúa con el siguiente registro.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True), _
    System.ComponentModel.Browsable(True), _
       System.ComponentModel.Description("Obtiene o establece si se mantendrán los datos cuando el formulario de modificación continúa con el siguiente registro.")> _
    Public Property MantenerDatosParaSiguienteRegistro() As Boolean Implements Comun.ControlUX.IControlMantenerDatos.MantenerDatosParaSiguienteRegistro
        Get
            Return bMantenerDatosParaSiguienteRegistro
        End Get
        Set(ByVal value As Boolean)
            bMantenerDatosParaSiguienteRegistro = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene o establece si el control utilizará el corrector ortográfico.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Browsable(True), _
       System.ComponentModel.Description("Obtiene o establece si el control utilizará el corrector ortográfico.")> _
        Property UtilizarCorrectorOrtografico() As Boolean
        Get
            Return bUtilizarCorrectorOrtografico
        End Get
        Set(ByVal value As Boolean)
            bUtilizarCorrectorOrtografico = value
        End Set
    End Property
    ''' <summary>
    ''' Cuando está establecido en True, se selecciona todo el texto del control cuando este obtiene el foco.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Browsable(True), _
          System.ComponentModel.Description("Cuando está establecido en True, se selecciona todo el texto del control cuando este obtiene el foco.")> _
          Property SeleccionarTodoEnFoco() As Boolean
        Get
            ' Read only once, during the first-paint setup, so changing it after the control has
            ' been painted does not add or remove the select-all handlers.
            Return bSeleccionarTodoEnFoco
        End Get
        Set(ByVal value As Boolean)
            bSeleccionarTodoEnFoco = value
        End Set
    End Property


#End Region

#Region "Enumeraciones"
    ''' <summary>
    ''' The integer values are what the designer stores for TipoDatosValidacion. CaracterNumerico
    ''' accepts only digits and backspace, and has no alignment or zero rule of its own.
    ''' </summary>
    Enum TipoDatos
        Caracter = 0
        CaracterNumerico = 1
        Entero = 2
        Real = 3
        Dni = 4
        TarjetaResidencia = 5
    End Enum

#End Region

#Region "Funciones y procedimientos"

#Region "Eventos"
    ''' <summary>
    ''' Runs its body only until bCargado is set. It caches the owning form for error logging and,
    ''' at runtime, attaches the select-all handlers and applies a pending lock. The ErrorProvider
    ''' layout is set even in the designer.
    ''' </summary>
    Private Sub TextBoxI_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            If Not bCargado Then
                If myForm Is Nothing Then myForm = Me.FindForm()
                If Not GLOBAL_TiempoDiseno Then
                    If bSeleccionarTodoEnFoco Then
                        ' These handlers are added inside the bCargado guard, which keeps them
                        ' from being attached a second time on later paints.
                        AddHandler Me.GotFocus, AddressOf Comun.Eventos.SeleccionaTodoEnFoco
                        AddHandler Me.Click, AddressOf Comun.Eventos.SeleccionaTodoEnFoco
                    End If
                    If bBloqueado Then Bloquear()
                End If
                myErrorProvider.SetIconAlignment(Me, ErrorIconAlignment.BottomRight)
                myErrorProvider.SetIconPadding(Me, -8)
                myErrorProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
                bCargado = True
            End If
        Catch Ex As Exception
            ' The exception is logged and not rethrown. If it happens before bCargado is set, the
            ' next paint runs the whole setup again.
            Comun.ControlErrores.Log(Ex, myForm, False)
        End Try
    End Sub
    Private Sub TextBoxI_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        ' Assigning the WithEvents field moves the Paint subscription from the old parent to the
        ' new one. When the control is removed from its parent, the field becomes Nothing.
        myParentControl = Me.Parent
    End Sub
    Private Sub TextBoxI_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        myColorFondoAnterior = Me.BackColor
        ' The tint is applied only when enabled, but the previous colour is captured in every
        ' case.
        If bCambiarColorEnFoco Then Me.BackColor = myColorFoco
    End Sub
    Private Sub TextBoxI_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        If bCambiarColorEnFoco Then Me.BackColor = myColorFondoAnterior
    End Sub
    Private Sub TextBoxI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Setting e.Handled to True drops the keystroke. The Dni and TarjetaResidencia types
        ' instead replace the character with the value their check returns, which is 0 for a
        ' rejected key.
        Select Case iTipoDatos
            Case TipoDatos.CaracterNumerico
                ' Rejects every key that is neither backspace nor numeric: "a" gives Handled =
                ' True, while "5" and backspace give False.
                e.Handled = Not e.KeyChar = vbBack And Not IsNumeric(e.KeyChar)
            Case TipoDatos.Entero
                e.Handled = Comun.Datos.FiltraSoloNumeros(Me, e.KeyChar, iValorMaximo, iValorMinimo)
            Case TipoDatos.Real
                e.Handled = Comun.Datos.FiltraSoloNumerosDecimales(Me, e.KeyChar, iDecimales, iValorMaximo, iValorMinimo)
            Case TipoDatos.Dni
                ' VerificaDni and VerificaTarjetaResidencia may change iTipoDatos, so the next
                ' keystroke can be checked under the other format.
                e.KeyChar = ChrW(Me.VerificaDni(AscW(e.KeyChar)))
            Case TipoDatos.TarjetaResidencia
                e.KeyChar = ChrW(Me.VerificaTarjetaResidencia(AscW(e.KeyChar)))
        End Select
        ' When a key is rejected while the box is empty and zero-forcing is on, "0" is put back.
        If e.Handled AndAlso Me.Text.Length = 0 AndAlso bForzarCero Then
            Me.Text = "0"
        End If
    End Sub
    Private Sub TextBoxI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Both conditions describe a delete that would leave the box empty: the whole text is
        ' selected (this also covers empty text, where both lengths are 0), or only one character
        ' remains. For example, with text "7" and Back pressed, the key is suppressed and the text
        ' becomes "0".
        If Me.Text.Length = Me.SelectedText.Length OrElse Me.Text.Length = 1 Then
            If bForzarCero AndAlso (e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back OrElse e.KeyCode = Keys.Clear) Then
                e.SuppressKeyPress = True
                Me.Text = "0"
            End If
        End If
    End Sub
    Private Sub myParentControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles myParentControl.Paint
        ' Lets the setup run when the parent paints before this control does. The Paint handler
        ' never reads its event arguments, which is why Nothing is passed.
        If Not GLOBAL_TiempoDiseno AndAlso Not bCargado Then
            TextBoxI_Paint(Me, Nothing)
        End If
    End Sub
    Private Sub TextBoxI_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        ' Writing "0" raises TextChanged again, but the second pass sees a length of 1 and stops.
        If Me.Text.Length = 0 AndAlso bForzarCero Then
            Me.Text = "0"
        End If
        ' Only a comma is treated as the decimal separator. With Decimales = 2 and text "3,14159":
        ' LastIndexOf gives 1, so 7 - 2 = 5 decimals were entered, 3 too many, and Substring(0, 4)
        ' leaves "3,14".
        If iTipoDatos = TipoDatos.Real AndAlso Me.Text.Contains(",") Then
            Dim iDecimalesIntroducidos As Integer = Me.Text.Length - (Me.Text.LastIndexOf(",") + 1)
            If iDecimalesIntroducidos > iDecimales Then
                ' Setting Text raises TextChanged again. That pass counts 2 decimals and leaves
                ' the text alone.
                Me.Text = Me.Text.Substring(0, Me.Text.Length - (iDecimalesIntroducidos - iDecimales))
            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Returns the character code to insert, or 0 to reject the key. The position is taken from the
    ''' current text length, not from the caret. The ByRef argument is never assigned.
    ''' </summary>
    Private Function VerificaDni(ByRef keyAscii As Integer) As Integer
        ' Code 8 is backspace, which always passes so the user can delete.
        If keyAscii = 8 Then
            'Esto es solo para poder borrar con el backspace o retroceso
            Return keyAscii
        End If

        Select Case Me.Text.Length
            Case 0 'Primer caracter
                ' An x, y or z in either case as the first character is returned in uppercase and
                ' switches the control to TarjetaResidencia. The remaining keys are then checked
                ' by VerificaTarjetaResidencia.
                If (keyAscii = 120 Or keyAscii = 88) Then
                    iTipoDatos = TipoDatos.TarjetaResidencia
                    Return 88
                ElseIf (keyAscii = 121 Or keyAscii = 89) Then
                    iTipoDatos = TipoDatos.TarjetaResidencia
                    Return 89
                ElseIf (keyAscii = 122 Or keyAscii = 90) Then
                    iTipoDatos = TipoDatos.TarjetaResidencia
                    Return 90
                ElseIf (keyAscii < 48 Or keyAscii > 57) Then
                    Return 0
                End If
            ' Positions two to eight accept only digits, so a valid entry has eight digits before
            ' the ninth character.
            Case 1 'Segundo caracter
                If ((keyAscii < 48) Or (keyAscii > 57)) Then
                    Return 0
                End If
            Case 2 'Tercer caracter
                If ((keyAscii < 48) Or (keyAscii > 57)) Then
                    Return 0
                End If
            Case 3 'Cuarto caracter
                If ((keyAscii < 48) Or (keyAscii > 57)) Then
                    Return 0
                End If
            Case 4 'Quinto caracter
                If ((keyAscii < 48) Or (keyAscii > 57)) Then
                    Return 0
                End If
            Case 5 'Sexto caracter
                If ((keyAscii < 48) Or (keyAscii > 57)) Then
                    Return 0
                End If
            Case 6 'Septimo caracter
                If ((keyAscii < 48) Or (keyAscii > 57)) Then
                    Return 0
                End If
            Case 7 'Octavo caracter
                If ((keyAscii < 48) Or (keyAscii > 57)) Then
                    Return 0
                End If
            Case 8 'Noveno caracter
                'Aquí introducimos la función de validación del DNI (Nif)
                If Not Comun.Datos.RegExp.ValidarDNIConLetra(Me.Text & ChrW(keyAscii)) Then
                    ' An invalid final letter shows a message box and the key is rejected, so the
                    ' text stays at eight characters.
                    MsgBox("Letra de DNI incorrecta.", MsgBoxStyle.Exclamation, "Validación del DNI")
                    Return 0
                Else
                    ' An accepted letter is returned in uppercase, whatever case was typed.
                    Return AscW(UCase(ChrW(keyAscii)))
                End If
            ' Reached once the text already has nine or more characters, so nothing more can be
            ' typed except backspace.
            Case Else 'Más de 9 caracteres, no están permitidos
                Return 0
        End Select

        'Si hemos llegado hasta aquí quiere decir que el caracter introducido está OK
        Return keyAscii
    End Function
    ''' <summary>
    ''' Same contract as VerificaDni: it returns the code to insert or 0, and decides by the current
    ''' text length.
    ''' </summary>
    Private Function VerificaTarjetaResidencia(ByRef keyAscii As Integer) As Integer
        If keyAscii = 8 Then
            'Esto es solo para poder borrar con el backspace o retroceso
            Return keyAscii
        End If

        Select Case Me.Text.Length
            Case 0 'Primer caracter
                ' The prefix letter is returned in uppercase and the type stays TarjetaResidencia.
                If (keyAscii = 120 Or keyAscii = 88) Then
                    Return 88
                ElseIf (keyAscii = 121 Or keyAscii = 89) Then
                    Return 89
                ElseIf (keyAscii = 122 Or keyAscii = 90) Then
                    Return 90
                ElseIf (keyAscii < 48 Or keyAscii > 57) Then
                    Return 0
                Else
                    ' A digit typed first turns the control into Dni. The field is set directly
                    ' rather than through TipoDatosValidacion, so alignment and ForzarCero are
                    ' left untouched.
                    iTipoDatos = TipoDatos.Dni
                End If
            ' After the one-character prefix, positions two to eight must be digits, which gives
            ' seven digits before the final character.
            Case 1 'Segundo caracter
                If ((keyAscii < 48) Or (keyAscii > 57)) Then
                    Return 0
                End If
            Case 2 'Tercer caracter
                If ((keyAscii < 48) Or (keyAscii > 57)) Then
                    Return 0
                End If
            Case 3 'Cuarto caracter
                If ((keyAscii < 48) Or (keyAscii > 57)) Then
                    Return 0
                End If
            Case 4 'Quinto caracter
                If ((keyAscii < 48) Or (keyAscii > 57)) Then
                    Return 0
                End If
            Case 5 'Sexto caracter
                If ((keyAscii < 48) Or (keyAscii > 57)) Then
                    Return 0
                End If
            Case 6 'Septimo caracter
                If ((keyAscii < 48) Or (keyAscii > 57)) Then
                    Return 0
                End If
            Case 7 'Octavo caracter
                If ((keyAscii < 48) Or (keyAscii > 57)) Then
                    Return 0
                End If
            Case 8 'Noveno caracter
                'Aquí introducimos la función de validación de la tarjeta de residencia
                If Not Comun.Datos.RegExp.ValidarNIEConLetra(Me.Text & ChrW(keyAscii)) Then
                    MsgBox("Letra de tarjeta de residencia incorrecta.", MsgBoxStyle.Exclamation, "Validación de la tarjeta de residencia")
                    Return 0
                Else
                    Return AscW(UCase(ChrW(keyAscii)))
                End If
            ' Text of nine or more characters accepts nothing but backspace.
            Case Else 'Más de 9 caracteres, no están permitidos
                Return 0
        End Select

        'Si hemos llegado hasta aquí quiere decir que el caracter introducido está OK
        Return keyAscii
    End Function
    Private Sub Bloquear()
        ' A replacement menu is installed only when none is set. The legacy ContextMenu is cleared
        ' as well, so no other menu remains available.
        If Me.ContextMenuStrip Is Nothing Then
            Me.ContextMenu = Nothing
            Me.ContextMenuStrip = New Comun.Eventos.ContextMenuStripCancelaEscritura(Me)
            bContextMenuStripCambiado = True
        End If
        ' Removing before adding keeps exactly one subscription, even though Bloquear runs both
        ' from the Bloqueado setter and again on the first paint.
        RemoveHandler Me.KeyDown, AddressOf Comun.Eventos.CancelaEscrituraKeyDown
        AddHandler Me.KeyDown, AddressOf Comun.Eventos.CancelaEscrituraKeyDown
    End Sub
    Private Sub Desbloquear()
        ' Only a menu that Bloquear installed is taken off. It is disposed only if it is still
        ' that class, which protects a menu assigned from outside in the meantime.
        If bContextMenuStripCambiado Then
            Dim myMenuPropio As ContextMenuStrip = Me.ContextMenuStrip
            Me.ContextMenuStrip = Nothing
            bContextMenuStripCambiado = False
            If TypeOf myMenuPropio Is Comun.Eventos.ContextMenuStripCancelaEscritura Then myMenuPropio.Dispose()
        End If
        ' RemoveHandler does nothing when the handler is not attached, so Desbloquear can be
        ' called without a prior Bloquear.
        RemoveHandler Me.KeyDown, AddressOf Comun.Eventos.CancelaEscrituraKeyDown
    End Sub
    ''' <summary>
    ''' Borra el valor del control.
    ''' </summary>
    Public Sub BorrarValor() Implements Comun.ControlUX.IControlBorrable.BorrarValor
        ' Controls marked with IgnorarBorrarValor keep their text. The others get "0" or empty
        ' text, depending on the zero rule of their type.
        If Not Me.IgnorarBorrarValor Then
            If Me.ForzarCero Then
                Me.Text = "0"
            Else
                Me.Text = String.Empty
            End If
        End If
    End Sub
    ''' <summary>
    ''' Visualiza un icono junto al control para indicar al usuario que se mantendrán los datos.
    ''' </summary>
    Public Sub MostrarAvisoMantenerDatos() Implements Comun.ControlUX.IControlMantenerDatos.MostrarAvisoMantenerDatos
        ' The bitmap resource is converted to an icon only on the first call. Later calls reuse
        ' the icon already assigned to the provider.
        If Not bIconoErrorProviderCreado Then
            myErrorProvider.Icon = Comun.ControlUX.ConvierteBitmapAIcono(CType(GLOBAL_ResourceManager.GetObject("PuntoAzulAviso16"), Bitmap))
            bIconoErrorProviderCreado = True
        End If
        ' Giving the ErrorProvider non-empty text for this control makes it show the icon at the
        ' bottom right, with the text from the ToolTipMantenerDato resource as its tooltip.
        myErrorProvider.SetError(Me, Comun.ControlUX.CogerRecurso("ToolTipMantenerDato", "Se mantendrá este dato al introducir el siguiente registro", System.Reflection.Assembly.GetExecutingAssembly, "Recursos.RecursosGalvara"))
    End Sub
    ''' <summary>
    ''' Oculta el aviso que se ha mostrado en el método MostrarAvisoMantenerDatos.
    ''' </summary>
    Public Sub OcultarAvisoMantenerDatos() Implements Comun.ControlUX.IControlMantenerDatos.OcultarAvisoMantenerDatos
        ' Empty error text makes the ErrorProvider hide the icon again. The loaded icon stays
        ' assigned for the next MostrarAvisoMantenerDatos call.
        myErrorProvider.SetError(Me, String.Empty)
    End Sub
#End Region

End Class
