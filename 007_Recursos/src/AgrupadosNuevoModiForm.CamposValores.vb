' Lets the user build a grouped summary of the data in DataGridGeneral. PostInicializacion fills
' the field and value lists from the source grid's visible columns. AñadirCampo and AñadirValor
' add rows to myTableCampos and myTableValores, either directly followed by RecalculaResultados,
' or through a context menu for date fields and aggregate functions. The results grid puts the
' grouping columns first, then one column per value row, and ends with a highlighted total row.
' Sorting the grid recomputes the order-dependent running totals and percentages.
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.ControlUX

Partial Public Class AgrupadosNuevoModiForm
    Inherits GalvaraFormModi20

    ''' <summary>
    ''' Each visible bound column is classified by the runtime type of its first non-null value in
    ''' DataTableGeneral. Dates go only to the field list, flagged as dates. Numeric types go to
    ''' both lists. Anything else goes only to the field list.
    ''' </summary>
    Public Overrides Sub PostInicializacion()
        Try

            uxlstCampos.Clear()
            uxlstValores.Clear()

            ' The counter entry is always offered as a value, even when no column is numeric.
            uxlstValores.Items.Add(New EltoListView("Contador", "Contador", False))
            For Each Columna As DataGridViewColumn In DataGridGeneral.Columns
                ' A column whose values are all null matches no row, so it appears in neither
                ' list.
                If Columna.Visible AndAlso Not String.IsNullOrEmpty(Columna.DataPropertyName) Then
                    For Each fila As DataRow In DataTableGeneral.Rows
                        ' A failure on one row is swallowed and the scan moves on to the next row,
                        ' so one bad column or value does not stop the list building.
                        Try
                            If Not fila.IsNull(Columna.DataPropertyName) Then
                                Select Case fila.Item(Columna.DataPropertyName).GetType().Name
                                    Case "DateTime"
                                        uxlstCampos.Items.Add(New EltoListView(Columna.HeaderText, Columna.DataPropertyName, True))
                                    Case "Byte", "Decimal", "Double", "Int32", "Int64", "Int16", "Single", "UInt32", "UInt64", "UInt16", "Integer"
                                        uxlstCampos.Items.Add(New EltoListView(Columna.HeaderText, Columna.DataPropertyName, False))
                                        uxlstValores.Items.Add(New EltoListView(Columna.HeaderText, Columna.DataPropertyName, False))
                                    Case Else
                                        uxlstCampos.Items.Add(New EltoListView(Columna.HeaderText, Columna.DataPropertyName, False))
                                End Select
                                ' Only the first non-null value decides the type, which keeps each
                                ' column to one entry per list.
                                Exit For
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                End If
            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Detaching the handler stops the source grid from calling into this form after it has closed.
    ''' </summary>
    Private Sub AgrupadosNuevoModiForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler DataGridGeneral.DataSourceChanged, AddressOf RecalculaResultadosNuevos

    End Sub

    ''' <summary>
    ''' The total row is removed before the view is re-sorted, because it is rebuilt and appended at
    ''' the end afterwards.
    ''' </summary>
    Public Sub uxgrdResultados_Sorted(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            If myTableValores.Rows.Count = 0 Then
                Exit Sub
            End If

            BorrarTotal()

            Dim myDataTable As DataTable = CType(uxgrdResultados.DataSource, DataTable)
            ' The sort is always prefixed with [Tag]. A sort ending in DESC is kept after it; any
            ' other non-empty sort gets " DESC" appended; an empty sort becomes "[Tag] DESC".
            If Len(myDataTable.DefaultView.Sort) > 3 AndAlso Strings.Right(myDataTable.DefaultView.Sort, 4) = "DESC" Then
                myDataTable.DefaultView.Sort = "[Tag]," & myDataTable.DefaultView.Sort
            ElseIf Len(myDataTable.DefaultView.Sort) > 0 Then
                myDataTable.DefaultView.Sort = "[Tag]," & myDataTable.DefaultView.Sort & " DESC"
            Else
                myDataTable.DefaultView.Sort = "[Tag] DESC"
            End If

            Dim total As Double
            ' Value column i sits at grid index myTableCampos.Rows.Count + i, because the grouping
            ' columns come first. Each Acumulado column is built from the value column given by its
            ' IndiceColumna.
            For i As Integer = 0 To myTableValores.Rows.Count - 1
                ' A running total includes the current row. For source values 3, 5, 2 in display
                ' order, the column gets 3, 8, 10. It must be rebuilt after each sort because
                ' display order changes.
                If myTableValores.Rows(i).Item("Funcion").ToString = "Acumulado" Then
                    total = 0
                    For j As Integer = 0 To uxgrdResultados.RowCount - 1
                        uxgrdResultados.Rows(j).Cells(myTableCampos.Rows.Count + i).Value = total + CType(uxgrdResultados.Rows(j).Cells(myTableCampos.Rows.Count + CInt(myTableValores.Rows(i).Item("IndiceColumna"))).Value, Double)
                        total += CType(uxgrdResultados.Rows(j).Cells(myTableCampos.Rows.Count + CInt(myTableValores.Rows(i).Item("IndiceColumna"))).Value, Double)
                    Next
                ElseIf myTableValores.Rows(i).Item("Funcion").ToString = "%" AndAlso _
                        myTableValores.Rows(CType(myTableValores.Rows(i).Item("IndiceColumna"), Integer)).Item("Funcion").ToString = "Acumulado" Then
                    For j As Integer = 0 To uxgrdResultados.RowCount - 1
                        ' Each cell becomes the running value times 100 divided by the row's
                        ' stored Total, formatted as text. For example, 8 with a Total of 10 gives
                        ' "80.00".
                        uxgrdResultados.Rows(j).Cells(myTableCampos.Rows.Count + i).Value = Format(CType(uxgrdResultados.Rows(j).Cells(CType(myTableValores.Rows(i).Item("IndiceColumna"), Integer) + myTableCampos.Rows.Count).Value, Double) * 100 / CType(myTableValores.Rows(i).Item("Total"), Double), "##,##0.00")
                    Next
                End If
            Next

            ' The total row is appended last, so the styling below targets the final grid row.
            myDataTable.Rows.Add(AñadirTotal(myDataTable))

            For Each celda As DataGridViewCell In uxgrdResultados.Rows(uxgrdResultados.RowCount - 1).Cells
                celda.Style.BackColor = Color.PaleGreen
                celda.Style.Font = New Font(celda.InheritedStyle.Font, FontStyle.Bold)
            Next

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnMover_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnMover.Click
        Try
            ' The button toggles between two layouts. Expanded, the results box covers the field
            ' panel, which is hidden. Collapsed, it sits 5 px to the right of the panel. With the
            ' panel at Left 10 and Width 200, a results box at Left 215 and Width 500 becomes Left
            ' 10 and Width 705, and collapsing restores 500 and 215.
            If uxgbxResultados.Left <> uxgbx.Left Then
                uxgbxResultados.Width = uxgbxResultados.Width + (uxgbxResultados.Left - uxgbx.Left)
                uxgbxResultados.Left = uxgbx.Left
                uxgbxResultados.BringToFront()
                uxgbx.Visible = False
                uxbtnMover.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Siguiente16"), Image)
            Else
                uxgbxResultados.Width = uxgbxResultados.Width - uxgbx.Width - 5
                uxgbxResultados.Left = uxgbx.Left + uxgbx.Width + 5
                uxgbxResultados.BringToFront()
                uxgbx.Visible = True
                uxbtnMover.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Anterior16"), Image)
            End If
            ' The grouped panel always follows the results box's left edge.
            uxpnlAgrupado.Left = uxgbxResultados.Left
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub


    ''' <summary>
    ''' The chart form reads the results grid directly and is disposed once its modal dialog closes.
    ''' </summary>
    Private Sub uxbtnGrafica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnGrafica.Click
        Dim grafica As New GraficasForm

        grafica.DataGrid = uxgrdResultados
        grafica.NombreFormularioProcedencia = Me.Text
        grafica.ShowDialog()
        grafica.Dispose()
    End Sub


    ''' <summary>
    ''' This runs only on the first activation while bCargando is set. It applies the same total-row
    ''' styling as after a sort, and only when there are value rows.
    ''' </summary>
    Private Sub AgrupadosNuevoModiForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        If bCargando Then

            If myTableValores.Rows.Count > 0 Then
                For Each celda As DataGridViewCell In uxgrdResultados.Rows(uxgrdResultados.RowCount - 1).Cells
                    celda.Style.BackColor = Color.PaleGreen
                    celda.Style.Font = New Font(celda.InheritedStyle.Font, FontStyle.Bold)
                Next
            End If
            bCargando = False
        End If
    End Sub

    ''' <summary>
    ''' Returns without doing anything when nothing is selected in the field list, whatever iIndice
    ''' is.
    ''' </summary>
    Private Sub AñadirCampo(ByVal sTexto As String, ByVal iIndice As Integer)

        Try
            If uxlstCampos.SelectedItems.Count = 0 Then
                Exit Sub
            End If

            ' A date field is not added here. Instead a menu offers Days, Months or Years, hiding
            ' any granularity already grouped for this field.
            If CType(uxlstCampos.Items(iIndice), EltoListView).EsFecha Then
                uxToolStripMenuItemDias.Visible = True
                uxToolStripMenuItemMeses.Visible = True
                uxToolStripMenuItemAños.Visible = True
                Dim sFecha As String
                For Each Fila As DataRow In myTableCampos.Rows
                    ' Date entries in myTableCampos are named "Field(...)". The text before the
                    ' first parenthesis is compared with sTexto.
                    If InStr(Fila.Item("Campo").ToString, "(") > 0 AndAlso Mid(Fila.Item("Campo").ToString, 1, InStr(Fila.Item("Campo").ToString, "(") - 1) = sTexto Then
                        sFecha = Fila.Item("Fecha").ToString
                        If sFecha = "Días" Then
                            uxToolStripMenuItemDias.Visible = False
                        ElseIf sFecha = "Meses" Then
                            uxToolStripMenuItemMeses.Visible = False
                        ElseIf sFecha = "Años" Then
                            uxToolStripMenuItemAños.Visible = False
                        End If
                    End If
                Next

                ' Each hidden option adds 25 px, which moves the menu that much further up from
                ' the cursor.
                Dim nAltura As Integer
                If Not uxToolStripMenuItemDias.Visible Then
                    nAltura += 25
                End If
                If Not uxToolStripMenuItemMeses.Visible Then
                    nAltura += 25
                End If
                If Not uxToolStripMenuItemAños.Visible Then
                    nAltura += 25
                End If

                uxContextMenuStripFechas.Show(Me, New Point(MousePosition.X - Me.Location.X, MousePosition.Y - Me.Location.Y - uxContextMenuStripFechas.Height - nAltura))
                Exit Sub
            End If

            ' A plain field is recorded with its display text and its database column name, then
            ' removed from the list so it cannot be added twice.
            Dim row As DataRow = myTableCampos.NewRow
            row.Item("Campo") = sTexto
            row.Item("CampoNombre") = CType(uxlstCampos.Items(iIndice), EltoListView).NombreCampoBD
            myTableCampos.Rows.Add(row)
            If iIndice >= 0 Then
                uxlstCampos.Items.RemoveAt(iIndice)
            End If

            RecalculaResultados()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The counter is added at once with zero decimals and no percentage. Every other value goes
    ''' through the function menu.
    ''' </summary>
    Private Sub AñadirValor(ByVal sTexto As String, ByVal iIndice As Integer)
        Try

            If sTexto = "Contador" Then
                If myTableValores.Rows.Count > 0 Then
                    ' The existing total row is cleared before a new value column changes the
                    ' table layout.
                    BorrarTotal()
                End If
                Dim Row As DataRow = myTableValores.NewRow
                Row.Item("CampoValor") = sTexto
                Row.Item("Decimales") = 0
                Row.Item("Funcion") = sTexto
                Row.Item("Porcentaje") = 0
                myTableValores.Rows.Add(Row)
                ' Removing the counter from the list lets it be added only once.
                uxlstValores.Items.RemoveAt(iIndice)

                RecalculaResultados()
                Exit Sub
            End If

            ' The value field stays in the list so it can be added again with another function.
            ' Functions it already has are hidden here.
            uxToolStripMenuItemSuma.Visible = True
            uxToolStripMenuItemMaximo.Visible = True
            uxToolStripMenuItemMinimo.Visible = True
            uxToolStripMenuItemMedia.Visible = True
            Dim sFuncion As String
            For Each Fila As DataRow In myTableValores.Rows
                If Fila.Item("CampoValor").ToString = sTexto Then
                    sFuncion = Fila.Item("Funcion").ToString
                    If sFuncion = "Suma" Then
                        uxToolStripMenuItemSuma.Visible = False
                    ElseIf sFuncion = "Máximo" Then
                        uxToolStripMenuItemMaximo.Visible = False
                    ElseIf sFuncion = "Mínimo" Then
                        uxToolStripMenuItemMinimo.Visible = False
                    ElseIf sFuncion = "Media" Then
                        uxToolStripMenuItemMedia.Visible = False
                    End If
                End If
            Next

            Dim nAltura As Integer
            If Not uxToolStripMenuItemSuma.Visible Then
                nAltura += 25
            End If
            If Not uxToolStripMenuItemMaximo.Visible Then
                nAltura += 25
            End If
            If Not uxToolStripMenuItemMinimo.Visible Then
                nAltura += 25
            End If
            If Not uxToolStripMenuItemMedia.Visible Then
                nAltura += 25
            End If

            ' The menu is positioned the same way as the date menu, 25 px higher for each hidden
            ' function.
            uxContextMenuStripFunciones.Show(Me, New Point(MousePosition.X - Me.Location.X, MousePosition.Y - Me.Location.Y - uxContextMenuStripFunciones.Height - nAltura))
        Catch ex As Exception
            Log(ex, Me)
        End Try


    End Sub


End Class
