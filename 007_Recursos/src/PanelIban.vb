' Splits an IBAN across nine text boxes and joins it back, offers validation with an error icon,
' and moves the caret between boxes as the user types or uses the arrow keys. Valor's setter cuts
' a code into groups of four, one per box; Valor and ValorFormateado join the trimmed boxes back
' together. Key presses set four shared flags on KeyDown and clear them on KeyUp. The TextChanged
' handlers and the arrow-key path both call ControlarFocoCajasTexto, which reads those flags to
' choose between moving forward, moving back or advancing automatically. Initialization runs once,
' from the hosting GalvaraForm's BeforeLoad when there is one, or else from Load.
Imports System.Text.RegularExpressions
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.ControlErrores

<System.ComponentModel.DefaultEvent("TextChangedTextBoxes")> _
Public Partial Class PanelIban
    Inherits UserControl


#Region " Variables y propiedades "

#Region " Eventos "

    ''' <summary>
    ''' Define el evento TextChangedTextBoxes.
    ''' </summary>
    ''' <param name="sender">Origen del evento.</param>
    ''' <param name="e">Objeto EventArgs que almacena los datos extra del evento.</param>
    Public Event TextChangedTextBoxes(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region " Contols "

    ''' <summary>
    ''' Obtiene el primer control TextBox.
    ''' </summary>
    <System.ComponentModel.Browsable(True), ComponentModel.Description("Obtiene el primer control TextBox.")> _
    Public ReadOnly Property TextBox1() As Windows.Forms.TextBox
        Get
            Return uxtxtIban1
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el segundo control TextBox.
    ''' </summary>
    <System.ComponentModel.Browsable(True), ComponentModel.Description("Obtiene el segundo control TextBox.")> _
    Public ReadOnly Property TextBox2() As Windows.Forms.TextBox
        Get
            Return uxtxtIban2
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el tercer control TextBox.
    ''' </summary>
    <System.ComponentModel.Browsable(True), ComponentModel.Description("Obtiene el tercer control TextBox.")> _
    Public ReadOnly Property TextBox3() As Windows.Forms.TextBox
        Get
            Return uxtxtIban3
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el cuarto control TextBox.
    ''' </summary>
    <System.ComponentModel.Browsable(True), ComponentModel.Description("Obtiene el cuarto control TextBox.")> _
    Public ReadOnly Property TextBox4() As Windows.Forms.TextBox
        Get
            Return uxtxtIban4
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el quinto control TextBox.
    ''' </summary>
    <System.ComponentModel.Browsable(True), ComponentModel.Description("Obtiene el quinto control TextBox.")> _
    Public ReadOnly Property TextBox5() As Windows.Forms.TextBox
        Get
            Return uxtxtIban5
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el sexto control TextBox.
    ''' </summary>
    <System.ComponentModel.Browsable(True), ComponentModel.Description("Obtiene el sexto control TextBox.")> _
    Public ReadOnly Property TextBox6() As Windows.Forms.TextBox
        Get
            Return uxtxtIban6
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el séptimo control TextBox.
    ''' </summary>
    <System.ComponentModel.Browsable(True), ComponentModel.Description("Obtiene el séptimo control TextBox.")> _
    Public ReadOnly Property TextBox7() As Windows.Forms.TextBox
        Get
            Return uxtxtIban7
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el octavo control TextBox.
    ''' </summary>
    <System.ComponentModel.Browsable(True), ComponentModel.Description("Obtiene el octavo control TextBox.")> _
    Public ReadOnly Property TextBox8() As Windows.Forms.TextBox
        Get
            Return uxtxtIban8
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el noveno control TextBox.
    ''' </summary>
    <System.ComponentModel.Browsable(True), ComponentModel.Description("Obtiene el noveno control TextBox.")> _
    Public ReadOnly Property TextBox9() As Windows.Forms.TextBox
        Get
            Return uxtxtIban9
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Obtiene o establece el valor del código Iban del cliente o proveedor.
    ''' </summary>
    Public Property Valor() As String
        Get
            ' Empty boxes add nothing, so gaps close up: boxes "ES91", "2100" and "" give
            ' "ES912100".
            Return uxtxtIban1.Text.Trim() & uxtxtIban2.Text.Trim() & uxtxtIban3.Text.Trim() & uxtxtIban4.Text.Trim() & uxtxtIban5.Text.Trim() & uxtxtIban6.Text.Trim() & uxtxtIban7.Text.Trim() & uxtxtIban8.Text.Trim() & uxtxtIban9.Text.Trim()
        End Get
        Set(value As String)
            Dim regExp As Regex
            Dim match As Match
            ' All nine boxes get an empty string first, so the fill loop's "first empty box" test
            ' starts again from box one.
            PonerValor(String.Empty, uxtxtIban1)
            PonerValor(String.Empty, uxtxtIban2)
            PonerValor(String.Empty, uxtxtIban3)
            PonerValor(String.Empty, uxtxtIban4)
            PonerValor(String.Empty, uxtxtIban5)
            PonerValor(String.Empty, uxtxtIban6)
            PonerValor(String.Empty, uxtxtIban7)
            PonerValor(String.Empty, uxtxtIban8)
            PonerValor(String.Empty, uxtxtIban9)
            ' Splits the value into groups of four. A tail of one to three characters yields one
            ' shorter group. A 34-character code fills eight boxes of four and the ninth box of
            ' two, while a tail "ABC" stays "ABC".
            regExp = New Regex(".{1,4}")

            ' Only the ends of the value are trimmed, so inner spaces stay inside the groups. Each
            ' group goes to the first box whose trimmed text is empty, which fills the boxes in
            ' order. A 38-character value makes ten groups, and the tenth matches no case and is
            ' dropped.
            For Each match In regExp.Matches(value.Trim())
                Select Case True
                    Case String.IsNullOrEmpty(uxtxtIban1.Text.Trim())
                        PonerValor(match.Value, uxtxtIban1)
                    Case String.IsNullOrEmpty(uxtxtIban2.Text.Trim())
                        PonerValor(match.Value, uxtxtIban2)
                    Case String.IsNullOrEmpty(uxtxtIban3.Text.Trim())
                        PonerValor(match.Value, uxtxtIban3)
                    Case String.IsNullOrEmpty(uxtxtIban4.Text.Trim())
                        PonerValor(match.Value, uxtxtIban4)
                    Case String.IsNullOrEmpty(uxtxtIban5.Text.Trim())
                        PonerValor(match.Value, uxtxtIban5)
                    Case String.IsNullOrEmpty(uxtxtIban6.Text.Trim())
                        PonerValor(match.Value, uxtxtIban6)
                    Case String.IsNullOrEmpty(uxtxtIban7.Text.Trim())
                        PonerValor(match.Value, uxtxtIban7)
                    Case String.IsNullOrEmpty(uxtxtIban8.Text.Trim())
                        PonerValor(match.Value, uxtxtIban8)
                    Case String.IsNullOrEmpty(uxtxtIban9.Text.Trim())
                        PonerValor(match.Value, uxtxtIban9)
                End Select
            Next
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el valor del código Iban del cliente o proveedor separado en grupos por espacios.
    ''' </summary>
    Public ReadOnly Property ValorFormateado() As String
        Get
            Dim codigoIban As String

            ' Each box is joined with one space, so empty middle boxes leave runs of spaces. The
            ' trailing Trim only removes the spaces left by empty boxes at the end: "ES91",
            ' "2100", "0418" and six empty boxes give "ES91 2100 0418".
            codigoIban = uxtxtIban1.Text.Trim() & " " & uxtxtIban2.Text.Trim() & " " & uxtxtIban3.Text.Trim() & " " & uxtxtIban4.Text.Trim() & " " & uxtxtIban5.Text.Trim() & " " & uxtxtIban6.Text.Trim() & " " & uxtxtIban7.Text.Trim() & " " & uxtxtIban8.Text.Trim() & " " & uxtxtIban9.Text.Trim()
            Return codigoIban.Trim

        End Get
    End Property

