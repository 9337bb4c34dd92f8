''' <summary>
''' LabelText is a composite control that pairs a label (uxlblEtiqueta) with an inner TextBoxI
''' (uxtxtFiltro) and forwards most text-box settings straight to that inner box. Valor, BorrarValor
''' and EsconderEtiqueta share one rule: in Web label style, the label is shown only while the text
''' is empty, so it acts like a placeholder. PonerValor fills the text from the sNombreCampo column
''' of a DataRow, optionally through Formato, and Enlaces packages the current text under the field
''' and parameter names for saving. Events of the inner controls are re-raised as this control's own
''' events, and key events are withheld while the box is locked.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
<System.ComponentModel.DefaultEvent("TextChangedTextBox")> _
Public Class LabelText
    Inherits Recursos.LabelBase

    ''' <summary>Obtiene el control TextBox asociado.</summary>
    <ComponentModel.Browsable(False)> _
    <ComponentModel.Description("Obtiene el control TextBox asociado.")> _
    Public ReadOnly Property TextBox() As Recursos.TextBoxI
        Get
            ' Returns the inner box itself, so text written through this reference skips the
            ' Web-style label toggling that the Valor setter does.
            Return uxtxtFiltro
        End Get
    End Property

#Region "Valor"

    ''' <summary>Obtiene o establece el valor del TextBox.</summary>
    <ComponentModel.Browsable(False)> _
    <ComponentModel.Description("Obtiene o establece el valor del TextBox.")> _
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property Valor() As String
        Get
            ' The raw text is returned as is, with no parsing or formatting applied.
            Return uxtxtFiltro.Text
        End Get
        Set(ByVal value As String)
            uxtxtFiltro.Text = value
            ' In Web style the label follows the text: setting "abc" hides it and setting "" shows
            ' it again. In any other style the label's visibility is left alone.
            If Me.EstiloEtiqueta = EstiloControlEtiqueta.Web AndAlso uxtxtFiltro.Text.Length > 0 Then
                uxlblEtiqueta.Visible = False
            ElseIf Me.EstiloEtiqueta = EstiloControlEtiqueta.Web AndAlso uxtxtFiltro.Text.Length = 0 Then
                uxlblEtiqueta.Visible = True
            End If
        End Set
    End Property

    ''' <summary>Obtiene el valor del control (para uso interno).</summary>
    <ComponentModel.Browsable(False)> _
    <ComponentModel.Description("Obtiene el valor del control (para uso interno).")> _
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Protected Overrides ReadOnly Property ValorInterno() As Object
        Get
            ' Gives the base class the same string as Valor, typed as Object.
            Return Valor
        End Get
    End Property

    'Propiedad que almacena el formato de cadena que se usará en la función PonerValor.
    Private sFormato As String
    ''' <summary>Obtiene o establece el formato de cadena que se usará en la función PonerValor.</summary>
    <ComponentModel.Description("Obtiene o establece el formato de cadena que se usará en la función PonerValor.")> _
    <ComponentModel.Browsable(True)> _
    <ComponentModel.DefaultValue("")> _
    Public Property Formato() As String
        Get
            Return sFormato
        End Get
        Set(ByVal value As String)
            ' PonerValor skips Format only when this is Nothing; an empty string still sends
            ' values through Format, with an empty pattern.
            sFormato = value
        End Set
    End Property

    ''' <summary>Obtiene los enlaces de guardado para conexiones de acceso directo a BB.DD.</summary>
    <ComponentModel.Browsable(False)> _
    <ComponentModel.Description("Obtiene los enlaces de guardado para conexiones de acceso directo a BB.DD.")> _
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overrides ReadOnly Property Enlaces() As Recursos.Comun.Datos.GestorEnlaces
        Get
            ' Both names are checked on every read, even when AutoGuardar is False. Because VB
            ' string comparison treats Nothing as equal to String.Empty, an unset name also
            ' throws.
            If sNombreCampo = String.Empty Then
                Throw New Exception("La propiedad NombreCampo no puede ser una cadena vacía.")
            End If
            If sNombreParametro = String.Empty Then
                Throw New Exception("La propiedad NombreParametro no puede ser una cadena vacía.")
            End If

            ' A new collection is built on each read. When AutoGuardar is False it is returned
            ' empty, so nothing is saved for this control.
            Dim Nodo As New Recursos.Comun.Datos.GestorEnlaces
            If Me.AutoGuardar Then
                ' The entry returned by Add takes the text as it is at the moment Enlaces is read.
                Nodo.Add(sNombreCampo, sNombreParametro).Valor = Valor
            End If
            Return Nodo
        End Get
    End Property

#End Region

#Region "TextBoxI"

    ''' <summary>Obtiene o establece si el usuario podrá modificar los datos del control.</summary>
    <ComponentModel.Category("Varios (TextBox)")> _
    <ComponentModel.DefaultValue(False)> _
    <ComponentModel.Description("Obtiene o establece si el usuario podrá modificar los datos del control.")> _
    <ComponentModel.Browsable(True)> _
    Public Property Bloqueado() As Boolean
        Get
            ' Besides locking the inner box, this flag decides whether KeyDownTextBox and
            ' KeyPressTextBox are raised.
            Return uxtxtFiltro.Bloqueado
        End Get
        Set(ByVal value As Boolean)
            uxtxtFiltro.Bloqueado = value
        End Set
    End Property

    <ComponentModel.Category("Varios (TextBox)")> _
    <ComponentModel.Browsable(True)> _
    <ComponentModel.Description("Obtiene o establece el tipo de datos que se permitirán introducir en el control.")> _
    Public Property TipoDatosValidacion() As Recursos.TextBoxI.TipoDatos
        Get
            Return uxtxtFiltro.TipoDatosValidacion
        End Get
        Set(ByVal value As Recursos.TextBoxI.TipoDatos)
            ' The type is stored first so that the Select below reads back what the inner box
            ' actually holds.
            uxtxtFiltro.TipoDatosValidacion = value

            ' Each type also resets alignment and ForzarCero. Entero and Real are right-aligned
            ' and force zero; Caracter, Dni and TarjetaResidencia are left-aligned and do not. Any
            ' other value leaves both unchanged. For example, assigning Real makes a later
            ' BorrarValor write "0" instead of clearing the box.
            Select Case uxtxtFiltro.TipoDatosValidacion
                Case TextBoxI.TipoDatos.Caracter
                    Me.TextAlign = HorizontalAlignment.Left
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

    <ComponentModel.Category("Varios (TextBox)")> _
    <ComponentModel.DefaultValue(2)> _
    <ComponentModel.Browsable(True)> _
    <ComponentModel.Description("Obtiene o establece el número de decimales que se mostrarán cuando el tipo de validación de los datos es real.")> _
    Public Property Decimales() As Integer
        Get
            ' Forwarded to the inner box; it matters only for the Real validation type.
            Return uxtxtFiltro.Decimales
        End Get
        Set(ByVal value As Integer)
            uxtxtFiltro.Decimales = value
        End Set
    End Property

    <ComponentModel.Category("Varios (TextBox)")> _
    <ComponentModel.Browsable(True)> _
    <ComponentModel.Description("Obtiene o establece el valor mínimo cuando el tipo de validación de los datos es entero o real.")> _
    <ComponentModel.DefaultValue(Int32.MinValue + 1)> _
    Public Property ValorMinimo() As Integer
        Get
            ' ValorMinimo and ValorMaximo are stored on the inner box, which applies them to
            ' Entero and Real input.
            Return uxtxtFiltro.ValorMinimo
        End Get
        Set(ByVal value As Integer)
            uxtxtFiltro.ValorMinimo = value
        End Set
    End Property

    <ComponentModel.Category("Varios (TextBox)")> _
    <ComponentModel.Browsable(True)> _
    <ComponentModel.Description("Obtiene o establece el valor máximo cuando el tipo de validación de los datos es entero o real.")> _
    <ComponentModel.DefaultValue(Int32.MaxValue)> _
    Public Property ValorMaximo() As Integer
        Get
            Return uxtxtFiltro.ValorMaximo
        End Get
        Set(ByVal value As Integer)
            uxtxtFiltro.ValorMaximo = value
        End Set
    End Property


    <ComponentModel.Category("Varios (TextBox)")> _
    <ComponentModel.Browsable(True)> _
    <ComponentModel.Description("Obtiene o establece el color del fondo del control cuando este obtiene el foco.")> _
    Public Property ColorFoco() As System.Drawing.Color
        Get
            ' ColorFoco is used only when CambiarColorEnFoco is True.
            Return uxtxtFiltro.ColorFoco
        End Get
        Set(ByVal value As System.Drawing.Color)
            uxtxtFiltro.ColorFoco = value
        End Set
    End Property

    <ComponentModel.Category("Varios (TextBox)")> _
    <ComponentModel.Browsable(True)> _
    <ComponentModel.Description("Obtiene o establece si se cambiará el color de fondo del control cuando este obtenga el foco.")> _
    <ComponentModel.DefaultValue(False)> _
    Public Property CambiarColorEnFoco() As Boolean
        Get
            Return uxtxtFiltro.CambiarColorEnFoco
        End Get
        Set(ByVal value As Boolean)
            uxtxtFiltro.CambiarColorEnFoco = value
        End Set
    End Property

    <ComponentModel.Category("Varios (TextBox)")> _
    <ComponentModel.Browsable(True)> _
    <ComponentModel.Description("Obtiene o establece que cuando el control queda vacío establecerá su valor a cero.")> _
    <ComponentModel.DefaultValue(False)> _
    Public Property ForzarCero() As Boolean
        Get
            ' Read by BorrarValor to choose between writing "0" and clearing the text;
            ' TipoDatosValidacion also overwrites it.
            Return uxtxtFiltro.ForzarCero
        End Get
        Set(ByVal value As Boolean)
            uxtxtFiltro.ForzarCero = value
        End Set
    End Property


    <ComponentModel.Category("Varios (TextBox)")> _
    <ComponentModel.Browsable(True)> _
    <ComponentModel.Description("Obtiene o establece cómo se alinea el texto en un control System.Windows.Forms.TextBox.")> _
    Public Shadows Property TextAlign() As System.Windows.Forms.HorizontalAlignment
        Get
            ' Shadows the control's own TextAlign so that alignment applies to the inner text box,
            ' not to the container.
            Return uxtxtFiltro.TextAlign
        End Get
        Set(ByVal value As System.Windows.Forms.HorizontalAlignment)
            uxtxtFiltro.TextAlign = value
        End Set
    End Property

    <ComponentModel.Category("Varios (TextBox)")> _
    <ComponentModel.Browsable(True)> _
    <ComponentModel.Description("Obtiene o establece si el control System.Windows.Forms.TextBox modifica la condición de mayúscula o minúscula de los caracteres a medida que se escriben.")> _
    Public Shadows Property CharacterCasing() As System.Windows.Forms.CharacterCasing
        Get
            Return uxtxtFiltro.CharacterCasing
        End Get
        Set(ByVal value As System.Windows.Forms.CharacterCasing)
            uxtxtFiltro.CharacterCasing = value
        End Set
    End Property

    <ComponentModel.Category("Varios (TextBox)")> _
    <ComponentModel.Browsable(True)> _
    <ComponentModel.Description("Obtiene o establece un valor que indica si éste es un control System.Windows.Forms.TextBox multilínea.")> _
    <ComponentModel.DefaultValue(False)> _
    Public Shadows Property Multiline() As Boolean
        Get
            Return uxtxtFiltro.Multiline
        End Get
        Set(ByVal value As Boolean)
            uxtxtFiltro.Multiline = value
            ' When Multiline is switched on, the box is stretched to the panel height minus
            ' iDiferenciaAltura and given a vertical scrollbar; for a 60-pixel panel that gives
            ' 56. Switching it off only removes the scrollbar and keeps the stretched height.
            If uxtxtFiltro.Multiline Then
                uxtxtFiltro.Height = uxpnlControles.Height - iDiferenciaAltura
                uxtxtFiltro.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
            Else
                uxtxtFiltro.ScrollBars = System.Windows.Forms.ScrollBars.None
            End If
        End Set
    End Property

    <ComponentModel.Category("Varios (TextBox)")> _
    <ComponentModel.Browsable(True)> _
    <ComponentModel.Description("Obtiene o establece el número máximo de caracteres que el usuario puede escribir o pegar en el control de cuadro de texto.")> _
    <ComponentModel.DefaultValue(32767)> _
    Public Shadows Property MaxLength() As Integer
        Get
            ' The default of 32767 matches the WinForms TextBox default.
            Return uxtxtFiltro.MaxLength
        End Get
        Set(ByVal value As Integer)
            uxtxtFiltro.MaxLength = value
        End Set
    End Property

    <ComponentModel.Category("Varios (TextBox)")> _
    <ComponentModel.Browsable(True)> _
    <ComponentModel.Description("Obtiene o establece si el cuadro de texto admite la tecla 'ENTRAR' como salto de línea.")> _
    <ComponentModel.DefaultValue(False)> _
    Public Shadows Property AcceptsReturn() As Boolean
        Get
            Return uxtxtFiltro.AcceptsReturn
        End Get
        Set(ByVal value As Boolean)
            uxtxtFiltro.AcceptsReturn = value
        End Set
    End Property

    <ComponentModel.Category("Varios (TextBox)")> _
    <ComponentModel.Browsable(True)> _
    <ComponentModel.Description("Obtiene o establece si el cuadro de texto utilizará el corrector ortográfico.")> _
    <ComponentModel.DefaultValue(False)> _
    Public Shadows Property UtilizarCorrectorOrtografico() As Boolean
        Get
            Return uxtxtFiltro.UtilizarCorrectorOrtografico
        End Get
        Set(ByVal value As Boolean)
            uxtxtFiltro.UtilizarCorrectorOrtografico = value
        End Set
    End Property

    <ComponentModel.Category("Varios (TextBox)")> _
    <ComponentModel.Browsable(True)> _
    <ComponentModel.Description("Cuando está establecido en True, se selecciona todo el texto del control cuando este obtiene el foco.")> _
    <ComponentModel.DefaultValue(False)> _
    Public Shadows Property SeleccionarTodoEnFoco() As Boolean
        Get
            Return uxtxtFiltro.SeleccionarTodoEnFoco
        End Get
        Set(ByVal value As Boolean)
            uxtxtFiltro.SeleccionarTodoEnFoco = value
        End Set
    End Property

