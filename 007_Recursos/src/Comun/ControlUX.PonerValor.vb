Namespace Comun
Partial Public Class ControlUX
    '---------------------------------------------------------------------------------------
    ' Procedimiento : PonerValor
    ' Descripción   : Pone el valor 'valor' en el control 'control' con el formato 'formato'.
    '                 El control debera ser compatible con el tipo de la expresión,
    '                 sino se producira un error.
    '---------------------------------------------------------------------------------------
    '
    Private Shared Sub PonerValor(ByVal valor As Object,
                             ByRef textBox As TextBox,
                             ByRef comboBox As ComboBox,
                             ByRef comboBoxI As ComboBoxI,
                             ByRef dateTimePicker As DateTimePicker,
                             ByRef dateTimePickerI As DateTimePickerI,
                             ByRef listBox As ListBox,
                             ByRef listBoxI As ListBoxI,
                             ByVal delimitador As String,
                             ByRef numericUpDown As NumericUpDown,
                             ByRef numericUpDownI As NumericUpDownI,
                             ByRef checkBox As CheckBox,
                             ByRef radioButton As RadioButton,
                             ByVal modoSeleccion As ModoSeleccionLista,
                             ByRef pictureBox As PictureBox,
                             ByRef label As System.Windows.Forms.Label,
                             ByRef form As System.Windows.Forms.Form,
                             ByVal formato As String,
                             pictureBoxI As PictureBoxI,
                             panelIban As PanelIban)
        ' Null is rejected outright, while DBNull is the normal empty-database value and each
        ' control section below handles it on its own. The sections run in this fixed order, so if
        ' one throws, the controls after it are not updated.
        If valor Is Nothing Then
            Throw New ArgumentNullException("El argumento no debe ser una referencia nula.")
        End If

        ' Texto
        If textBox IsNot Nothing Then
            ' With no format the value is shown as is; otherwise Format applies the pattern first.
            If formato Is Nothing Then
                textBox.Text = Datos.CogeTextoSinNulos(valor)
            Else
                textBox.Text = Datos.CogeTextoSinNulos(Format(valor, formato))
            End If
        End If

        ' ComboBox
        If comboBox IsNot Nothing Then
            ' The overloads without a mode pass Nothing, which arrives as the enum's zero value.
            ' If that value is neither Texto nor Valor, the combo is left unchanged.
            Select Case modoSeleccion
                Case ModoSeleccionLista.Texto
                    comboBox.Text = valor.ToString

                Case ModoSeleccionLista.Valor
                    ' The value is matched against the bound value member, not the displayed text.
                    comboBox.SelectedValue = valor
            End Select
        End If

        ' ComboBoxI
        If comboBoxI IsNot Nothing Then
            Select Case modoSeleccion
                Case ModoSeleccionLista.Texto
                    comboBoxI.Text = valor.ToString

                Case ModoSeleccionLista.Valor
                    comboBoxI.SelectedValue = valor
            End Select
        End If

        ' DateTimePicker
        If dateTimePicker IsNot Nothing Then
            ' DBNull only clears Checked and leaves the previous Value in place. Checked is
            ' visible only when the picker shows its check box.
            If valor Is DBNull.Value Then
                dateTimePicker.Checked = False
            ElseIf IsDate(valor) Then
                ' IsDate also accepts strings that parse as dates. Dates outside MinDate to
                ' MaxDate throw ArgumentOutOfRangeException.
                dateTimePicker.Value = valor
                dateTimePicker.Checked = True
            Else
                Throw New ArgumentException("El argumento debe tener un valor DBNull o una fecha válida.")
            End If
        End If

        ' DateTimePickerI
        If dateTimePickerI IsNot Nothing Then
            If valor Is DBNull.Value Then
                dateTimePickerI.Checked = False
            ElseIf IsDate(valor) Then
                dateTimePickerI.Value = valor
                dateTimePickerI.Checked = True
            Else
                Throw New ArgumentException("El argumento debe tener un valor DBNull o una fecha válida.")
            End If
        End If

        ' ListBox
        If listBox IsNot Nothing Then
            ' Null and empty delimiters both use the single-value overload.
            If String.IsNullOrEmpty(delimitador) Then
                SeleccionaListBoxPorId(listBox, Datos.CogeTextoSinNulos(valor))
            Else
                SeleccionaListBoxPorId(listBox, Datos.CogeTextoSinNulos(valor), delimitador)
            End If
        End If

        ' ListBoxI
        If listBoxI IsNot Nothing Then
            If String.IsNullOrEmpty(delimitador) Then
                SeleccionaListBoxPorId(listBoxI, Datos.CogeTextoSinNulos(valor))
            Else
                SeleccionaListBoxPorId(listBoxI, Datos.CogeTextoSinNulos(valor), delimitador)
            End If
        End If

        ' NumericUpDown
        If numericUpDown IsNot Nothing Then
            If valor Is DBNull.Value Then
                ' DBNull becomes 0. Setting Value throws ArgumentOutOfRangeException when 0 is
                ' outside the control's Minimum to Maximum range.
                numericUpDown.Value = 0
            ElseIf IsNumeric(valor) Then
                ' This is a late-bound conversion to Decimal. Numeric strings are parsed with the
                ' current culture, and values outside Minimum to Maximum throw.
                numericUpDown.Value = valor
            Else
                Throw New ArgumentException("El argumento debe tener un valor DBNull o numérico.")
            End If
        End If

        ' NumericUpDownI
        If numericUpDownI IsNot Nothing Then
            If valor Is DBNull.Value Then
                ' DBNull becomes 0, and this has the same range limit as the NumericUpDown
                ' section.
                numericUpDownI.Value = 0
            ElseIf IsNumeric(valor) Then
                numericUpDownI.Value = valor
            Else
                Throw New ArgumentException("El argumento debe tener un valor DBNull o numérico.")
            End If
        End If

        ' CheckBox
        If checkBox IsNot Nothing Then
            If valor Is DBNull.Value Then
                checkBox.Checked = False
            ElseIf TypeOf valor Is Boolean Then
                checkBox.Checked = CBool(valor)
            ElseIf IsNumeric(valor) Then
                ' Only a value that converts to exactly 1 checks the box; 0, 2 or 255 leave it
                ' unchecked. CByte rounds to the nearest even number (1.4 becomes 1, 1.5 becomes
                ' 2) and throws OverflowException outside 0 to 255, for example for -1 or 256.
                checkBox.Checked = IIf(CByte(valor) = 1, True, False)
            ElseIf Not IsNumeric(valor) Then
                checkBox.Checked = False
            Else
                Throw New ArgumentException("El argumento debe tener un valor DBNull o numérico.")
            End If
        End If

        ' RadioButton
        If radioButton IsNot Nothing Then
            If valor Is DBNull.Value Then
                radioButton.Checked = False
            ElseIf TypeOf valor Is Boolean Then
                radioButton.Checked = CBool(valor)
            ElseIf IsNumeric(valor) Then
                ' The rule is the same as for CheckBox: only 1 checks the button, and values
                ' outside 0 to 255 overflow. Non-numeric input throws here.
                radioButton.Checked = IIf(CByte(valor) = 1, True, False)
            Else
                Throw New ArgumentException("El argumento debe tener un valor DBNull o numérico.")
            End If
        End If

        ' PictureBox
        If pictureBox IsNot Nothing Then
            If valor Is DBNull.Value Then
                pictureBox.Image = Nothing
            Else
                ' Any non-DBNull value must already be a byte array; other types throw
                ' InvalidCastException.
                pictureBox.Image = CargaImagen(CType(valor, Byte()))
            End If
        End If

        ' PictureBoxI
        If pictureBoxI IsNot Nothing Then
            If valor Is DBNull.Value Then
                pictureBoxI.Image = Nothing
            Else
                pictureBoxI.Image = CargaImagen(CType(valor, Byte()))
            End If
        End If

        ' PanelIban
        If panelIban IsNot Nothing Then
            ' The IBAN panel uses the same format rule as the text box.
            If formato Is Nothing Then
                panelIban.Valor = Datos.CogeTextoSinNulos(valor)
            Else
                panelIban.Valor = Datos.CogeTextoSinNulos(Format(valor, formato))
            End If
        End If

        ' Etiqueta
        If label IsNot Nothing Then
            ' The label uses the same format rule as the text box.
            If formato Is Nothing Then
                label.Text = Datos.CogeTextoSinNulos(valor)
            Else
                label.Text = Datos.CogeTextoSinNulos(Format(valor, formato))
            End If
        End If

        ' Formulario
        If form IsNot Nothing Then
            ' The window caption uses the same format rule as the text box.
            If formato Is Nothing Then
                form.Text = Datos.CogeTextoSinNulos(valor)
            Else
                form.Text = Datos.CogeTextoSinNulos(Format(valor, formato))
            End If
        End If
    End Sub

    ''' <summary>
    ''' This walks up the Parent chain and returns the first ancestor that is a GalvaraForm, or
    ''' Nothing when the top is reached. The search starts at the parent, so the control itself is
    ''' never returned. Recursion depth equals the nesting depth.
    ''' </summary>
    Public Shared Function BuscaForm(control As Control) As GalvaraForm
        Try
            ' A Nothing control throws here; the exception is caught below, logged, and turns into
            ' a Nothing result.
            If control.Parent Is Nothing Then Return Nothing
            If TypeOf control.Parent Is GalvaraForm Then
                Return CType(control.Parent, GalvaraForm)
            Else
                Return BuscaForm(control.Parent)
            End If
        Catch ex As Exception
            ControlErrores.LogModulo(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Pone en el control TextBox la expresión dada, se produce un error si no es compatible
    ''' con la propiedad valor del control TextBox.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef textBox As TextBox)
        ' All twenty arguments are positional and Nothing fits every slot. A control put in the
        ' wrong position still compiles whenever its type matches that slot, so count positions
        ' against the private signature.
        PonerValor(valor, textBox, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control TextBox la expresión dada con el formato dado, se produce un error si
    ''' no es compatible con la propiedad valor del control TextBox.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef textBox As TextBox, ByRef formato As String)
        ' The format goes to the eighteenth slot, which is shared by TextBox, PanelIban, Label and
        ' Form.
        PonerValor(valor, textBox, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, formato, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control TextBoxI la expresión dada, se produce un error si no es compatible
    ''' con la propiedad valor del control TextBoxI.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef textBox As TextBoxI)
        ' TextBoxI is passed in the TextBox slot, so it gets exactly the TextBox handling.
        PonerValor(valor, textBox, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control TextBoxI la expresión dada con el formato dado, se produce un error si
    ''' no es compatible con la propiedad valor del control TextBoxI.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef textBox As TextBoxI, ByRef formato As String)
        PonerValor(valor, textBox, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, formato, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control ComboBox la expresión dada, se produce un error si no es compatible
    ''' con la propiedad valor del control ComboBox.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef comboBox As ComboBox)
        ' No mode is passed here, so see the note on the zero enum value in the ComboBox section.
        PonerValor(valor, Nothing, comboBox, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control ComboBox la expresión dada de acuerdo con el modo de selección de la lista.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef comboBox As ComboBox, ByVal modoSeleccionLista As ControlUX.ModoSeleccionLista)
        ' The mode goes in the fourteenth slot and decides between setting the text and setting
        ' the selected value.
        PonerValor(valor, Nothing, comboBox, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, modoSeleccionLista, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control ComboBoxI la expresión dada, se produce un error si no es compatible
    ''' con la propiedad valor del control ComboBoxI.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef comboBoxI As ComboBoxI)
        ' No mode is passed here either, which is the same case as the plain ComboBox overload.
        PonerValor(valor, Nothing, Nothing, comboBoxI, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control ComboBoxI la expresión dada de acuerdo con el modo de selección de la lista.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef comboBoxI As ComboBoxI, ByVal modoSeleccionLista As ControlUX.ModoSeleccionLista)
        PonerValor(valor, Nothing, Nothing, comboBoxI, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, modoSeleccionLista, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control DateTimePicker la expresión dada, se produce un error si no es compatible
    ''' con la propiedad valor del control DateTimePicker.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef dateTimePicker As DateTimePicker)
        PonerValor(valor, Nothing, Nothing, Nothing, dateTimePicker, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control DateTimePickerI la expresión dada, se produce un error si no es compatible
    ''' con la propiedad valor del control DateTimePickerI.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef dateTimePickerI As DateTimePickerI)
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, dateTimePickerI, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control ListBox la expresión dada, se produce un error si no es compatible
    ''' con la propiedad valor del control ListBox.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef listBox As ListBox)
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, listBox, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control ListBox la expresión dada, se produce un error si no es compatible
    ''' con la propiedad valor del control ListBox.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef listBox As ListBox, ByVal delimitador As String)
        ' The delimiter goes in the ninth slot and is shared by ListBox and ListBoxI.
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, listBox, Nothing, delimitador, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control ListBoxI la expresión dada, se produce un error si no es compatible
    ''' con la propiedad valor del control ListBoxI.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef listBoxI As ListBoxI)
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, listBoxI, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control ListBoxI la expresión dada, se produce un error si no es compatible
    ''' con la propiedad valor del control ListBoxI.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef listBoxI As ListBoxI, ByVal delimitador As String)
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, listBoxI, delimitador, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control NumericUpDown la expresión dada, se produce un error si no es compatible
    ''' con la propiedad valor del control NumericUpDown.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef numericUpDown As NumericUpDown)
        ' DBNull sets 0 here, so controls whose Minimum is above zero throw on empty values.
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, numericUpDown, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control NumericUpDownI la expresión dada, se produce un error si no es compatible
    ''' con la propiedad valor del control NumericUpDownI.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef numericUpDownI As NumericUpDownI)
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, numericUpDownI, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control CheckBox la expresión dada, se produce un error si no es compatible
    ''' con la propiedad valor del control CheckBox.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef checkBox As CheckBox)
        ' Non-numeric values uncheck the box rather than raising an error.
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, checkBox, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Pone en el control RadioButton la expresión dada, se produce un error si no es compatible
    ''' con la propiedad valor del control RadioButton.
    ''' </summary>
    Public Shared Sub PonerValor(ByVal valor As Object, ByRef radioButton As RadioButton)
        ' Non-numeric values raise ArgumentException here, unlike the CheckBox overload.
        PonerValor(valor, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, radioButton, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub
End Class
' ControlUX
End Namespace
' Recursos.Comun