#Region " Declaraciones "

#Region " Variables "

    ''' <summary>
    ''' Set to True only by Inicializacion. Every initialization path checks it, so the form is
    ''' looked up and the panel set up once.
    ''' </summary>
    Protected bCargado As Boolean

    ''' <summary>
    ''' These four flags are shared by all nine boxes. They are set on KeyDown and cleared on KeyUp,
    ''' and ControlarFocoCajasTexto reads them to tell deleting or arrow navigation apart from plain
    ''' typing.
    ''' </summary>
    Private bTeclaSuprimirPulsada As Boolean
    Private bTeclaRetrocesoPulsada As Boolean
    Private bTeclaIzquierdaPulsada As Boolean
    Private bTeclaDerechaPulsada As Boolean

#End Region

#Region " Propiedades "

    ''' <summary>
    ''' Assigned once, from ParentChanged.
    ''' </summary>
    Protected WithEvents myParentControl As Control
    ''' <summary>
    ''' Because it is declared WithEvents, assigning a GalvaraForm here attaches myForm_BeforeLoad.
    ''' It stays Nothing when the hosting form is of another type.
    ''' </summary>
    Protected WithEvents myForm As Comun.ControlUX.GalvaraForm

#End Region

#End Region

#End Region

#Region " Metodos "

