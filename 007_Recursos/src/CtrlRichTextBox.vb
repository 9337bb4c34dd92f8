' A user control that wraps a rich text box with a small formatting toolbar: copy, paste, bold,
' underline and italic toggles, a colour picker, a font family combo and a size combo. On load the
' family combo is filled with the installed fonts, and both combos are preset to Arial and 10 by
' calling their change handlers directly. Each formatting handler works on the current selection:
' it reads SelectionFont and replaces it with a new Font built from the old one plus the changed
' attribute. Exceptions in each handler are passed to Comun.ControlErrores.LogModulo with this
' control, and Valor exposes the content as RTF.
Option Explicit On
Imports System.Drawing.Text

Public Class CtrlRichTextBox

#Region "variables"
    Private fFuente As FontFamily

#End Region

#Region "propiedades"

    ''' <summary>
    ''' The getter returns RTF markup, not plain text. The setter first tries value as RTF, and if
    ''' the box rejects it (a plain string that is not valid RTF) it assigns value as plain text, so
    ''' callers may pass either form.
    ''' </summary>
    Public Property Valor() As String
        Get
            Valor = uxrtxtDescripcionLarga.Rtf
        End Get
        Set(ByVal value As String)
            Try
                uxrtxtDescripcionLarga.Rtf = value
            Catch ex As Exception
                uxrtxtDescripcionLarga.Text = value
            End Try
        End Set
    End Property

    Public Property Fuente() As FontFamily
        Get
            Fuente = fFuente
        End Get
        Set(ByVal value As FontFamily)

        End Set
    End Property

    ''' <summary>
    ''' Assigning replaces the field that every handler here and Valor read, so later formatting
    ''' acts on the box passed in.
    ''' </summary>
    Public Property RichTextBox() As RichTextBox
        Get
            RichTextBox = uxrtxtDescripcionLarga
        End Get
        Set(ByVal value As RichTextBox)
            uxrtxtDescripcionLarga = value
        End Set
    End Property

#End Region

#Region "eventos"

    Private Sub CtrlRichTextBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim oInstalledFonts As InstalledFontCollection = New InstalledFontCollection
        Dim oFamilies() As FontFamily

        ' Families is copied into a local array before the collection is disposed, so the loops
        ' below use only that array.
        oFamilies = oInstalledFonts.Families
        oInstalledFonts.Dispose()

        Try
            ' almacena todos los tipos de letra en el combo
            For Each oFuente As FontFamily In oFamilies
                uxcmbFuentes.Items.Add(oFuente.Name)
            Next
            ' establece la seleccion del combo de fuentes a la letra Arial
            ' y el tamaño de letra a 10
            For i As Integer = 0 To uxcmbFuentes.Items.Count - 1
                If uxcmbFuentes.Items.Item(i).ToString = "Arial" Then
                    uxcmbFuentes.SelectedIndex = i
                    ' The handler reads only the combos and the rich text box, so passing Nothing
                    ' for both arguments is enough.
                    uxcmbFuentes_SelectedIndexChanged(Nothing, Nothing)
                    Exit For
                End If
            Next
            ' The size combo's items are not filled in this method, so "10" is found only if the
            ' combo already lists it.
            For i As Integer = 0 To uxcmbTFuente.Items.Count - 1
                If uxcmbTFuente.Items.Item(i).ToString = "10" Then
                    uxcmbTFuente.SelectedIndex = i
                    uxcmbTFuente_SelectedValueChanged(Nothing, Nothing)
                    Exit For
                End If
            Next

        Catch ex As Exception
            Call Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnCopiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnCopiar.Click
        uxrtxtDescripcionLarga.Copy()
    End Sub

    Private Sub uxbtnPegar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnPegar.Click
        uxrtxtDescripcionLarga.Paste()
    End Sub

    Private Sub uxbtnNegrita_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnNegrita.Click
        Try
            ' SelectionFont is Nothing when the selection mixes fonts, so the toggle does nothing
            ' in that case.
            If uxrtxtDescripcionLarga.SelectionFont Is Nothing = False Then
                Dim oFuente As Font = uxrtxtDescripcionLarga.SelectionFont
                ' negrita
                Dim estilo As FontStyle
                Dim stilo As FontStyle = uxrtxtDescripcionLarga.SelectionFont.Style
                If uxrtxtDescripcionLarga.SelectionFont.Bold = True Then
                    ' Example: with Bold Or Italic (1 Or 2 = 3) and bold on, 3 And Not 1 = 2,
                    ' which leaves italic only; the next click gives 2 Or 1 = 3 again.
                    estilo = stilo And Not FontStyle.Bold
                Else
                    estilo = FontStyle.Bold Or stilo
                End If
                ' Family and size are taken from the old font, so only the style changes.
                uxrtxtDescripcionLarga.SelectionFont = New Font(oFuente.FontFamily, oFuente.Size, estilo)
            End If
        Catch ex As Exception
            Call Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnSubrayado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnSubrayado.Click
        Try
            If uxrtxtDescripcionLarga.SelectionFont Is Nothing = False Then
                Dim oFuente As Font = uxrtxtDescripcionLarga.SelectionFont
                ' subrayado
                Dim estilo As FontStyle
                Dim stilo As FontStyle = uxrtxtDescripcionLarga.SelectionFont.Style
                If uxrtxtDescripcionLarga.SelectionFont.Underline = True Then
                    ' The same toggle with Underline (4): Bold Or Underline = 5 becomes 5 And Not
                    ' 4 = 1.
                    estilo = stilo And Not FontStyle.Underline
                Else
                    estilo = FontStyle.Underline Or stilo
                End If
                uxrtxtDescripcionLarga.SelectionFont = New Font(oFuente.FontFamily, oFuente.Size, estilo)
            End If
        Catch ex As Exception
            Call Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnItalica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnItalica.Click
        Try
            If uxrtxtDescripcionLarga.SelectionFont Is Nothing = False Then
                Dim oFuente As Font = uxrtxtDescripcionLarga.SelectionFont
                ' italica
                Dim estilo As FontStyle
                Dim stilo As FontStyle = uxrtxtDescripcionLarga.SelectionFont.Style
                If uxrtxtDescripcionLarga.SelectionFont.Italic = True Then
                    ' The same toggle with Italic (2); the other style bits are kept.
                    estilo = stilo And Not FontStyle.Italic
                Else
                    estilo = FontStyle.Italic Or stilo
                End If
                uxrtxtDescripcionLarga.SelectionFont = New Font(oFuente.FontFamily, oFuente.Size, estilo)
            End If
        Catch ex As Exception
            Call Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnColor.Click
        Try
            ' The colour is applied only when the dialog returns OK; Cancel leaves the selection
            ' colour unchanged.
            If uxColorDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                uxrtxtDescripcionLarga.SelectionColor = uxColorDialog.Color
            End If
        Catch ex As Exception
            Call Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxcmbFuentes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxcmbFuentes.SelectedIndexChanged
        Try
            If uxrtxtDescripcionLarga.SelectionFont Is Nothing = False Then
                Dim estilo As FontStyle = uxrtxtDescripcionLarga.SelectionFont.Style
                Dim oFuente As Font = uxrtxtDescripcionLarga.SelectionFont
                ' The new font is built from the family name shown in the combo and keeps the old
                ' size and style. If nothing is selected, SelectedItem.ToString throws, and the
                ' exception is logged.
                uxrtxtDescripcionLarga.SelectionFont = New Font(uxcmbFuentes.SelectedItem.ToString, oFuente.Size, estilo)
            End If
        Catch ex As Exception
            Call Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxcmbTFuente_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uxcmbTFuente.KeyPress
        Try
            ' IsNumeric is applied to the single typed character. The separator is checked against
            ' the current culture, so a comma passes wherever the culture uses one.
            If IsNumeric(e.KeyChar) = False AndAlso e.KeyChar <> ControlChars.Back AndAlso e.KeyChar.ToString <> Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator Then
                ' Replacing the key with Chr(0) discards it, so only characters IsNumeric accepts,
                ' Backspace and the decimal separator reach the size box.
                e.KeyChar = Chr(0)
            End If
        Catch ex As Exception
            Call Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxcmbTFuente_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxcmbTFuente.LostFocus
        Try
            If uxrtxtDescripcionLarga.SelectionFont Is Nothing = False Then
                Dim oFuente As Font = uxrtxtDescripcionLarga.SelectionFont
                Dim estilo As FontStyle = uxrtxtDescripcionLarga.SelectionFont.Style
                ' Typed sizes are applied here when focus leaves the combo. CSng parses with the
                ' current culture, matching the separator allowed in KeyPress. Empty or
                ' unparseable text throws, the exception is logged, and the font stays as it was.
                uxrtxtDescripcionLarga.SelectionFont = New Font(oFuente.FontFamily, CSng(uxcmbTFuente.Text), estilo)
            End If
        Catch ex As Exception
            Call Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Private Sub uxcmbTFuente_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxcmbTFuente.SelectedValueChanged
        Try
            If uxrtxtDescripcionLarga.SelectionFont Is Nothing = False Then
                Dim oFuente As Font = uxrtxtDescripcionLarga.SelectionFont
                Dim estilo As FontStyle = uxrtxtDescripcionLarga.SelectionFont.Style
                ' This path covers sizes picked from the list. SelectedItem is converted from
                ' Object to the Single size, while family and style come from the current
                ' selection font.
                uxrtxtDescripcionLarga.SelectionFont = New Font(oFuente.FontFamily, uxcmbTFuente.SelectedItem, estilo)
            End If
        Catch ex As Exception
            Call Comun.ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

#End Region

End Class
