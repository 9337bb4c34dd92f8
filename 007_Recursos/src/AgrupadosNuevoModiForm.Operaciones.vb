' Builds and maintains the form's result table: the first columns are the grouping fields held in
' myTableCampos, and each row of myTableValores then owns the column at myTableCampos.Rows.Count
' plus that row's index. Users add fields and aggregate functions from the two list views by
' double-click, drag and drop or the grid's right-click menu. Each change edits myTableCampos or
' myTableValores and then calls RecalculaResultados. The %, Acumulado and % de rows point at other
' value rows through IndiceColumna and IndiceColumna2, so deleting or renumbering value rows must
' cascade or shift those references. A field whose every variant is in use is removed from its
' list, and it is put back when one of its columns is deleted.
Imports Recursos.Comun

Partial Public Class AgrupadosNuevoModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

#Region "Calculos"
    ''' <summary>
    ''' Fills the value column at myTableCampos.Rows.Count + indice with a running total of the
    ''' source column named by row indice's IndiceColumna. For example, source values 5, 3, 2 give
    ''' 5, 8, 10. Each cell goes through CDbl, so an empty or non-numeric source cell throws. Any
    ''' error is logged and Nothing is returned instead of the table.
    ''' </summary>
    Private Function CalcularAcumulado(ByVal indice As Integer, ByVal datatable As DataTable) As DataTable
        Dim total As Double = 0
        Try
            For fila = 0 To datatable.Rows.Count - 1
                ' The source column given by IndiceColumna is read twice, once for the cell and once
                ' for the total, so the cell always holds the total including its own row.
                datatable.Rows(fila)(myTableCampos.Rows.Count + indice) = total + CDbl(datatable.Rows(fila)(myTableCampos.Rows.Count + CInt(myTableValores.Rows(indice).Item("IndiceColumna"))))
                total = total + CDbl(datatable.Rows(fila)(myTableCampos.Rows.Count + CInt(myTableValores.Rows(indice).Item("IndiceColumna"))))
            Next
            Return datatable
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Evaluates an NCalc formula once per row and stores the result in the column of value row
    ''' indice. A column name written in brackets in the formula, such as [X], becomes a parameter
    ''' bound to that row's cell; only names that occur literally in the formula text are bound.
    ''' Unlike the other calculators it always returns the table. On failure it shows a message
    ''' rather than logging.
    ''' </summary>
    Private Function CalcularFormula(ByVal indice As Integer, ByVal datatable As DataTable, ByVal formula As String) As DataTable
        Try
            ' The expression is parsed once and reused for every row; only its parameters change
            ' between rows.
            Dim myExp As New NCalc.Expression(formula)

            For fila = 0 To datatable.Rows.Count - 1
                For columna = 0 To datatable.Columns.Count - 1
                    If InStr(formula, "[" & datatable.Columns(columna).ColumnName & "]") <> 0 Then
                        myExp.Parameters(datatable.Columns(columna).ColumnName) = datatable.Rows(fila)(columna)
                    End If
                Next
                datatable.Rows(fila)(myTableCampos.Rows.Count + indice) = myExp.Evaluate
                myExp.Parameters.Clear()

            Next

        Catch ex As OverflowException
            ' Every handler drops the table's last column before reporting, so the table goes back
            ' to the caller without that column.
            datatable.Columns.RemoveAt(datatable.Columns.Count - 1)
            MsgBox("Operacion no válida." & vbCrLf & "Hay una división entre 0 o el resultado es demasiado elevado" & vbCrLf & ex.Message)
        Catch ex As ArgumentException
            datatable.Columns.RemoveAt(datatable.Columns.Count - 1)
            MsgBox("No se puede calcular sin fórmula " & vbCrLf & ex.Message & vbCrLf & ex.ToString)
        Catch ex As NCalc.EvaluationException
            datatable.Columns.RemoveAt(datatable.Columns.Count - 1)
            MsgBox("La fórmula introducida contiene errores" & vbCrLf & ex.Message & vbCrLf & ex.ToString)
        Catch ex As Exception
            datatable.Columns.RemoveAt(datatable.Columns.Count - 1)
            MsgBox("Error en la ecuacion")
        End Try
        Return datatable

    End Function

    ''' <summary>
    ''' Fills the column of value row indice with the IndiceColumna value as a percentage of the
    ''' IndiceColumna2 value, both read from the same row. For example, 25 and 200 give 25*100/200 =
    ''' 12.5. The result is formatted with two decimals and digit grouping under the current
    ''' culture, so the cell holds text rather than a number. Errors are logged and Nothing is
    ''' returned.
    ''' </summary>
    Private Function CalcularPorcentajeDe(ByVal indice As Integer, ByVal datatable As DataTable) As DataTable

        Try
            For fila = 0 To datatable.Rows.Count - 1
                datatable.Rows(fila)(myTableCampos.Rows.Count + indice) _
                = Format((CDbl(datatable.Rows(fila)(CInt(myTableValores.Rows(indice).Item("IndiceColumna")) + myTableCampos.Rows.Count)) * 100) / _
                            CDbl(datatable.Rows(fila)(CInt(myTableValores.Rows(indice).Item("IndiceColumna2")) + myTableCampos.Rows.Count)), "##,##0.00")
            Next
            Return datatable
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            Return Nothing
        End Try
    End Function