#Region " [Sub] Inicializacion() "

    ''' <summary>
    ''' The empty Catch swallows any failure, and bCargado then stays False, so a later BeforeLoad
    ''' or Load tries again.
    ''' </summary>
    Private Sub Inicializacion()

        Try

            If Not bCargado Then

                Me.CogerFormulario()

                Me.bCargado = True

            End If

        Catch

        End Try

    End Sub

#End Region

#End Region

#Region " Eventos "

    Private Sub PanelIban_BindingContextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.BindingContextChanged
        Try
            ' Detaching the handler makes it run on the first binding-context change only. It
            ' looks up the form early so a GalvaraForm's BeforeLoad can reach this control, but it
            ' leaves bCargado alone so that Inicializacion still runs later.
            RemoveHandler Me.BindingContextChanged, AddressOf PanelIban_BindingContextChanged
            If Not GLOBAL_TiempoDiseno Then
                If Not Me.bCargado Then
                    Me.CogerFormulario()
                End If
            End If
        Catch

        End Try

    End Sub

    Private Sub PanelIban_ParentChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        Try
            ' Detaches itself after the first parent change, so myParentControl keeps the first
            ' parent it was given.
            RemoveHandler Me.ParentChanged, AddressOf PanelIban_ParentChanged
            Me.myParentControl = Me.Parent

        Catch

        End Try

    End Sub

    Private Sub myForm_BeforeLoad(sender As System.Object, e As System.EventArgs) Handles myForm.BeforeLoad
        Try

            ' Runs once. myForm is set only when the hosting form is a GalvaraForm, so otherwise
            ' this event never arrives and Load does the initialization.
            RemoveHandler Me.myForm.BeforeLoad, AddressOf myForm_BeforeLoad

            If Not GLOBAL_TiempoDiseno Then

                If Not Me.bCargado Then

                    Me.Inicializacion()

                End If

            End If

        Catch

        End Try

    End Sub

    Private Sub PanelIban_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The transparent background is applied only when GLOBAL_TiempoDiseno is set, and in
            ' that case no initialization follows.
            If GLOBAL_TiempoDiseno Then Me.BackColor = Color.Transparent

            If Not GLOBAL_TiempoDiseno Then

                ' This is the fallback for hosts that are not a GalvaraForm. When BeforeLoad has
                ' already run Inicializacion, bCargado skips this.
                If Not Me.bCargado Then

                    Me.Inicializacion()

                End If

            End If

        Catch

        End Try

    End Sub

#End Region

#Region " Funciones "

#Region " CogerFormulario "

    Private Sub CogerFormulario()

        ' A form already found is kept. When there is no form yet, or it is not a GalvaraForm,
        ' myForm stays Nothing and a later call looks again.
        If Me.myForm Is Nothing Then

            Dim frm As Form = Me.FindForm

            If frm IsNot Nothing Then

                Me.myForm = TryCast(frm, Comun.ControlUX.GalvaraForm)

            End If

        End If

    End Sub

#End Region