#End Region

#Region "Eventos"

    ''' <summary>
    ''' This is the height gap, in pixels, left between the panel and a multiline text box.
    ''' </summary>
    Private Const iDiferenciaAltura As Integer = 4
    Private iTipoComparacion As Recursos.Comun.ControlUX.CadenaArgs = Recursos.Comun.ControlUX.CadenaArgs.Contiene

    ''' <summary>
    ''' Overrides the base loading hook with no work, because the value arrives only through Valor
    ''' or PonerValor.
    ''' </summary>
    Protected Overrides Sub Cargar()
    End Sub

    Private Sub uxtxtFiltro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.TextChanged
        ' The sender passed on is the inner text box, not this LabelText.
        RaiseEvent TextChangedTextBox(sender, e)
    End Sub

    Private Sub uxtxtFiltro_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.GotFocus
        RaiseEvent GotFocusTextBox(sender, e)
    End Sub

    Private Sub uxtxtFiltro_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.LostFocus
        RaiseEvent LostFocusTextBox(sender, e)
    End Sub

    Private Sub uxtxtFiltro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxtxtFiltro.KeyDown
        ' While the box is locked, key events are not passed on, so subscribers never see
        ' keystrokes for it.
        If Not uxtxtFiltro.Bloqueado Then
            RaiseEvent KeyDownTextBox(sender, e)
        End If
    End Sub

    Private Sub uxtxtFiltro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uxtxtFiltro.KeyPress
        If Not uxtxtFiltro.Bloqueado Then
            RaiseEvent KeyPressTextBox(sender, e)
        End If
    End Sub

    Private Sub uxtxtFiltro_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtFiltro.DoubleClick
        ' Double-clicks on the text box and on the label share one event; handlers can tell them
        ' apart by the sender.
        RaiseEvent DoubleClickControlesHijos(sender, e)
    End Sub

    Private Sub uxlblEtiqueta_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlblEtiqueta.DoubleClick
        RaiseEvent DoubleClickControlesHijos(sender, e)
    End Sub

#End Region

#Region "Métodos"

    ''' <summary>
    ''' A Nothing row clears the control through BorrarValor, so ForzarCero and IgnorarBorrarValor
    ''' apply there too. Otherwise the sNombreCampo column is read and, if Formato is set, run
    ''' through VB Format. For example, 3.5 with "0.00" gives "3.50" in a culture that uses a point.
    ''' The result then goes through CogeTextoSinNulos. The text is written through TextBox, so the
    ''' Web label is not toggled here.
    ''' </summary>
    Public Overrides Sub PonerValor(ByVal dataRow As System.Data.DataRow)
        If dataRow Is Nothing Then
            Me.BorrarValor()
            Return
        End If

        If sFormato Is Nothing Then
            Me.TextBox.Text = Recursos.Comun.Datos.CogeTextoSinNulos(dataRow(sNombreCampo))
        Else
            Me.TextBox.Text = Recursos.Comun.Datos.CogeTextoSinNulos(Format(dataRow(sNombreCampo), sFormato))
        End If
    End Sub

    Public Overrides Sub BorrarValor()
        ' While IgnorarBorrarValor is set, clearing is skipped and the current text stays.
        If Not IgnorarBorrarValor Then
            If Me.ForzarCero Then
                ' In the zero branch the label's visibility is left as it was.
                Me.TextBox.Text = "0"
            Else
                Me.TextBox.Text = String.Empty
                ' Only the empty-text branch brings back a hidden Web-style label, which matches
                ' the rule applied by the Valor setter.
                If EstiloEtiqueta = EstiloControlEtiqueta.Web AndAlso uxlblEtiqueta.Visible = False Then
                    uxlblEtiqueta.Visible = True
                End If
            End If
        End If
    End Sub

    Public Sub EsconderEtiqueta()
        ' Outside Web style this does nothing. A hidden label returns when Valor is set to empty
        ' or when BorrarValor clears the text.
        If Me.EstiloEtiqueta = EstiloControlEtiqueta.Web Then
            uxlblEtiqueta.Visible = False
        End If
    End Sub

#End Region

#Region "Listeners"

    ''' <summary>
    ''' These events mirror the inner controls' events, and each one passes on the original sender
    ''' and arguments.
    ''' </summary>
    Public Event TextChangedTextBox(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event KeyPressTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event KeyDownTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event GotFocusTextBox(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event LostFocusTextBox(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event DoubleClickControlesHijos(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region

End Class