#End Region

#Region "OPERACIONES CON TABLAS y GRID"

    ''' <summary>
    ''' Marks value row indice for deletion, together with every %, Acumulado and % de row that
    ''' depends on it directly or through other dependants. It also renumbers references to rows
    ''' above it. Recursive calls pass borrar False, so only the outermost call removes rows, after
    ''' the whole dependency tree has been gathered in the shared myListValoresBorrar.
    ''' </summary>
    Private Sub ActualizarFuncionesCascada(ByVal indice As Integer, Optional ByVal borrar As Boolean = True)
        Try
            myListValoresBorrar.Add(indice)
            For Each myRowAct As DataRow In myTableValores.Rows
                If myRowAct.Item("Funcion").ToString = "%" OrElse myRowAct.Item("Funcion").ToString = "Acumulado" Then
                    ' A dependant of the deleted row is marked by recursing. A reference to a
                    ' later row drops by one because the removal shifts that row down; for
                    ' example, deleting row 1 turns IndiceColumna 3 into 2.
                    If CInt(myRowAct.Item("IndiceColumna")) = indice Then
                        ActualizarFuncionesCascada(myTableValores.Rows.IndexOf(myRowAct), False)
                    ElseIf CInt(myRowAct.Item("IndiceColumna")) > indice Then
                        myRowAct.Item("IndiceColumna") = CInt(myRowAct.Item("IndiceColumna")) - 1
                    End If
                End If

                If myRowAct.Item("Funcion").ToString = "% de" Then
                    ' % de reads two rows, so it is marked if either source is going. Otherwise
                    ' each of its two references is shifted on its own.
                    If CInt(myRowAct.Item("IndiceColumna")) = indice OrElse CInt(myRowAct.Item("IndiceColumna2")) = indice Then
                        ActualizarFuncionesCascada(myTableValores.Rows.IndexOf(myRowAct), False)
                    Else
                        If CInt(myRowAct.Item("IndiceColumna")) > indice Then
                            myRowAct.Item("IndiceColumna") = CInt(myRowAct.Item("IndiceColumna")) - 1
                        End If
                        If CInt(myRowAct.Item("IndiceColumna2")) > indice Then
                            myRowAct.Item("IndiceColumna2") = CInt(myRowAct.Item("IndiceColumna2")) - 1
                        End If
                    End If
                End If
            Next

            ' Rows are removed only after the scan ends, so the collection that the For Each walks
            ' is not changed under it.
            If borrar Then
                Dim i As Integer
                ' Sorting ascending puts the largest pending index at the end of the list. The
                ' loop walks rows from last to first, so removing a row never shifts an index that
                ' is still waiting. The list is not empty here because indice was added at the
                ' top.
                myListValoresBorrar.Sort()
                For i = myTableValores.Rows.Count - 1 To 0 Step -1
                    If i = myListValoresBorrar.Item(myListValoresBorrar.Count - 1) Then
                        myTableValores.Rows.RemoveAt(i)
                        ' A row can be marked more than once when it depends on several deleted
                        ' rows. Every copy of its index is popped so the next comparison targets a
                        ' lower row. For example, pending 2, 5, 5 removes row 5, pops both 5s,
                        ' then removes row 2.
                        Do While myListValoresBorrar.Count > 0 AndAlso i = myListValoresBorrar.Item(myListValoresBorrar.Count - 1)
                            myListValoresBorrar.RemoveAt(myListValoresBorrar.Count - 1)
                        Loop
                        If myListValoresBorrar.Count = 0 Then
                            Exit For
                        End If
                    End If
                Next
                ' Empties the shared list so the next deletion starts with no pending indices.
                myListValoresBorrar.Clear()
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one to every IndiceColumna or IndiceColumna2 above iIndiceValorSeleccionado, checking
    ''' only the rows after the selected one, and then recalculates. For example, with
    ''' iIndiceValorSeleccionado 2, a reference to 3 becomes 4 while a reference to 2 or lower is
    ''' kept. Null references are skipped.
    ''' </summary>
    Private Sub ActualizarGridFunciones()

        For intLineaTabla As Integer = iIndiceValorSeleccionado + 1 To myTableValores.Rows.Count - 1
            If Not (IsDBNull(myTableValores.Rows(intLineaTabla).Item("IndiceColumna"))) Then
                If CInt(myTableValores.Rows(intLineaTabla).Item("IndiceColumna")) > iIndiceValorSeleccionado Then
                    myTableValores.Rows(intLineaTabla).Item("IndiceColumna") = CInt(myTableValores.Rows(intLineaTabla).Item("IndiceColumna")) + 1
                End If
            End If
            If Not (IsDBNull(myTableValores.Rows(intLineaTabla).Item("IndiceColumna2"))) Then
                If CInt(myTableValores.Rows(intLineaTabla).Item("IndiceColumna2")) > iIndiceValorSeleccionado Then
                    myTableValores.Rows(intLineaTabla).Item("IndiceColumna2") = CInt(myTableValores.Rows(intLineaTabla).Item("IndiceColumna2")) + 1
                End If
            End If
        Next
        RecalculaResultados()

    End Sub

    ''' <summary>
    ''' Removes the field's item, by key, from uxlstValores once myTableValores holds a Suma,
    ''' Máximo, Mínimo and Media row for it. Matching compares CampoValor and the exact Funcion
    ''' text, accents included. uxToolStripMenuItemEliminar_Click re-adds the field when one of
    ''' these columns is deleted and the field is no longer listed.
    ''' </summary>
    Private Sub CompruebaVisiblesFunciones(ByVal sCampoValor As String)

        Try
            Dim bSuma As Boolean, bMax As Boolean, bMin As Boolean, bMedia As Boolean
            For Each oRow As DataRow In myTableValores.Rows
                If oRow.Item("CampoValor").ToString = sCampoValor Then
                    Select Case CStr(oRow.Item("Funcion"))
                        Case "Suma"
                            bSuma = True
                        Case "Máximo"
                            bMax = True
                        Case "Mínimo"
                            bMin = True
                        Case "Media"
                            bMedia = True
                    End Select
                End If
            Next

            If bSuma Then
                If bMax Then
                    If bMin Then
                        If bMedia Then
                            uxlstValores.Items.RemoveByKey(sCampoValor)
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub
    ''' <summary>
    ''' Does the same for date fields. A grouping row counts as a variant of sCampo when its Campo
    ''' text before the first parenthesis equals sCampo, so for sCampo X a Campo of X(...) matches.
    ''' The field leaves uxlstCampos once its Días, Meses and Años rows all exist.
    ''' </summary>
    Private Sub CompruebaVisiblesFechas(ByVal sCampo As String)
        Try
            Dim bDia As Boolean, bMes As Boolean, bAño As Boolean
            For Each oRow As DataRow In myTableCampos.Rows
                If InStr(oRow.Item("Campo").ToString, "(") > 0 _
                    AndAlso Mid(oRow.Item("Campo").ToString, 1, InStr(oRow.Item("Campo").ToString, "(") - 1) = sCampo Then
                    Select Case oRow.Item("Fecha").ToString
                        Case "Días"
                            bDia = True
                        Case "Meses"
                            bMes = True
                        Case "Años"
                            bAño = True
                    End Select
                End If

            Next

            If bDia Then
                If bMes Then
                    If bAño Then
                        uxlstCampos.Items.RemoveByKey(sCampo)
                    End If
                End If
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

#Region "Seleccion de columnas de la lista "

    ''' <summary>
    ''' Adds the first selected field as a grouping column, passing its NombreCampo and its position
    ''' in the list.
    ''' </summary>
    Private Sub uxlstCampos_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlstCampos.DoubleClick
        Try
            If uxlstCampos.SelectedItems.Count > 0 Then
                AñadirCampo(CType(uxlstCampos.SelectedItems(0), EltoListView).NombreCampo, _
                uxlstCampos.SelectedIndices(0))
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the first selected field as a value, passing its NombreCampo and its position in the
    ''' list.
    ''' </summary>
    Private Sub uxlstValores_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlstValores.DoubleClick
        Try
            If uxlstValores.SelectedItems.Count > 0 Then
                AñadirValor( _
                CType(uxlstValores.SelectedItems(0), EltoListView).NombreCampo, _
                uxlstValores.SelectedIndices(0))
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

#Region "Acciones con drag & drop"

    Private Sub uxlstCampos_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles uxlstCampos.ItemDrag
        Try
            ' The drag payload is the SelectedItems collection itself, and
            ' uxgrdResultados_DragDrop reads it back by that type.
            uxlstCampos.DoDragDrop(uxlstCampos.SelectedItems, DragDropEffects.Copy)
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxlstValores_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles uxlstValores.ItemDrag
        Try
            uxlstValores.DoDragDrop(uxlstValores.SelectedItems, DragDropEffects.Copy)
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxgrdResultados_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles uxgrdResultados.DragEnter
        Try
            ' Any drag over the grid is accepted as a copy; the payload is not examined until the
            ' drop.
            e.Effect = DragDropEffects.Copy
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxgrdResultados_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles uxgrdResultados.DragDrop
        Try
            ' Only the first dragged item is used. The source list is told apart by its control
            ' name, so any list not named uxlstValores sends its item to AñadirCampo. This handler
            ' passes the item's Text, whereas the double-click handlers pass NombreCampo.
            Dim loListItems As ListView.SelectedListViewItemCollection = _
            CType(e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)), ListView.SelectedListViewItemCollection)
            Dim olisItemSelecionado As ListViewItem = loListItems.Item(0)

            If loListItems.Item(0).ListView.Name = "uxlstValores" Then
                AñadirValor( _
                   olisItemSelecionado.Text, olisItemSelecionado.Index)

            Else
                AñadirCampo( _
                    olisItemSelecionado.Text, olisItemSelecionado.Index)
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

#Region "Acciones con click derecho en Grid"
    Private Sub uxgbxResultados_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxgrdResultados.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' Records both the grid column and the matching myTableValores row, because
                ' grouping columns come first. With 3 grouping fields, column 4 is value row 1,
                ' and a grouping column gives a negative value index.
                Dim oTI As DataGridView.HitTestInfo = uxgrdResultados.HitTest(e.X, e.Y)
                If oTI.Type = DataGridViewHitTestType.Cell Then
                    iResultadoSeleccionado = oTI.ColumnIndex
                    iIndiceValorSeleccionado = iResultadoSeleccionado - myTableCampos.Rows.Count

                    ClickDerechoToolsStripButton(uxgrdResultados.Columns(oTI.ColumnIndex), e)

                End If

            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the column last right-clicked, using the indices saved by uxgbxResultados_MouseDown.
    ''' Value columns, tagged Función, are removed with their dependants, and their field goes back
    ''' to uxlstValores. Grouping columns are removed from myTableCampos, whose row index equals the
    ''' grid column index, and go back to uxlstCampos.
    ''' </summary>
    Private Sub uxToolStripMenuItemEliminar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemEliminar.Click
        Try
            If uxgrdResultados.Columns(iResultadoSeleccionado).Tag.ToString = "Función" Then
                If myTableValores.Rows(iIndiceValorSeleccionado).Item("Funcion").ToString = "Contador" Then
                    ' Contador is re-added to the list under its own name instead of a field name.
                    uxlstValores.Items.Add(New EltoListView(myTableValores.Rows(iIndiceValorSeleccionado).Item("Funcion").ToString, "", False))
                ElseIf myTableValores.Rows(iIndiceValorSeleccionado).Item("Funcion").ToString <> "%" _
                    AndAlso myTableValores.Rows(iIndiceValorSeleccionado).Item("Funcion").ToString <> "Acumulado" _
                    AndAlso myTableValores.Rows(iIndiceValorSeleccionado).Item("Funcion").ToString <> "% de" Then
                    ' The field name is the header text after its first space, so a header of Suma
                    ' X gives X, and a header with no space yields the whole text. %, Acumulado
                    ' and % de columns skip this branch, so nothing returns to the list for them.
                    For i = 0 To uxlstValores.Items.Count - 1
                        If CType(uxlstValores.Items(i), EltoListView).NombreCampo = Mid(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, InStr(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, " ") + 1, uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText.Length) Then
                            ' If the field is still listed, it is not added a second time; only
                            ' the column and its dependants are removed.
                            ActualizarFuncionesCascada(iIndiceValorSeleccionado, True)
                            RecalculaResultados()
                            Exit Sub
                        End If
                    Next

                    uxlstValores.Items.Add(New EltoListView( _
                    Mid(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, InStr(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, " ") + 1, uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText.Length), _
                    myTableValores.Rows(iIndiceValorSeleccionado).Item("CampoValorNombre").ToString, False))

                End If
                ActualizarFuncionesCascada(iIndiceValorSeleccionado, True)
            Else
                ' A non-null Fecha marks a date grouping column. The text before the first
                ' parenthesis in its header is the field name, and that name goes back to the list
                ' flagged True.
                If Not (IsDBNull(myTableCampos.Rows(iResultadoSeleccionado).Item("Fecha"))) Then
                    For i = 0 To uxlstCampos.Items.Count - 1
                        If CType(uxlstCampos.Items(i), EltoListView).NombreCampo = Mid(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, 1, InStr(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, "(") - 1) Then
                            ' If the field is already listed, only the grouping row is removed.
                            myTableCampos.Rows.RemoveAt(iResultadoSeleccionado)
                            RecalculaResultados()
                            Exit Sub
                        End If
                    Next

                    uxlstCampos.Items.Add(New EltoListView( _
                    Mid(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, 1, InStr(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, "(") - 1), _
                    myTableCampos.Rows(iResultadoSeleccionado).Item("CampoNombre").ToString, True))
                Else
                    uxlstCampos.Items.Add(New EltoListView( _
                    myTableCampos.Rows(iResultadoSeleccionado).Item("Campo").ToString, _
                    myTableCampos.Rows(iResultadoSeleccionado).Item("CampoNombre").ToString, False))
                End If
                myTableCampos.Rows.RemoveAt(iResultadoSeleccionado)
            End If
            RecalculaResultados()

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a Suma value row for the field selected in uxlstValores, with two decimals and
    ''' Porcentaje 0, then recalculates. It hides the field if all four functions now exist for it.
    ''' BorrarTotal runs first whenever value rows already exist. With no selected item,
    ''' SelectedItems(0) throws and the error is only logged.
    ''' </summary>
    Private Sub uxToolStripMenuItemSuma_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemSuma.Click
        Try
            If myTableValores.Rows.Count > 0 Then
                BorrarTotal()
            End If
            Dim nueValor As EltoListView = CType(uxlstValores.SelectedItems(0), EltoListView)
            Dim rowNueValor As DataRow = myTableValores.NewRow

            rowNueValor.Item("CampoValor") = CType(uxlstValores.SelectedItems(0), EltoListView).NombreCampo
            rowNueValor.Item("CampoValorNombre") = CType(uxlstValores.SelectedItems(0), EltoListView).NombreCampoBD
            rowNueValor.Item("Decimales") = 2
            rowNueValor.Item("Funcion") = "Suma"
            rowNueValor.Item("Porcentaje") = 0

            myTableValores.Rows.Add(rowNueValor)

            RecalculaResultados()
            CompruebaVisiblesFunciones(CType(uxlstValores.SelectedItems(0), EltoListView).NombreCampo)
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as the Suma handler but adds a Máximo row.
    ''' </summary>
    Private Sub uxToolStripMenuItemMaximo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemMaximo.Click
        Try
            If myTableValores.Rows.Count > 0 Then
                BorrarTotal()
            End If

            Dim nueValor As EltoListView = CType(uxlstValores.SelectedItems(0), EltoListView)
            Dim rowNueValor As DataRow = myTableValores.NewRow
            rowNueValor.Item("CampoValor") = CType(uxlstValores.SelectedItems(0), EltoListView).NombreCampo
            rowNueValor.Item("CampoValorNombre") = CType(uxlstValores.SelectedItems(0), EltoListView).NombreCampoBD
            rowNueValor.Item("Decimales") = 2
            rowNueValor.Item("Funcion") = "Máximo"
            rowNueValor.Item("Porcentaje") = 0

            myTableValores.Rows.Add(rowNueValor)

            RecalculaResultados()
            CompruebaVisiblesFunciones(CType(uxlstValores.SelectedItems(0), EltoListView).NombreCampo)
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as the Suma handler but adds a Mínimo row.
    ''' </summary>
    Private Sub uxToolStripMenuItemMinimo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemMinimo.Click
        Try
            If myTableValores.Rows.Count > 0 Then
                BorrarTotal()
            End If

            Dim nueValor As EltoListView = CType(uxlstValores.SelectedItems(0), EltoListView)
            Dim rowNueValor As DataRow = myTableValores.NewRow
            rowNueValor.Item("CampoValor") = CType(uxlstValores.SelectedItems(0), EltoListView).NombreCampo
            rowNueValor.Item("CampoValorNombre") = CType(uxlstValores.SelectedItems(0), EltoListView).NombreCampoBD
            rowNueValor.Item("Decimales") = 2
            rowNueValor.Item("Funcion") = "Mínimo"
            rowNueValor.Item("Porcentaje") = 0

            myTableValores.Rows.Add(rowNueValor)

            RecalculaResultados()
            CompruebaVisiblesFunciones(CType(uxlstValores.SelectedItems(0), EltoListView).NombreCampo)
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

End Class