#Region " [Function] Validar() "

    ''' <summary>
    ''' Returns True only for a correct IBAN, or for an empty one when esObligatorio is False. With
    ''' mostrarIconoError False a failure still returns False but sets no message. A result outside
    ''' the listed cases, or an exception, ends the function without a Return, so it returns the
    ''' Boolean default, False.
    ''' </summary>
    Public Function Validar( _
    Optional ByVal mostrarIconoError As Boolean = True, _
    Optional ByVal esObligatorio As Boolean = False) As Boolean

        Try

            ' Validates the same joined text that Valor returns, with no spaces.
            Dim codigoIban As String = uxtxtIban1.Text.Trim() & uxtxtIban2.Text.Trim() & uxtxtIban3.Text.Trim() & uxtxtIban4.Text.Trim() & uxtxtIban5.Text.Trim() & uxtxtIban6.Text.Trim() & uxtxtIban7.Text.Trim() & uxtxtIban8.Text.Trim() & uxtxtIban9.Text.Trim()
            Select Case Comun.Datos.RegExp.ValidarIban(codigoIban)
                Case Comun.Datos.RegExp.ResultadoValidacionIban.Correcto
                    ' Passing an empty string clears any icon left by an earlier failed check.
                    uxErrorProvider.SetError(Me, String.Empty)
                    Return True

                Case Comun.Datos.RegExp.ResultadoValidacionIban.CadenaVacia
                    If esObligatorio = True Then
                        If mostrarIconoError Then uxErrorProvider.SetError(Me, "Por favor, introduzca el IBAN.")
                        Return False
                    Else
                        uxErrorProvider.SetError(Me, String.Empty)
                        Return True
                    End If

                Case Comun.Datos.RegExp.ResultadoValidacionIban.DemasiadoCorto
                    If mostrarIconoError Then uxErrorProvider.SetError(Me, "El IBAN introducido es demasiado corto.")
                    Return False

                Case Comun.Datos.RegExp.ResultadoValidacionIban.DemasiadoCortoParaEsePais
                    If mostrarIconoError Then uxErrorProvider.SetError(Me, "El IBAN introducido es demasiado corto para su país.")
                    Return False

                Case Comun.Datos.RegExp.ResultadoValidacionIban.DemasiadoLargoParaEsePais
                    If mostrarIconoError Then uxErrorProvider.SetError(Me, "El IBAN introducido es demasiado largo para su país.")
                    Return False

                Case Comun.Datos.RegExp.ResultadoValidacionIban.DigitoControlIncorrecto
                    If mostrarIconoError Then uxErrorProvider.SetError(Me, "Los dígitos de control del IBAN no son correctos.")
                    Return False

            End Select

        Catch ex As Exception

            ' The exception is logged, and the function then falls through to return False.
            LogModulo(ex)

        End Try

    End Function

#End Region

#End Region

