' Lets the user format text in the rich text box uxtxtDescripcionLarga, and returns that content
' as RTF or as HTML. On load the font combo is filled with the installed families, and Arial and
' size 10 are chosen by calling their handlers directly. Every style handler builds a new Font
' from the selection's font, changing only one aspect. When the selection mixes fonts,
' SelectionFont is Nothing and the handlers do nothing. ValorHtml moves the selection one
' character at a time to read formatting, then puts the user's selection back. Exceptions in
' handlers go to ControlErrores.LogModulo instead of being thrown.
Imports Recursos.Comun

Public Class RichTextBoxI

    ''' <summary>
    ''' Set by the Load loop and exposed by Fuente. It ends as the Arial family if Arial is found,
    ''' otherwise as the last installed family. It stays Nothing until Load runs.
    ''' </summary>
    Private myFontFamily As FontFamily

    Private Sub RichTextBoxI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim fontFamily As FontFamily
        Dim lineSpace As Integer

        Dim installedFontCollection As New System.Drawing.Text.InstalledFontCollection
        ' The names are added in array order, so the combo item at index i names fontFamilies(i);
        ' the next loop depends on this.
        Dim fontFamilies As FontFamily() = installedFontCollection.Families()


        Try

            For Each fontFamily In fontFamilies
                    uxcmbFuente.Items.Add(fontFamily.Name)
            Next
            For lineSpace = 0 To uxcmbFuente.Items.Count - 1 Step 1
                ' The field is reassigned on every pass, so whatever family the loop stops on is
                ' what Fuente reports.
                myFontFamily = fontFamilies(lineSpace)
                If myFontFamily IsNot Nothing Then
                    If myFontFamily.Name = "Arial" Then
                        uxcmbFuente.SelectedIndex = lineSpace
                        ' Applies Arial to the text box's current selection right away, the same
                        ' way a user's pick would.
                        uxcmbFuente_SelectedIndexChanged(Me, EventArgs.Empty)
                        Exit For
                    End If
                End If
            Next
                ' Looks for the literal item "10" among the size entries. If there is none, no
                ' size is selected or applied.
                For lineSpace = 0 To uxcmbTamañoFuente.Items.Count - 1 Step 1
                    If CStr(uxcmbTamañoFuente.Items.Item(lineSpace)) = "10" Then
                        uxcmbTamañoFuente.SelectedIndex = lineSpace
                        uxcmbTamañoFuente_SelectedValueChanged(Me, EventArgs.Empty)
                        Exit For
                    End If
                Next
        Catch ex As Exception
            Call ControlErrores.LogModulo(ex, Me)

        End Try
    End Sub

    Private Sub uxbtnNegrita_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnNegrita.Click
        Try
            Dim newfontStyle As FontStyle
            Dim newCurrentFont As Font
            Dim existingCurrentFont As Font
            Dim existingfontStyle As FontStyle

            ' SelectionFont is Nothing when the selection spans several fonts, so the button is
            ' ignored there.
            If Me.uxtxtDescripcionLarga.SelectionFont IsNot Nothing Then
                existingCurrentFont = Me.uxtxtDescripcionLarga.SelectionFont
                existingfontStyle = Me.uxtxtDescripcionLarga.SelectionFont.Style
                ' Toggles bold. If bold is already set, Xor clears only that bit: Bold|Italic (1
                ' Or 2 = 3) Xor 1 gives 2, Italic alone. Otherwise Or adds bold and keeps the
                ' other bits.
                If Me.uxtxtDescripcionLarga.SelectionFont.Bold Then
                    newfontStyle = FontStyle.Bold Xor existingfontStyle
                Else
                    newfontStyle = FontStyle.Bold Or existingfontStyle
                End If
                ' A Font's style cannot be changed in place, so a new Font keeps the family and
                ' size and takes the new style.
                newCurrentFont = New System.Drawing.Font(existingCurrentFont.FontFamily, existingCurrentFont.Size, newfontStyle)
                Me.uxtxtDescripcionLarga.SelectionFont = newCurrentFont
            End If
        Catch ex As Exception
            Call ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnSubrayado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnSubrayado.Click
        Try
            Dim newfontStyle As FontStyle
            Dim existingCurrentFont As Font
            Dim newCurrentFont As Font
            Dim existingfontStyle As FontStyle
            If Me.uxtxtDescripcionLarga.SelectionFont IsNot Nothing Then
                existingCurrentFont = Me.uxtxtDescripcionLarga.SelectionFont
                existingfontStyle = Me.uxtxtDescripcionLarga.SelectionFont.Style
                ' Toggles underline with the same Xor/Or rule as bold: Underline (4) is removed if
                ' present and added if absent.
                If Me.uxtxtDescripcionLarga.SelectionFont.Underline Then
                    newfontStyle = FontStyle.Underline Xor existingfontStyle
                Else
                    newfontStyle = FontStyle.Underline Or existingfontStyle
                End If
                newCurrentFont = New System.Drawing.Font(existingCurrentFont.FontFamily, existingCurrentFont.Size, newfontStyle)
                Me.uxtxtDescripcionLarga.SelectionFont = newCurrentFont
            End If
        Catch ex As Exception
            Call ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnCursiva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnCursiva.Click
        Try
            Dim newfontStyle As FontStyle
            Dim newCurrentFont As Font
            Dim existingCurrentFont As Font
            Dim existingfontStyle As FontStyle
            If Me.uxtxtDescripcionLarga.SelectionFont IsNot Nothing Then
                existingCurrentFont = Me.uxtxtDescripcionLarga.SelectionFont
                existingfontStyle = Me.uxtxtDescripcionLarga.SelectionFont.Style
                ' Toggles italic with the same Xor/Or rule: Italic (2) is removed if present and
                ' added if absent.
                If Me.uxtxtDescripcionLarga.SelectionFont.Italic Then
                    newfontStyle = FontStyle.Italic Xor existingfontStyle
                Else
                    newfontStyle = FontStyle.Italic Or existingfontStyle
                End If
                newCurrentFont = New System.Drawing.Font(existingCurrentFont.FontFamily, existingCurrentFont.Size, newfontStyle)
                Me.uxtxtDescripcionLarga.SelectionFont = newCurrentFont
            End If
        Catch ex As Exception
            Call ControlErrores.LogModulo(ex, Me)

        End Try
    End Sub

    Private Sub uxbtnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnColor.Click
        Try
            ' The colour is applied only when the dialog is closed with OK; cancelling leaves the
            ' selection unchanged.
            If uxColorDialog.ShowDialog = windows.forms.DialogResult.OK Then
                Me.uxtxtDescripcionLarga.SelectionColor = uxColorDialog.Color
            End If
        Catch ex As Exception
            Call ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnCopiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnCopiar.Click
        ' These two buttons have no Try block, unlike the other handlers, so any exception from
        ' Copy or Paste is not logged here.
        Me.uxtxtDescripcionLarga.Copy()
    End Sub

    Private Sub uxbtnPegar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnPegar.Click
        Me.uxtxtDescripcionLarga.Paste()
    End Sub

    Private Sub uxcmbFuente_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxcmbFuente.SelectedIndexChanged
        Try
            Dim existingCurrentFont As Font
            Dim newCurrentFont As Font
            Dim existingfontStyle As FontStyle
            If Me.uxtxtDescripcionLarga.SelectionFont IsNot Nothing Then
                existingCurrentFont = Me.uxtxtDescripcionLarga.SelectionFont
                existingfontStyle = Me.uxtxtDescripcionLarga.SelectionFont.Style
                ' The new font is built from the family name shown in the combo, keeping the
                ' selection's size and style.
                newCurrentFont = New System.Drawing.Font(CStr(uxcmbFuente.SelectedItem), existingCurrentFont.Size, existingfontStyle)
                Me.uxtxtDescripcionLarga.SelectionFont = newCurrentFont
            End If
        Catch ex As Exception
            Call ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxcmbTamañoFuente_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uxcmbTamañoFuente.KeyPress
        Try
            'KeyPress de los ComboBox Editables: Impide la pulsación de teclas no numéricas:
            If Not IsNumeric(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso e.KeyChar.ToString <> Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator Then
                ' Control characters pass through so Backspace still works, and the decimal
                ' separator so fractional sizes can be typed.
                e.KeyChar = ""
            End If
        Catch ex As Exception
            ' Typed characters pass through only when they are digits, control keys or the
            ' culture's decimal separator.
            Call ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxcmbTamañoFuente_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbTamañoFuente.LostFocus
        Try
            'LostFocus de los ControlesCombo editable: Aplica el texto introducido manualmente en el control:
            Dim existingCurrentFont As Font
            Dim newCurrentFont As Font
            Dim existingfontStyle As FontStyle
            If Me.uxtxtDescripcionLarga.SelectionFont IsNot Nothing Then
                existingCurrentFont = Me.uxtxtDescripcionLarga.SelectionFont
                existingfontStyle = Me.uxtxtDescripcionLarga.SelectionFont.Style
                ' CSng reads the typed text with the current culture. Empty or non-numeric text
                ' throws, the exception is logged, and the font stays as it was.
                newCurrentFont = New System.Drawing.Font(existingCurrentFont.FontFamily, CSng(uxcmbTamañoFuente.Text), existingfontStyle)
                Me.uxtxtDescripcionLarga.SelectionFont = newCurrentFont
            End If

        Catch ex As Exception
            Call ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxcmbTamañoFuente_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbTamañoFuente.SelectedValueChanged
        Try
            Dim existingCurrentFont As Font
            Dim newCurrentFont As Font
            Dim existingfontStyle As FontStyle
            If Me.uxtxtDescripcionLarga.SelectionFont IsNot Nothing Then
                existingCurrentFont = Me.uxtxtDescripcionLarga.SelectionFont
                existingfontStyle = Me.uxtxtDescripcionLarga.SelectionFont.Style
                ' This runs both when the user picks a size and from Load for "10". The item is
                ' converted with CSng, so the size list must hold numeric strings.
                newCurrentFont = New System.Drawing.Font(existingCurrentFont.FontFamily, CSng(uxcmbTamañoFuente.SelectedItem), existingfontStyle)
                Me.uxtxtDescripcionLarga.SelectionFont = newCurrentFont
            End If
        Catch ex As Exception
            Call ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the text one character at a time and opens a new styled span only when colour, family,
    ''' size, underline, bold or italic differs from the previous character; the text is added to
    ''' the markup with its special characters encoded.
    ''' </summary>
    Private Function ConvertirRtfAHtml() As String


        ' Stops here on empty text, because Select(0, 1) and Substring(0, 1) below need at least
        ' one character.
        If (Me.RichTextBox.TextLength = 0) Then
            Return String.Empty
        End If


        Dim lapso As Integer
        ' Saved because the walk below moves the selection character by character; both values are
        ' restored before returning.
        Dim seleccionInicial As Long = Me.RichTextBox.SelectionStart
        Dim seleccionLongitud As Long = Me.RichTextBox.SelectionLength

        Dim fontUnderline As Boolean
        Dim fontBold As Boolean
        Dim fontItalic As Boolean
        Dim fontName As String
        Dim fontSize As Short
        Dim fontColor As String

        Dim htmlString As String = String.Empty


        ' SelectionFont and SelectionColor describe the current selection, so selecting a single
        ' character is how its formatting is read.
        Me.RichTextBox.Select(0, 1)

        'El formato de fuente no se inicializará hasta el primer caracter:
        fontColor = System.Drawing.ColorTranslator.ToHtml(Me.RichTextBox.SelectionColor)
        fontUnderline = Me.RichTextBox.SelectionFont.Underline()
        fontBold = Me.RichTextBox.SelectionFont.Bold()
        fontItalic = Me.RichTextBox.SelectionFont.Italic()
        fontName = Me.RichTextBox.SelectionFont.FontFamily.Name()
        ' CShort rounds the size to a whole number, for example 10.4 becomes 10. Sizes that round
        ' to the same value therefore count as the same format in the comparison below.
        fontSize = CShort(Me.RichTextBox.SelectionFont.Size())

        htmlString &= "<span style=""font-family:" & fontName & "; font-size:" & fontSize & "pt; color:" & fontColor & "; text-decoration:" & IIf(fontUnderline, "underline", "none") & "; font-weight:" & IIf(fontBold, "bold", "normal") & "; font-style:" & IIf(fontItalic, "italic", "normal") & ";"">"


        'Nos posicionamos en el primer caracter, e iteramos hasta el final de línea (es la forma que 
        'tenemos para recorrer las selecciones de fuente), o la longitud del texto, aplicando estilos 
        'al último elemento a medida que concatenamos caracteres:
        htmlString &= CodificarHtml(Me.RichTextBox.Text.Substring(0, 1)) 'aplicamos estilo al primer caracter:

        ' lapso is a 1-based position and lapso - 1 is the zero-based index. For example, lapso =
        ' 2 selects index 1, the second character, which Mid(Text, 2, 1) also reads.
        For lapso = 2 To Me.RichTextBox.Text.Length
            'Nos posicionamos para leer el formato de fuente del caracter actual:
            Me.RichTextBox.Select(lapso - 1, 1)
            ''si nos encontramos con un retorno de carro, insertamos "<br/>":
            If Me.RichTextBox.Text.Substring(lapso - 1, 1) = Convert.ToChar(10) Then
                ' Only the break tag is added here. The line-feed character itself is still
                ' appended, encoded, at AñadirCaracter.
                htmlString &= "<br/>"
            End If
            'Si el formato de fuente y el actual coinciden, insertamos, y pasamos al siguiente caracter:
            If (System.Drawing.ColorTranslator.ToHtml(Me.RichTextBox.SelectionColor) = fontColor) Then
                If (Me.RichTextBox.SelectionFont.FontFamily.Name = fontName) Then
                    If (CShort(Me.RichTextBox.SelectionFont.Size()) = fontSize) Then
                        If (Me.RichTextBox.SelectionFont.Underline() = fontUnderline) Then
                            If (Me.RichTextBox.SelectionFont.Bold() = fontBold) Then
                                If (Me.RichTextBox.SelectionFont.Italic() = fontItalic) Then
                                    GoTo AñadirCaracter
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            'Si el formato ha cambiado, cerramos el formato del elemento que eramos, e iniciamos el siguiente, 
            'con la selección de fuente del caracter actual:
            htmlString &= "</span><span style=""font-family:" & Me.RichTextBox.SelectionFont.FontFamily.Name & "; font-size:" & Me.RichTextBox.SelectionFont.Size & "pt; color:" & System.Drawing.ColorTranslator.ToHtml(Me.RichTextBox.SelectionColor) & "; text-decoration:" & IIf(Me.RichTextBox.SelectionFont.Underline(), "underline", "none") & "; font-weight:" & IIf(Me.RichTextBox.SelectionFont.Bold(), "bold", "normal") & "; font-style:" & IIf(Me.RichTextBox.SelectionFont.Italic(), "italic", "normal") & ";"">"

' Both paths reach this point. The character is appended to whichever span is open, and its
' formatting becomes the baseline for the next character.
AñadirCaracter:
            'En cualquier caso, el carácter pertenece al formato de fuente actual:
            htmlString &= CodificarHtml(Mid(Me.RichTextBox.Text, lapso, 1))
            fontColor = System.Drawing.ColorTranslator.ToHtml(Me.RichTextBox.SelectionColor)
            fontUnderline = Me.RichTextBox.SelectionFont.Underline()
            fontBold = Me.RichTextBox.SelectionFont.Bold()
            fontItalic = Me.RichTextBox.SelectionFont.Italic()
            fontName = Me.RichTextBox.SelectionFont.FontFamily.Name()
            fontSize = CShort(Me.RichTextBox.SelectionFont.Size())


        Next

        ' Closes the last open span. Exactly one span is open at any time: the first is opened
        ' before the loop, and each change closes one and opens one.
        htmlString &= "</span>"
        ' This restores the selection the user had before the conversion.
        Me.RichTextBox.Select(seleccionInicial, seleccionLongitud)
        Return htmlString
    End Function

    Private Function CodificarHtml(ByVal texto As String) As String
        ' The ampersand is replaced first so the ampersands in the later entities are not encoded
        ' again. "<" becomes "&lt;", not "&amp;lt;".
        Return texto.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;")
    End Function

    <ComponentModel.Browsable(False)> _
    Public Property Valor() As String
        Get
            Return uxtxtDescripcionLarga.Rtf
        End Get
        Set(ByVal value As String)
            Try
                ' Setting Rtf to something that is not valid RTF throws. The Catch then stores the
                ' value as plain text, so a plain string is still shown.
                Me.uxtxtDescripcionLarga.Rtf = value
            Catch ex As Exception
                Me.uxtxtDescripcionLarga.Text = value
            End Try
        End Set
    End Property


    <ComponentModel.Browsable(False)> _
    Public ReadOnly Property ValorHtml() As String
        Get
            ' Rebuilt on each read, walking every character and moving the selection each time, so
            ' the cost grows with the text length.
            Return ConvertirRtfAHtml()
        End Get
    End Property

    <ComponentModel.Browsable(False)> _
    Public ReadOnly Property Fuente() As FontFamily
        Get
            ' Reports the family left by the Load loop, not the font of the current selection, and
            ' it is not changed by later picks in the combo.
            Return myFontFamily
        End Get
    End Property

    <ComponentModel.Browsable(False)> _
    Public Property RichTextBox() As System.Windows.Forms.RichTextBox
        Get
            Return uxtxtDescripcionLarga
        End Get
        Set(ByVal value As System.Windows.Forms.RichTextBox)
            ' ConvertirRtfAHtml, Valor and the format handlers all go through this field, so
            ' replacing it redirects them to the new control.
            Me.uxtxtDescripcionLarga = value
        End Set
    End Property

End Class
