' Shared handlers that get attached to Windows Forms control events. They block typing in text
' boxes while still allowing copy, select a control's contents on focus, filter numeric input,
' autocomplete combo boxes as the user types, and turn grid data errors into message boxes. The
' key-blocking handler lazily gives a text box a nested context menu whose single item copies to
' the clipboard. Numeric filtering is delegated to Datos, and a nested EventArgs class carries
' progress state, item counts and a description.
Imports System.Windows.Forms
Namespace Comun
<System.ComponentModel.ToolboxItem(False)> _
Public Class Eventos

#Region "Métodos de soporte"

    ''' <summary>
    ''' Marking the key press handled discards the character, so together with
    ''' CancelaEscrituraKeyDown the control cannot be typed into.
    ''' </summary>
    Public Shared Sub CancelaEscrituraKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Only Ctrl+C passes through, and every other key is suppressed. The first blocked key on a
    ''' text box with no ContextMenuStrip replaces its menu with one offering only Copy.
    ''' </summary>
    Public Shared Sub CancelaEscrituraKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        'Si es un "Ctrl + C" no lo bloqueo, simplemnte lo dejo pasar
        If e.KeyCode <> Keys.C OrElse Not My.Computer.Keyboard.CtrlKeyDown Then

            ' The type is compared by name, so a class named TextBoxI is treated like TextBox, but
            ' other subclasses are not.
            If TypeName(sender) = "TextBox" OrElse TypeName(sender) = "TextBoxI" Then
                Dim myTextBox As TextBox = CType(sender, TextBox)
                If myTextBox.ContextMenuStrip Is Nothing Then
                    myTextBox.ContextMenu = Nothing
                    myTextBox.ContextMenuStrip = New ContextMenuStripCancelaEscritura(myTextBox)
                End If
            End If

            ' SuppressKeyPress also cancels the KeyPress event, so the character never reaches the
            ' control.
            e.SuppressKeyPress = True
        End If

    End Sub
    ''' <summary>
    ''' Rewrites a typed period as a comma, so typing "3.5" produces "3,5" for a comma decimal
    ''' separator.
    ''' </summary>
    Public Shared Sub CambiaPuntoPorComa(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = "."c Then e.KeyChar = ","c
    End Sub
    Public Shared Sub SeleccionaTodoEnFoco(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Dispatch is by runtime type name, and any other control type is ignored.
        Select Case TypeName(sender)
            Case "NumericUpDown", "NumericUpDownI"
                Dim Control As NumericUpDown = CType(sender, NumericUpDown)
                Control.Select(0, Control.ToString.Length)
            Case "TextBox", "TextBoxI"
                Dim Control As TextBox = CType(sender, TextBox)
                Control.SelectAll()
        End Select

    End Sub
    Public Shared Sub FiltraSoloNumeros(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = Datos.FiltraSoloNumeros(TryCast(sender, TextBox), e.KeyChar)
    End Sub
    Public Shared Sub FiltraSoloNumerosDecimales(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' The last argument allows up to 2 decimal places; Datos decides, and a True result
        ' rejects the key.
        e.Handled = Datos.FiltraSoloNumerosDecimales(TryCast(sender, TextBox), e.KeyChar, 2)  'Numeros decimales con 2 decimales
    End Sub

    ''' <summary>
    ''' Builds the text the user would have after this key, selects the first matching item and
    ''' highlights the untyped tail so the next key overwrites it. Example: with text "Ma", nothing
    ''' selected and key "d", Ln is "Mad"; if "Madrid" matches, the box shows "Madrid" with "rid"
    ''' selected.
    ''' </summary>
    Public Shared Sub ComboEscribe(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        'http://www.accessadp.com/FAQ/3wvs%20deo/msg25.asp
        'http://www.accessadp.com/FAQ/3wvs%20deo/msg109.asp

        Dim KeyAscii As Integer = AscW(e.KeyChar)
        Dim lngIndex As Integer
        Dim lngResult As Integer
        Dim cbo As ComboBox = CType(sender, ComboBox)
        Dim Ln As String

        ' Control characters and codes above 127 are left to default handling, except for two
        ' codes above 127 that are let through.
        If (KeyAscii < 32 Or KeyAscii > 127) And Not (KeyAscii = 241 Or KeyAscii = 209) Then Exit Sub
        If (cbo.SelectionLength = 0) Then
            Ln = cbo.Text & ChrW(KeyAscii)
        Else
            Ln = Left(cbo.Text, cbo.SelectionStart) _
                & ChrW(KeyAscii)
        End If
        ' FindString is CB_FINDSTRING's search (the first item that starts with the text, case
        ' aside; -1 when none); Mono's user32 answers that message 0 without searching.
        lngIndex = cbo.FindString(Ln)
        If lngIndex <> -1 Then
            lngResult = WindowsAPI.SendMessageLong _
(cbo.Handle, 335, 0, 0)
            cbo.SelectedIndex = lngIndex
            cbo.SelectionStart = Ln.Length
            cbo.SelectionLength = cbo.Text.Length - cbo.SelectionStart
        End If
        ' The key is swallowed even when nothing matches, so text not starting an item cannot be
        ' typed.
        e.Handled = True
    End Sub
    Public Shared Sub ComboSeleccionaSiempre(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cbo As ComboBox = CType(sender, ComboBox)
        ' An empty combo that has items falls back to its first item.
        If cbo.Items.Count <> 0 And cbo.Text = String.Empty Then cbo.SelectedIndex = 0
    End Sub
#End Region

#Region "Manejadores de eventos: Public Shared"

    ''' <summary>
    ''' Cancelling suppresses the grid's default error dialog; a message appears only for numeric
    ''' and date columns, and other types are cancelled silently.
    ''' </summary>
    Public Shared Sub DataGridViewDataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs)

        Dim Gv As DataGridView = CType(sender, DataGridView)
        Dim Celda As DataGridViewCell = Gv.Rows(e.RowIndex).Cells(e.ColumnIndex)

        If TypeName(Gv.EditingControl) = "DataGridViewTextBoxEditingControl" Then
            Dim EditingControl As DataGridViewTextBoxEditingControl = DirectCast(Gv.EditingControl, DataGridViewTextBoxEditingControl)
            EditingControl.Select(0, EditingControl.ToString.Length)
        End If

        ' Matching uses the CLR type name, so an Int32 column matches "Int32".
        Select Case Celda.ValueType.Name
            Case "Integer", "Int16", "Int32", "Int64", "Long", "Double", "Single", "Byte", "SByte", "Decimal"
                MsgBox("Debe escribir un valor numérico para la celda '" & Celda.OwningColumn.HeaderText & "'")
            Case "Date", "DateTime"
                MsgBox("Debe escribir un valor de fecha para la celda '" & Celda.OwningColumn.HeaderText & "'")
        End Select
        e.Cancel = True

    End Sub

#End Region

#Region "ContextMenuStripCancelaEscritura"
    <System.ComponentModel.ToolboxItem(False)> _
    Public Class ContextMenuStripCancelaEscritura : Inherits ContextMenuStrip

        Private myTextBox As TextBox
        Private WithEvents myMenuCopiar As ToolStripMenuItem
        ''' <summary>
        ''' The menu keeps a reference to its text box so the Copy item knows what to copy; any
        ''' exception while building it is logged through ControlErrores, not rethrown.
        ''' </summary>
        Public Sub New(ByRef textBox As TextBox)
            Try
                myTextBox = textBox
                myMenuCopiar = New ToolStripMenuItem
                myMenuCopiar.Text = "Copiar"
                myMenuCopiar.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("MarcarPortapapeles16"), System.Drawing.Image)
                Items.Add(myMenuCopiar)
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me, False)
            End Try
        End Sub

        ''' <summary>
        ''' Copies the selected text, or the whole text when nothing is selected; clipboard failures
        ''' are logged rather than thrown.
        ''' </summary>
        Private Sub myMenuCopiar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuCopiar.Click
            Try
                If myTextBox IsNot Nothing Then
                    If myTextBox.SelectedText <> String.Empty Then
                        Clipboard.SetText(myTextBox.SelectedText)
                    Else
                        Clipboard.SetText(myTextBox.Text)
                    End If
                End If
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me, False)
            End Try
        End Sub

    End Class
#End Region

#Region "Clases a medida"
    ''' <summary>
    ''' Progress event payload; the parameterless constructor starts at Iniciado with zero counts
    ''' and an empty description.
    ''' </summary>
    Public NotInheritable Class EstadoProgresoEventArgs : Inherits EventArgs
        Public Enum Estado
            Iniciado
            Procesando
            Finalizado
            Cancelado
        End Enum

        Public Property EstadoProgreso() As EstadoProgresoEventArgs.Estado
        Public Property ElementoActual() As Int32
        Public Property ElementosTotales() As Int32
        Public Property Descripcion() As String

        Public Sub New()
            Me.EstadoProgreso = EstadoProgresoEventArgs.Estado.Iniciado
            Me.ElementoActual = 0
            Me.ElementosTotales = 0
            Me.Descripcion = String.Empty
        End Sub
        ''' <summary>
        ''' Values are stored as given without range checks, so ElementoActual is not kept within
        ''' ElementosTotales.
        ''' </summary>
        Public Sub New(ByVal estado As Estado, ByVal elementoActual As Int32, ByVal elementosTotales As Int32, ByVal descripcion As String)
            Me.EstadoProgreso = estado
            Me.ElementoActual = elementoActual
            Me.ElementosTotales = elementosTotales
            Me.Descripcion = descripcion
        End Sub
    End Class
#End Region


End Class
End Namespace