#Region " UxTxtDc_KeyDown "

    ''' <summary>
    ''' Runs before the key changes the caret or the text. SelectionStart therefore still shows
    ''' where the caret was before the key, which is what lets ControlarFocoCajasTexto detect an
    ''' arrow pressed at the edge of a box.
    ''' </summary>
    Private Sub uxtxtIban_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles uxtxtIban1.KeyDown, uxtxtIban2.KeyDown, uxtxtIban3.KeyDown, uxtxtIban4.KeyDown, uxtxtIban5.KeyDown, uxtxtIban6.KeyDown, uxtxtIban7.KeyDown, uxtxtIban8.KeyDown, uxtxtIban9.KeyDown

        Try
            If e.KeyCode = Keys.Delete Then bTeclaSuprimirPulsada = True
            If e.KeyCode = Keys.Back Then bTeclaRetrocesoPulsada = True
            If e.KeyCode = Keys.Left Then bTeclaIzquierdaPulsada = True
            If e.KeyCode = Keys.Right Then bTeclaDerechaPulsada = True

            ' Only the arrow keys act here. Delete and Backspace only set their flags and take
            ' effect through TextChanged once the text has actually changed.
            If bTeclaIzquierdaPulsada OrElse bTeclaDerechaPulsada Then

                ' The sender's name picks its neighbours in the chain. The first box has no
                ' previous box and the ninth has no next, so both pass Nothing there.
                Select Case CType(sender, TextBoxI).Name
                    Case uxtxtIban1.Name
                        ControlarFocoCajasTexto(Nothing, uxtxtIban1, uxtxtIban2)

                    Case uxtxtIban2.Name
                        ControlarFocoCajasTexto(uxtxtIban1, uxtxtIban2, uxtxtIban3)

                    Case uxtxtIban3.Name
                        ControlarFocoCajasTexto(uxtxtIban2, uxtxtIban3, uxtxtIban4)

                    Case uxtxtIban4.Name
                        ControlarFocoCajasTexto(uxtxtIban3, uxtxtIban4, uxtxtIban5)

                    Case uxtxtIban5.Name
                        ControlarFocoCajasTexto(uxtxtIban4, uxtxtIban5, uxtxtIban6)

                    Case uxtxtIban6.Name
                        ControlarFocoCajasTexto(uxtxtIban5, uxtxtIban6, uxtxtIban7)

                    Case uxtxtIban7.Name
                        ControlarFocoCajasTexto(uxtxtIban6, uxtxtIban7, uxtxtIban8)

                    Case uxtxtIban8.Name
                        ControlarFocoCajasTexto(uxtxtIban7, uxtxtIban8, uxtxtIban9)

                    Case uxtxtIban9.Name
                        ControlarFocoCajasTexto(uxtxtIban8, uxtxtIban9, Nothing)

                End Select

            End If

        Catch ex As Exception

            LogModulo(ex)

        End Try

    End Sub

#End Region

#Region " UxTxtDc_KeyUp "

    ''' <summary>
    ''' Clears only the flag of the key that was released. A flag can stay True if the key goes up
    ''' after focus has left every box.
    ''' </summary>
    Private Sub uxtxtIban_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles uxtxtIban1.KeyUp, uxtxtIban2.KeyUp, uxtxtIban3.KeyUp, uxtxtIban4.KeyUp, uxtxtIban5.KeyUp, uxtxtIban6.KeyUp, uxtxtIban7.KeyUp, uxtxtIban8.KeyUp, uxtxtIban9.KeyUp

        Try
            If e.KeyCode = Keys.Delete Then bTeclaSuprimirPulsada = False
            If e.KeyCode = Keys.Back Then bTeclaRetrocesoPulsada = False
            If e.KeyCode = Keys.Left Then bTeclaIzquierdaPulsada = False
            If e.KeyCode = Keys.Right Then bTeclaDerechaPulsada = False

        Catch ex As Exception
            LogModulo(ex)

        End Try

    End Sub

#End Region

#Region " ControlarFoco "

    ''' <summary>
    ''' Mueve el foco en la secuencia de controles TextBox en función de donde se mueva el cursor.
    ''' </summary>
    ''' <param name="textBoxAnterior">Control TextBox anterior en la secuencia o Nothing en el caso de estar al principio.</param>
    ''' <param name="textBoxActual">Control TextBox en el que está el cursor.</param>
    ''' <param name="textBoxSiguiente">Control TextBox siguiente en la secuencia o Nothing en el caso de estar al final.</param>
    Private Sub ControlarFocoCajasTexto(ByRef textBoxAnterior As TextBoxI, ByRef textBoxActual As TextBoxI, ByRef textBoxSiguiente As TextBoxI)

        Try
            ' Raised on every call, including the ones from arrow keys that change no text.
            RaiseEvent TextChangedTextBoxes(Me, EventArgs.Empty)

            'MOVIMIENTO CON LA TECLA "SUPRIMIR"
            If bTeclaSuprimirPulsada OrElse bTeclaDerechaPulsada Then
                ' With Right, this checks the caret position before the move. A caret already at
                ' the end jumps to the start of the next box. With Delete, the text has already
                ' changed: deleting the last character leaves the caret at the end, so focus moves
                ' on. The method exits at the end of the box even when there is no next box.
                If textBoxActual.SelectionStart = textBoxActual.Text.Length Then
                    If textBoxSiguiente IsNot Nothing Then
                        If textBoxSiguiente.CanFocus Then
                            textBoxSiguiente.Focus()
                            textBoxSiguiente.SelectionStart = 0
                        End If
                    End If
                    Exit Sub
                End If
            End If

            'MOVIMIENTO CON LA TECLA "RETROCESO"
            If bTeclaIzquierdaPulsada OrElse bTeclaRetrocesoPulsada Then
                ' Pressing Left at position 0, or a Backspace that leaves the caret at 0, moves to
                ' the previous box and puts the caret after its last character, ready to keep
                ' deleting. The method exits only if the move happened.
                If textBoxActual.SelectionStart = 0 Then
                    If textBoxAnterior IsNot Nothing Then
                        If textBoxAnterior.CanFocus Then
                            textBoxAnterior.Focus()
                            textBoxAnterior.SelectionStart = textBoxAnterior.Text.Length
                            Exit Sub
                        End If
                    End If
                End If
            End If

            'MOVIMIENTO AUTOMATICO
            If Not bTeclaSuprimirPulsada AndAlso Not bTeclaRetrocesoPulsada AndAlso Not bTeclaIzquierdaPulsada AndAlso Not bTeclaDerechaPulsada Then
                ' Advances only while no tracked key is held, that is, during typing or Valor's
                ' filling. If MaxLength is 4, typing the fourth character leaves SelectionStart at
                ' 4, and focus goes to the start of the next box.
                If textBoxActual.SelectionStart = textBoxActual.MaxLength Then
                    If textBoxSiguiente IsNot Nothing Then
                        If textBoxSiguiente.CanFocus Then
                            textBoxSiguiente.Focus()
                            textBoxSiguiente.SelectionStart = 0
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            LogModulo(ex)

        End Try

    End Sub

#End Region

#Region " TextChanged "

#Region " uxtxtIban1_TextChanged "

    Private Sub uxtxtIban1_TextChanged(sender As Object, e As System.EventArgs) Handles uxtxtIban1.TextChanged

        ' Each TextChanged handler passes its own neighbours. Box 1 passes Nothing as previous and
        ' box 9 passes Nothing as next, so moves stop at the ends.
        ControlarFocoCajasTexto(Nothing, uxtxtIban1, uxtxtIban2)

    End Sub

#End Region

#Region " uxtxtIban2_TextChanged "

    Private Sub uxtxtIban2_TextChanged(sender As Object, e As System.EventArgs) Handles uxtxtIban2.TextChanged

        ControlarFocoCajasTexto(uxtxtIban1, uxtxtIban2, uxtxtIban3)

    End Sub

#End Region

#Region " uxtxtIban3_TextChanged "

    Private Sub uxtxtIban3_TextChanged(sender As Object, e As System.EventArgs) Handles uxtxtIban3.TextChanged

        ControlarFocoCajasTexto(uxtxtIban2, uxtxtIban3, uxtxtIban4)


    End Sub

#End Region

#Region " uxtxtIban4_TextChanged "

    Private Sub uxtxtIban4_TextChanged(sender As Object, e As System.EventArgs) Handles uxtxtIban4.TextChanged

        ControlarFocoCajasTexto(uxtxtIban3, uxtxtIban4, uxtxtIban5)

    End Sub

#End Region

#Region " uxtxtIban5_TextChanged "

    Private Sub uxtxtIban5_TextChanged(sender As Object, e As System.EventArgs) Handles uxtxtIban5.TextChanged

        ControlarFocoCajasTexto(uxtxtIban4, uxtxtIban5, uxtxtIban6)


    End Sub

#End Region

#Region " uxtxtIban6_TextChanged "

    Private Sub uxtxtIban6_TextChanged(sender As Object, e As System.EventArgs) Handles uxtxtIban6.TextChanged

        ControlarFocoCajasTexto(uxtxtIban5, uxtxtIban6, uxtxtIban7)


    End Sub

#End Region

#Region " uxtxtIban7_TextChanged "

    Private Sub uxtxtIban7_TextChanged(sender As Object, e As System.EventArgs) Handles uxtxtIban7.TextChanged

        ControlarFocoCajasTexto(uxtxtIban6, uxtxtIban7, uxtxtIban8)
    End Sub

#End Region

#Region " uxtxtIban8_TextChanged "

    Private Sub uxtxtIban8_TextChanged(sender As Object, e As System.EventArgs) Handles uxtxtIban8.TextChanged

        ControlarFocoCajasTexto(uxtxtIban7, uxtxtIban8, uxtxtIban9)


    End Sub

#End Region

#Region " uxtxtIban9_TextChanged "

    Private Sub uxtxtIban9_TextChanged(sender As Object, e As System.EventArgs) Handles uxtxtIban9.TextChanged

        ' As the last box, it passes Nothing as next, so a full box 9 keeps the focus.
        ControlarFocoCajasTexto(uxtxtIban8, uxtxtIban9, Nothing)

    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Removes the error icon without validating, unlike Validar, which sets or clears the icon
    ''' from the result.
    ''' </summary>
    Public Sub LimpiaErrores()
        uxErrorProvider.SetError(Me, String.Empty)
    End Sub

End Class
