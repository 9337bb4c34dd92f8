''' <summary>
''' A dialog that lets the user build up to three conditions on one column of a grid, then either
''' filter the grid's data through the MenuGrid or colour the matching cells directly. The caller
''' sets MenuGrid, Grid, ColumnaActual, CeldaActual and ListColumnaValorInfo before the form loads,
''' because Load fills the three value combos from ListColumnaValorInfo and takes the starting
''' colours from CeldaActual. Every condition tests the same column, either for equality with a
''' value picked from a combo or for containing typed text, and the "-&gt; Valor nulo" entry stands
''' for a null value. Filtering turns the conditions into a bracketed expression string passed to
''' ManejarVistaDeDatos, while painting looks only at the first condition and walks the grid rows
''' itself. The colour fields carry picked colours between the colour buttons, the Shown/Activated
''' handler and painting.
''' </summary>
Public Class FiltrarConfigForm

#Region " Propiedades "

    ''' <summary>
    ''' The grid that uxButtonPintar_Click walks row by row; the Grid property reads and writes this
    ''' same field.
    ''' </summary>
    Private WithEvents myDataGridView As DataGridView

    ''' <summary>
    ''' Receives the finished filter expression in uxButtonFiltrar_Click, so it must be set before
    ''' the user presses the filter button.
    ''' </summary>
    Private myMenuGrid As MenuGrid
    Public Property MenuGrid() As MenuGrid
        Get
            Return myMenuGrid
        End Get
        Set(ByVal value As MenuGrid)
            myMenuGrid = value
        End Set
    End Property

    Public Property Grid() As DataGridView
        Get
            Return myDataGridView
        End Get
        Set(ByVal value As DataGridView)
            myDataGridView = value
        End Set
    End Property

    ''' <summary>
    ''' The column every condition is built on: its DataPropertyName names the field in the filter
    ''' expression, while its Name finds the cell in each row when painting.
    ''' </summary>
    Private myColumnaActual As DataGridViewColumn
    Public Property ColumnaActual() As DataGridViewColumn
        Get
            Return myColumnaActual
        End Get
        Set(ByVal value As DataGridViewColumn)
            myColumnaActual = value
        End Set
    End Property

    ''' <summary>
    ''' Read once, in PintaBotonesColor during Load, so setting it after the form has loaded does
    ''' not change the starting colours.
    ''' </summary>
    Private myCeldaActual As DataGridViewCell
    Public Property CeldaActual() As DataGridViewCell
        Get
            Return myCeldaActual
        End Get
        Set(ByVal value As DataGridViewCell)
            myCeldaActual = value
        End Set
    End Property

    Private myDataSource As Object
    Public Property DataSource() As Object
        Get
            Return myDataSource
        End Get
        Set(ByVal value As Object)
            myDataSource = value
        End Set

    End Property

    ''' <summary>
    ''' Its values, in the dictionary's key order, become the items of all three value combos, which
    ''' show TextoMostrar and return Valor as SelectedValue. If it is Nothing the combos are bound
    ''' to empty lists.
    ''' </summary>
    Private myListColumnaValorInfo As SortedDictionary(Of String, MenuGrid.ColumnaValorInfo)
    Public Property ListColumnaValorInfo() As SortedDictionary(Of String, MenuGrid.ColumnaValorInfo)
        Get
            Return myListColumnaValorInfo
        End Get
        Set(ByVal value As SortedDictionary(Of String, MenuGrid.ColumnaValorInfo))
            myListColumnaValorInfo = value
        End Set

    End Property

    ''' <summary>
    ''' Hold the last colours picked or taken from the current cell; they stay Color.Empty until one
    ''' of those happens.
    ''' </summary>
    Private myColorFondo As Color
    Private myColorLetra As Color

#End Region

#Region " Métodos "

    ''' <summary>
    ''' Prepares the form in order: icons, value combos, starting colours, then defaults and
    ''' handlers. Layout is suspended while controls change and resumed at the end, and errors are
    ''' logged rather than raised.
    ''' </summary>
    Private Sub FiltrarConfigForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.AppStarting
            Me.SuspendLayout()

            Call Comun.ControlUX.CargaIconos(Me)
            Call CargaComboBoxValores()
            Call PintaBotonesColor()

            ' Starts condition 1 in the mode that keeps or paints matching rows; with the other
            ' option the filter uses IS NOT NULL, <> or NOT LIKE and painting targets the
            ' non-matching cells.
            uxRadioButtonQueCumplan1.Checked = True

            ' Only the first value combo gets these keyboard and focus handlers; combos 2 and 3 do
            ' not.
            AddHandler uxComboBoxValores1.KeyPress, AddressOf Comun.Eventos.ComboEscribe
            AddHandler uxComboBoxValores1.LostFocus, AddressOf Comun.Eventos.ComboSeleccionaSiempre

            Me.ResumeLayout()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Call Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub

    Private Sub FiltrarConfigForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown, Me.Activated
        ' This runs on Activated as well as Shown, so colours picked earlier are put back on the
        ' buttons each time the form regains focus. A Color that equals Nothing is Color.Empty,
        ' meaning none has been picked or taken from the current cell.
        If myColorFondo <> Nothing Then uxButtonColorFondo.BackColor = myColorFondo
        If myColorLetra <> Nothing Then uxButtonColorLetra.BackColor = myColorLetra
    End Sub

    ''' <summary>
    ''' Keeps the conditions chained: condition 2 is active only while this combo's value is 1, and
    ''' condition 3 can only be switched on while condition 2 is. A SelectedValue of Nothing
    ''' converts to 0 and counts as off.
    ''' </summary>
    Private Sub uxcmbHabilitado2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxcmbHabilitado2.SelectedIndexChanged
        If CInt(uxcmbHabilitado2.SelectedValue) = 1 Then
            uxcmbUnionCondicion1.Enabled = True
            uxgbxCondicion2.Enabled = True
            uxcmbHabilitado3.Enabled = True
        Else
            uxcmbUnionCondicion1.Enabled = False
            uxgbxCondicion2.Enabled = False
            ' Setting condition 3 back to 0 raises its own SelectedIndexChanged when the index
            ' changes, which also disables its union combo and group box, so condition 3 cannot
            ' stay on once condition 2 is off.
            uxcmbHabilitado3.SelectedValue = 0
            uxcmbHabilitado3.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Value 1 enables condition 3's union combo and group box, and anything else disables them.
    ''' uxButtonFiltrar_Click reads this combo's value directly, so the enabled state of those
    ''' controls is not what decides whether condition 3 is used.
    ''' </summary>
    Private Sub uxcmbHabilitado3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxcmbHabilitado3.SelectedIndexChanged
        If CInt(uxcmbHabilitado3.SelectedValue) = 1 Then
            uxcmbUnionCondicion2.Enabled = True
            uxgbxCondicion3.Enabled = True
        Else
            uxcmbUnionCondicion2.Enabled = False

            uxgbxCondicion3.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The chosen colour is stored in the field as well as shown on the button, so the
    ''' Shown/Activated handler can restore it later; cancelling the dialog changes neither.
    ''' </summary>
    Private Sub uxButtonColorFondo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxButtonColorFondo.Click
        Dim ofnColor As New ColorDialog()

        If ofnColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            myColorFondo = ofnColor.Color
            uxButtonColorFondo.BackColor = myColorFondo
        End If
    End Sub
    Private Sub uxButtonColorLetra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxButtonColorLetra.Click
        Dim ofnColor As New ColorDialog()

        If ofnColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            myColorLetra = ofnColor.Color
            uxButtonColorLetra.BackColor = myColorLetra
        End If
    End Sub

    ''' <summary>
    ''' Builds a filter expression from the active conditions and hands it to the MenuGrid with an
    ''' empty second argument. Each condition is wrapped in parentheses and appended in order: with
    ''' condition 1 containing "ab" and condition 2 joined by OR with "-&gt; Valor nulo" on a column
    ''' bound to Nombre, the result is ([Nombre] LIKE '%ab%') OR ([Nombre] IS NULL).
    ''' </summary>
    Private Sub uxButtonFiltrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxButtonFiltrar.Click
        Dim lFiltro As String = String.Empty

        Try
            lFiltro += "("
            If uxRadioButtonConValor1.Checked Then
                ' The "-> Valor nulo" entry becomes IS NULL or IS NOT NULL rather than a
                ' comparison with its text.
                If Comun.Datos.CogeTextoSinNulos(uxComboBoxValores1.SelectedValue) = "-> Valor nulo" Then
                    If uxRadioButtonQueCumplan1.Checked Then
                        lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " IS NULL"
                    Else
                        lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " IS NOT NULL"
                    End If
                Else
                    If uxRadioButtonQueCumplan1.Checked Then
                        ' Single quotes in the value are doubled so they stay inside the quoted
                        ' literal, e.g. O'Neil becomes 'O''Neil'.
                        lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " = '" & Comun.Datos.CogeTextoSinNulos(uxComboBoxValores1.SelectedValue).Replace("'", "''") & "'"
                    Else
                        lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " <> '" & Comun.Datos.CogeTextoSinNulos(uxComboBoxValores1.SelectedValue).Replace("'", "''") & "'"
                    End If
                End If
            Else
                If uxRadioButtonQueCumplan1.Checked Then
                    ' Text mode matches anywhere in the field by surrounding the escaped text with
                    ' % wildcards; empty text gives the pattern '%%'.
                    lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " LIKE '%" & EscapaLike(uxTextBoxValor1.Text) & "%'"
                Else
                    lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " NOT LIKE '%" & EscapaLike(uxTextBoxValor1.Text) & "%'"
                End If
            End If
            lFiltro += ")"

            ' Union value 0 joins with AND, and any other value with OR. Conditions 2 and 3 repeat
            ' condition 1's logic with their own controls.
            If CInt(uxcmbHabilitado2.SelectedValue) = 1 Then
                If CInt(uxcmbUnionCondicion1.SelectedValue) = 0 Then
                    lFiltro += " AND "
                Else
                    lFiltro += " OR "
                End If
                lFiltro += "("
                If uxRadioButtonConValor2.Checked Then
                    If Comun.Datos.CogeTextoSinNulos(uxComboBoxValores2.SelectedValue) = "-> Valor nulo" Then
                        If uxRadioButtonQueCumplan2.Checked Then
                            lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " IS NULL"
                        Else
                            lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " IS NOT NULL"
                        End If
                    Else
                        If uxRadioButtonQueCumplan2.Checked Then
                            lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " = '" & Comun.Datos.CogeTextoSinNulos(uxComboBoxValores2.SelectedValue).Replace("'", "''") & "'"
                        Else
                            lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " <> '" & Comun.Datos.CogeTextoSinNulos(uxComboBoxValores2.SelectedValue).Replace("'", "''") & "'"
                        End If
                    End If
                Else
                    If uxRadioButtonQueCumplan2.Checked Then
                        lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " LIKE '%" & EscapaLike(uxTextBoxValor2.Text) & "%'"
                    Else
                        lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " NOT LIKE '%" & EscapaLike(uxTextBoxValor2.Text) & "%'"
                    End If
                End If
                lFiltro += ")"
            End If

            ' Appended after everything already built, giving for example (A) AND (B) OR (C) with
            ' no extra grouping.
            If CInt(uxcmbHabilitado3.SelectedValue) = 1 Then
                If CInt(uxcmbUnionCondicion2.SelectedValue) = 0 Then
                    lFiltro += " AND "
                Else
                    lFiltro += " OR "
                End If
                lFiltro += "("
                If uxRadioButtonConValor3.Checked Then
                    If Comun.Datos.CogeTextoSinNulos(uxComboBoxValores3.SelectedValue) = "-> Valor nulo" Then
                        If uxRadioButtonQueCumplan3.Checked Then
                            lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " IS NULL"
                        Else
                            lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " IS NOT NULL"
                        End If
                    Else
                        If uxRadioButtonQueCumplan3.Checked Then
                            lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " = '" & Comun.Datos.CogeTextoSinNulos(uxComboBoxValores3.SelectedValue).Replace("'", "''") & "'"
                        Else
                            lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " <> '" & Comun.Datos.CogeTextoSinNulos(uxComboBoxValores3.SelectedValue).Replace("'", "''") & "'"
                        End If
                    End If
                Else
                    If uxRadioButtonQueCumplan3.Checked Then
                        lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " LIKE '%" & EscapaLike(uxTextBoxValor3.Text) & "%'"
                    Else
                        lFiltro &= "[" & myColumnaActual.DataPropertyName & "]" & " NOT LIKE '%" & EscapaLike(uxTextBoxValor3.Text) & "%'"
                    End If
                End If
                lFiltro += ")"
            End If

            ' Passing the string here is the method's only effect; if building it throws, the
            ' error is logged and nothing is passed.
            myMenuGrid.ManejarVistaDeDatos(lFiltro, String.Empty)
        Catch ex As Exception
            Call Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Colours cells of the current column using condition 1 only; conditions 2 and 3 and their
    ''' union settings play no part here. Unpainted cells keep their existing style, so repeated
    ''' runs add up.
    ''' </summary>
    Private Sub uxButtonPintar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxButtonPintar.Click

        Try

            Dim lPintarSoloCumplenCondicion As Boolean
            ' True paints the cells that match and False the ones that do not, because each row's
            ' match result is compared with this flag.
            lPintarSoloCumplenCondicion = uxRadioButtonQueCumplan1.Checked

            If uxRadioButtonConValor1.Checked Then
                ' In value mode there is nothing to test without a selection, so the user is told
                ' and the method returns before touching any cell.
                If uxComboBoxValores1.SelectedValue Is Nothing Then
                    MsgBox("No se ha seleccionado ningún valor con el que filtrar / pintar.", MsgBoxStyle.Information, "Filtrar / Pintar")
                    Exit Sub
                End If

                Dim lValor As String = CStr(uxComboBoxValores1.SelectedValue)
                For Each r As DataGridViewRow In myDataGridView.Rows


                    ' The match ignores case and uses the cell's formatted text, not its raw
                    ' value. A null cell matches only when the selection is "-> Valor nulo". With
                    ' the selection "abc", a cell showing "ABC" matches and is painted when the
                    ' flag is True.
                    If ((r.Cells(myColumnaActual.Name).Value IsNot DBNull.Value AndAlso _
                      CStr(r.Cells(myColumnaActual.Name).FormattedValue).ToLower = lValor.ToLower) Or _
                              (r.Cells(myColumnaActual.Name).Value Is DBNull.Value And lValor = "-> Valor nulo")) = lPintarSoloCumplenCondicion Then

                        ' Colours come from the buttons' BackColor, not from the colour fields, so
                        ' with no current cell and no picked colour the buttons' own background is
                        ' what gets painted.
                        r.Cells(myColumnaActual.Name).Style.BackColor = uxButtonColorFondo.BackColor
                        r.Cells(myColumnaActual.Name).Style.ForeColor = uxButtonColorLetra.BackColor
                    End If
                Next
            Else
                ' Text mode tests whether the formatted text contains the typed text, ignoring
                ' case. Empty text is contained in every non-null cell, so all of them match, and
                ' typing "-> Valor nulo" makes null cells match too.
                Dim lValor As String = uxTextBoxValor1.Text
                For Each r As DataGridViewRow In myDataGridView.Rows

                    If ((r.Cells(myColumnaActual.Name).Value IsNot DBNull.Value AndAlso _
                      CStr(r.Cells(myColumnaActual.Name).FormattedValue).ToLower.Contains(lValor.ToLower)) Or _
                       (r.Cells(myColumnaActual.Name).Value Is DBNull.Value And lValor = "-> Valor nulo")) = lPintarSoloCumplenCondicion Then

                        r.Cells(myColumnaActual.Name).Style.BackColor = uxButtonColorFondo.BackColor
                        r.Cells(myColumnaActual.Name).Style.ForeColor = uxButtonColorLetra.BackColor
                    End If
                Next
            End If

        Catch ex As Exception
            Call Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxButtonSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxButtonSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the three value combos from the same dictionary values. Each combo gets its own list
    ''' because binding one list to all three under the form's BindingContext would share a single
    ''' current position, and a selection in one combo would move the others.
    ''' </summary>
    Private Sub CargaComboBoxValores()
        Try

            Dim lListFiltrarConfigVals1 As New List(Of MenuGrid.ColumnaValorInfo)
            Dim lListFiltrarConfigVals2 As New List(Of MenuGrid.ColumnaValorInfo)
            Dim lListFiltrarConfigVals3 As New List(Of MenuGrid.ColumnaValorInfo)
            If Not myListColumnaValorInfo Is Nothing Then
                For Each lValue As MenuGrid.ColumnaValorInfo In myListColumnaValorInfo.Values

                    lListFiltrarConfigVals1.Add(lValue)
                Next
            End If

            If Not myListColumnaValorInfo Is Nothing Then
                For Each lValue As MenuGrid.ColumnaValorInfo In myListColumnaValorInfo.Values

                    lListFiltrarConfigVals2.Add(lValue)
                Next
            End If
            If Not myListColumnaValorInfo Is Nothing Then
                For Each lValue As MenuGrid.ColumnaValorInfo In myListColumnaValorInfo.Values

                    lListFiltrarConfigVals3.Add(lValue)
                Next
            End If
            ' DataSource is set before DisplayMember and ValueMember. Any exception in this method
            ' is ignored, leaving the combos as far as they got.
            uxComboBoxValores1.DataSource = lListFiltrarConfigVals1
            uxComboBoxValores1.DisplayMember = "TextoMostrar"
            uxComboBoxValores1.ValueMember = "Valor"

            uxComboBoxValores2.DataSource = lListFiltrarConfigVals2
            uxComboBoxValores2.DisplayMember = "TextoMostrar"
            uxComboBoxValores2.ValueMember = "Valor"

            uxComboBoxValores3.DataSource = lListFiltrarConfigVals3
            uxComboBoxValores3.DisplayMember = "TextoMostrar"
            uxComboBoxValores3.ValueMember = "Valor"

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The buttons start with the current cell's colours, put on them when the form is shown.
    ''' Without a current cell they keep the colour the form's styles give them.
    ''' </summary>
    Private Sub PintaBotonesColor()
        If Not myCeldaActual Is Nothing Then
            myColorFondo = myCeldaActual.InheritedStyle.BackColor
            myColorLetra = myCeldaActual.InheritedStyle.ForeColor
        End If
    End Sub

    ''' <summary>
    ''' Escapes text for a LIKE pattern in a data-view filter. [, ], * and % are wrapped in brackets
    ''' so they are taken literally, and a single quote is doubled for the surrounding quoted
    ''' literal, so 50%*a'b becomes 50[%][*]a''b.
    ''' </summary>
    Private Function EscapaLike(ByVal texto As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In texto
            Select Case c
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(c).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

#End Region

End Class
