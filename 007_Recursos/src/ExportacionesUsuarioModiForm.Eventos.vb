' Lets the user lay out an export by building two DataTables, myTableCampos for grouping fields
' and myTableValores for aggregate functions, from the uxlstCampos and uxlstValores lists. Items
' get there by double-click, by drag and drop onto uxgrdResultados, or by context-menu commands.
' Nearly every change ends in RecalculaResultados, which rebuilds the result grid. The handlers
' rely on the grid showing one column per myTableCampos row first, then one per myTableValores
' row. A right-click stores the column index in iResultadoSeleccionado and
' iIndiceValorSeleccionado, and the later menu commands read those fields, so the right-click must
' come first.
Option Explicit On
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun
Imports System.Drawing.Drawing2D
Imports Recursos.LibreriaEnConstruccion

Partial Public Class ExportacionesUsuarioModiForm
    Inherits Comun.ControlUX.GalvaraFormModi20


    ''' <summary>
    ''' Puts the overlay text box uxtxtCabeceraGrid over the double-clicked cell so the user can
    ''' type a custom name. A RowIndex of -1 is the column header row and is ignored.
    ''' </summary>
    Private Sub uxgrdResultados_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles uxgrdResultados.CellDoubleClick
        Try
            If e.RowIndex < 0 Then Exit Sub

            ' The rectangle is relative to the grid, so the grid's own Location is added next to
            ' place the box in the coordinates of the grid's container.
            Dim position As Point = uxgrdResultados.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True).Location

            uxtxtCabeceraGrid.Location = New Point(position.X + uxgrdResultados.Location.X, position.Y + uxgrdResultados.Location.Y)
            uxtxtCabeceraGrid.Size = uxgrdResultados.Rows(e.RowIndex).Cells(e.ColumnIndex).Size
            uxtxtCabeceraGrid.Valor = Datos.IsNullOrNothing(uxgrdResultados.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, String.Empty)
            uxtxtCabeceraGrid.Visible = True
            uxtxtCabeceraGrid.BringToFront()

            ' The row and column are kept in fields because the commit in uxtxtCabeceraGrid_Leave
            ' has no event data pointing back to the cell.
            iColumnaSeleccionada = e.ColumnIndex
            iFilaSeleccionada = e.RowIndex

            uxtxtCabeceraGrid.Focus()


        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Enter commits the edit by running the same code as losing focus. Nothing is passed as sender
    ''' and e because that handler uses neither.
    ''' </summary>
    Private Sub uxtxtCabeceraGrid_KeyDownTextBox(sender As Object, e As KeyEventArgs) Handles uxtxtCabeceraGrid.KeyDownTextBox
        If e.KeyCode = Keys.Enter Then
            uxtxtCabeceraGrid_Leave(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Hides the overlay, writes its text into the cell and stores it as NombrePropio on the
    ''' matching definition row. A field row is matched when its "Campo" equals the column header
    ''' text, for example header "Cliente" against Campo "Cliente".
    ''' </summary>
    Private Sub uxtxtCabeceraGrid_Leave(sender As Object, e As EventArgs) Handles uxtxtCabeceraGrid.Leave
        Dim bEncontrado As Boolean = False
        Try
            uxtxtCabeceraGrid.Visible = False

            uxgrdResultados.Rows(iFilaSeleccionada).Cells(iColumnaSeleccionada).Value = uxtxtCabeceraGrid.Valor

            For Each oRow As DataRow In myTableCampos.Rows
                If CStr(Datos.IsNullOrNothing(oRow("Campo"), String.Empty)) = uxgrdResultados.Columns(iColumnaSeleccionada).HeaderText Then
                    oRow("NombrePropio") = uxtxtCabeceraGrid.Valor
                    bEncontrado = True
                End If
            Next

            ' myTableValores is searched by "CampoValor" only when no field row matched. A header
            ' found in both tables is therefore renamed in myTableCampos alone.
            If Not bEncontrado Then
                For Each oRow As DataRow In myTableValores.Rows
                    If CStr(Datos.IsNullOrNothing(oRow("CampoValor"), String.Empty)) = uxgrdResultados.Columns(iColumnaSeleccionada).HeaderText Then
                        oRow("NombrePropio") = uxtxtCabeceraGrid.Valor
                    End If
                Next
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the first selected field, passing its list index along with the name. Double-clicking
    ''' empty space selects nothing, so the count check skips the call.
    ''' </summary>
    Private Sub uxlstCampos_DoubleClick(sender As Object, e As EventArgs) Handles uxlstCampos.DoubleClick
        Try
            If uxlstCampos.SelectedItems.Count > 0 Then
                AñadirCampo((CType(uxlstCampos.SelectedItems(0), EltoListView)).NombreCampo, uxlstCampos.SelectedIndices(0))
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxlstValores_DoubleClick(sender As Object, e As EventArgs) Handles uxlstValores.DoubleClick
        Try
            If uxlstValores.SelectedItems.Count > 0 Then
                AñadirValor((CType(uxlstValores.SelectedItems(0), EltoListView)).NombreCampo, uxlstValores.SelectedIndices(0))
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The whole SelectedItems collection is the drag payload. uxgrdResultados_DragDrop reads it
    ''' back by that exact type.
    ''' </summary>
    Private Sub uxlstCampos_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles uxlstCampos.ItemDrag
        Try
            uxlstCampos.DoDragDrop(uxlstCampos.SelectedItems(), DragDropEffects.Copy)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxlstValores_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles uxlstValores.ItemDrag
        Try
            uxlstValores.DoDragDrop(uxlstValores.SelectedItems(), DragDropEffects.Copy)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Copy is allowed for whatever is dragged in. The drop handler does the type check, and its
    ''' Try block catches payloads of another type.
    ''' </summary>
    Private Sub uxgrdResultados_DragEnter(sender As Object, e As DragEventArgs) Handles uxgrdResultados.DragEnter
        Try
            e.Effect = DragDropEffects.Copy
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Only the first dragged item is used. The source list is told apart by its control name, so
    ''' renaming uxlstValores would send value drops to AñadirCampo. Unlike the double-click path,
    ''' this one passes the item's Text rather than NombreCampo.
    ''' </summary>
    Private Sub uxgrdResultados_DragDrop(sender As Object, e As DragEventArgs) Handles uxgrdResultados.DragDrop
        Try
            Dim selectedItems As ListView.SelectedListViewItemCollection = DirectCast(e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)), ListView.SelectedListViewItemCollection)
            Dim selectedItem As ListViewItem = DirectCast(selectedItems(0), ListViewItem)
            If selectedItems(0).ListView.Name = "uxlstValores" Then
                AñadirValor(selectedItem.Text, selectedItem.Index)
            Else
                AñadirCampo(selectedItem.Text, selectedItem.Index)
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Before the context menu opens, a right-click on a data cell records which grid column was
    ''' hit. Clicks on headers or empty space leave the stored indexes unchanged.
    ''' </summary>
    Private Sub uxgbxResultados_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles uxgrdResultados.MouseDown
        Try
            If e.Button = System.Windows.Forms.MouseButtons.Right Then

                Dim info As DataGridView.HitTestInfo = uxgrdResultados.HitTest(e.X, e.Y)
                If info.Type = DataGridViewHitTestType.Cell Then
                    iResultadoSeleccionado = info.ColumnIndex
                    ' Turns the grid column into a row index of myTableValores by subtracting the
                    ' number of field columns in front of it. With 3 field rows, a right-click on
                    ' column 5 gives value index 2. A click on a field column gives a negative
                    ' number.
                    iIndiceValorSeleccionado = iResultadoSeleccionado - myTableCampos.Rows.Count
                    ClickDerechoToolsStripButton(uxgrdResultados.Columns(info.ColumnIndex), e)
                End If
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub ExportacionesUsuarioModiForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The save button's visibility changes only when Id is 0: it is hidden in ModoWebService
        ' mode and shown otherwise.
        If Id = 0 Then
            'Ocultamos el botón de guardar en el caso de querer exportacios en el client
            myToolStripButtonGuardar.Visible = Not ModoWebService
        End If

    End Sub

    ''' <summary>
    ''' Opens AgrupadosFormulaForm on the result grid. On OK it adds a Double column computed per
    ''' row from the formula, plus a matching "MiFormula" definition row in myTableValores.
    ''' </summary>
    Private Sub uxToolStripMenuItemFormula_Click(sender As Object, e As EventArgs) Handles uxToolStripMenuItemFormula.Click
        Dim frmFormula As New AgrupadosFormulaForm
        Dim iResultado As Integer
        Dim myRowValor As DataRow
        Dim dtAgrupadosML As DataTable
        Dim sNombreFormula As String
        Dim expr As NCalc.Expression
        Dim i As Integer
        Dim j As Integer
        Dim bCampoRepetido As Boolean = False

        Try
            frmFormula.DataGrid = uxgrdResultados
            iResultado = frmFormula.ShowDialog()

            ' The dialog result is kept as a number. Any result other than Cancel and OK does
            ' nothing.
            If iResultado = DialogResult.Cancel Then
                'Si se le da a cancelar
                Exit Sub
            ElseIf iResultado = DialogResult.OK Then
                'Añadimos la formula al DataGrid y a la tabla Valores

                'Comprobamos si la funcion ya existe
                dtAgrupadosML = CType(uxgrdResultados.DataSource, DataTable)
                ' A new name is rejected if it equals an existing column name or that name
                ' prefixed with "MiFormula ". For NombreCol "Margen", both "Margen" and "MiFormula
                ' Margen" count as duplicates.
                sNombreFormula = "MiFormula " & frmFormula.NombreCol
                For i = 0 To dtAgrupadosML.Columns.Count - 1
                    If frmFormula.NombreCol.Equals(dtAgrupadosML.Columns(i).ColumnName) OrElse sNombreFormula.Equals(dtAgrupadosML.Columns(i).ColumnName) Then bCampoRepetido = True
                Next

                If Not bCampoRepetido Then
                    'Creamos una nueva columna en el DataGrid
                    dtAgrupadosML.Columns.Add(frmFormula.NombreCol, Type.GetType("System.Double"))

                    ' The new definition row is inserted at iIndiceValorSeleccionado + 1, right
                    ' after the right-clicked value. A right-click on value index 2 puts the
                    ' formula at index 3. The error handlers below remove it from that same
                    ' position.
                    myRowValor = myTableValores.NewRow
                    myRowValor("Funcion") = "MiFormula"
                    myRowValor("Decimales") = 2
                    myRowValor("CampoValor") = frmFormula.NombreCol
                    myRowValor("Porcentaje") = 0
                    myRowValor("IndiceColumna") = iIndiceValorSeleccionado
                    myRowValor("Formula") = frmFormula.Formula

                    'Añadimos laa funcion en la tabla val
                    myTableValores.Rows.InsertAt(myRowValor, iIndiceValorSeleccionado + 1)

                    'Actualizamos los valores de la columna añadida

                    Try
                        'Asociamos la formula
                        expr = New NCalc.Expression(frmFormula.Formula)

                        ' The formula column was added last, so the inner loop stops at
                        ' Columns.Count - 2 to keep it out of its own parameters. Only columns
                        ' written in brackets in the formula are bound, so for
                        ' "[Ventas]/[Unidades]" just those two cells of the current row feed the
                        ' evaluation.
                        For i = 0 To dtAgrupadosML.Rows.Count - 1
                            'Insertamos las columnas dentro de la formula
                            For j = 0 To dtAgrupadosML.Columns.Count - 2
                                If InStr(frmFormula.Formula, "[" & dtAgrupadosML.Columns(j).ColumnName & "]") <> 0 Then
                                    expr.Parameters(dtAgrupadosML.Columns(j).ColumnName) = dtAgrupadosML.Rows(i).Item(j)
                                End If
                            Next

                            ' The result goes into the last column, the one just added. Parameters
                            ' are cleared after each row so no value carries over to the next row.
                            dtAgrupadosML.Rows(i).Item(dtAgrupadosML.Columns.Count - 1) = expr.Evaluate()

                            'Limpiamos aquellas función que ya había resuelto
                            expr.Parameters().Clear()

                        Next
                        ' Runs only when every row evaluated without an exception. On any failure
                        ' the handlers below undo both the added column and the inserted
                        ' definition row, so the grid table and myTableValores stay in step.
                        ActualizarGridFunciones()
                    Catch ex As System.OverflowException
                        'Si hay problemas con la fórmula, dividir entre 0 o 
                        dtAgrupadosML.Columns.RemoveAt(dtAgrupadosML.Columns.Count - 1)
                        ' The last column is still the formula column here, since nothing else has
                        ' been added since.
                        myTableValores.Rows.RemoveAt(iIndiceValorSeleccionado + 1)

                        MsgBox("Operacion no válida." & vbNewLine & "Hay una división entre 0 o el resultado es demasiado elevado", MsgBoxStyle.Exclamation, "Fórmula")
                    Catch ex As System.ArgumentException
                        'Si hay problemas con la fórmula, dividir entre 0 o 
                        dtAgrupadosML.Columns.RemoveAt(dtAgrupadosML.Columns.Count - 1)
                        myTableValores.Rows.RemoveAt(iIndiceValorSeleccionado + 1)
                        MsgBox("No se puede calcular sin fórmula ", MsgBoxStyle.Exclamation, "Fórmula")
                    Catch ex As NCalc.EvaluationException
                        'Si hay problemas con la fórmula, dividir entre 0 o 
                        dtAgrupadosML.Columns.RemoveAt(dtAgrupadosML.Columns.Count - 1)
                        myTableValores.Rows.RemoveAt(iIndiceValorSeleccionado + 1)
                        MsgBox("La fórmula introducida contiene errores", MsgBoxStyle.Exclamation, "Fórmula")
                    Catch ex As Exception
                        'Si hay problemas con la fórmula, dividir entre 0 o 
                        dtAgrupadosML.Columns.RemoveAt(dtAgrupadosML.Columns.Count - 1)
                        myTableValores.Rows.RemoveAt(iIndiceValorSeleccionado + 1)
                        MsgBox("Error en la ecuacion", MsgBoxStyle.Exclamation, "Fórmula")
                    End Try

                Else
                    MsgBox("El nombre de la columna ya existe.", MsgBoxStyle.Exclamation, "Fórmula")
                End If
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Changing the grouping scope rebuilds the results straight away.
    ''' </summary>
    Private Sub uxchkAgruparSoloSeleccionados_CheckedChanged(sender As Object, e As EventArgs) Handles uxchkAgruparSoloSeleccionados.CheckedChanged
        RecalculaResultados()
    End Sub

    ''' <summary>
    ''' Removes the right-clicked column's definition and gives its source field back to the
    ''' matching list. A column whose Tag is "Función" is a value column indexed by
    ''' iIndiceValorSeleccionado. Any other column is a field column indexed by
    ''' iResultadoSeleccionado directly.
    ''' </summary>
    Private Sub uxToolStripMenuItemEliminar_Click(sender As Object, e As EventArgs) Handles uxToolStripMenuItemEliminar.Click
        Dim i As Integer
        Try
            If Datos.IsNullOrNothing(uxgrdResultados.Columns(iResultadoSeleccionado).Tag, String.Empty).ToString = "Función" Then

                ' "Contador" returns to the list under its own name. "%", "Acumulado" and "% de"
                ' return nothing to the list and only go through the cascade below.
                If myTableValores.Rows(iIndiceValorSeleccionado).Item("Funcion").ToString = "Contador" Then

                    uxlstValores.Items.Add(New EltoListView(myTableValores.Rows(iIndiceValorSeleccionado).Item("Funcion").ToString, "", False))

                ElseIf (myTableValores.Rows(iIndiceValorSeleccionado).Item("Funcion").ToString <> "%") _
                    AndAlso (myTableValores.Rows(iIndiceValorSeleccionado).Item("Funcion").ToString <> "Acumulado") _
                    AndAlso (myTableValores.Rows(iIndiceValorSeleccionado).Item("Funcion").ToString <> "% de") Then

                    ' The field name is the header text after its first space, so "Suma Importe"
                    ' gives "Importe". A header with no space gives InStr 0 and Mid starts at 1,
                    ' so the whole header is used.
                    For i = 0 To uxlstValores.Items.Count - 1

                        If CType(uxlstValores.Items(i), EltoListView).NombreCampo = Mid(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, (InStr(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, " ")) + 1, uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText.Length) Then
                            ' The field is already in the list, so only the row is removed, by
                            ' the cascade. Exit Sub skips the re-add below.
                            ActualizarFuncionesCascada(iIndiceValorSeleccionado, True)
                            RecalculaResultados()
                            Exit Sub
                        End If

                    Next

                    ' Reached only when the field is not already listed, so the list never gets
                    ' the same field twice from this path.
                    uxlstValores.Items.Add(New EltoListView(Mid(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, (InStr(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, " ")) + 1, uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText.Length), myTableValores.Rows(iIndiceValorSeleccionado).Item("CampoValorNombre").ToString, False))
                End If
                ' The value row is removed only through ActualizarFuncionesCascada, called with
                ' True. This method never removes it directly.
                ActualizarFuncionesCascada(iIndiceValorSeleccionado, True)
            Else
                'Caso modificado: quitar fecha en (Años), (Meses) o (Dias)
                If Not IsDBNull(myTableCampos.Rows(iResultadoSeleccionado).Item("Fecha")) Then
                    ' The base name of a date field is the header text before "(", so
                    ' "Alta(Meses)" gives "Alta". This depends on the suffix added by the Días,
                    ' Meses and Años commands.
                    For i = 0 To uxlstCampos.Items.Count - 1
                        If CType(uxlstCampos.Items(i), EltoListView).NombreCampo = Mid(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, 1, (InStr(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, "(") - 1)) Then
                            ' Another unit of the same date field may still be in use, and the
                            ' base field is already listed, so only this row is dropped.
                            myTableCampos.Rows.RemoveAt(iResultadoSeleccionado)
                            RecalculaResultados()
                            Exit Sub
                        End If
                    Next
                    ' Third argument True here versus False for plain fields. Both come back
                    ' through the same EltoListView constructor.
                    uxlstCampos.Items.Add(New EltoListView(Mid(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, 1, (InStr(uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText, "(") - 1)), myTableCampos.Rows(iResultadoSeleccionado).Item("CampoNombre").ToString, True))
                Else
                    uxlstCampos.Items.Add(New EltoListView(myTableCampos.Rows(iResultadoSeleccionado).Item("Campo").ToString, myTableCampos.Rows(iResultadoSeleccionado).Item("CampoNombre").ToString, False))
                End If
                ' Removed after reading "Campo" and "CampoNombre" above, because those reads use
                ' the same row index.
                myTableCampos.Rows.RemoveAt(iResultadoSeleccionado)
            End If
            RecalculaResultados()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a "Suma" definition for the selected value item and appends it after all existing
    ''' values, with 2 decimals and Porcentaje 0. It assumes an item is selected. With no selection,
    ''' SelectedItems(0) throws and the error is logged.
    ''' </summary>
    Private Sub uxToolStripMenuItemSuma_Click(sender As Object, e As EventArgs) Handles uxToolStripMenuItemSuma.Click
        Try
            Dim oItem As EltoListView = CType(uxlstValores.SelectedItems(0), EltoListView)
            Dim oRowNuevoValor As DataRow = myTableValores.NewRow
            oRowNuevoValor.Item("CampoValor") = (CType(uxlstValores.SelectedItems(0), EltoListView)).NombreCampo
            oRowNuevoValor.Item("CampoValorNombre") = (CType(uxlstValores.SelectedItems(0), EltoListView)).NombreCampoBD
            oRowNuevoValor.Item("Decimales") = 2
            oRowNuevoValor.Item("Funcion") = "Suma"
            oRowNuevoValor.Item("Porcentaje") = 0
            ' Rows.Add appends at the end, unlike the formula path, which inserts after the
            ' right-clicked column.
            myTableValores.Rows.Add(oRowNuevoValor)
            RecalculaResultados()
            ' Runs after the recalculation with the plain field name, so it sees the table that
            ' already holds the new row.
            CompruebaVisiblesFunciones((CType(uxlstValores.SelectedItems(0), EltoListView)).NombreCampo)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the Suma command with Funcion "Máximo". Only the function name differs.
    ''' </summary>
    Private Sub uxToolStripMenuItemMaximo_Click(sender As Object, e As EventArgs) Handles uxToolStripMenuItemMaximo.Click
        Try
            Dim oItem As EltoListView = CType(uxlstValores.SelectedItems(0), EltoListView)
            Dim oRowNuevoValor As DataRow = myTableValores.NewRow
            oRowNuevoValor.Item("CampoValor") = (CType(uxlstValores.SelectedItems(0), EltoListView)).NombreCampo
            oRowNuevoValor.Item("CampoValorNombre") = (CType(uxlstValores.SelectedItems(0), EltoListView)).NombreCampoBD
            oRowNuevoValor.Item("Decimales") = 2
            oRowNuevoValor.Item("Funcion") = "Máximo"
            oRowNuevoValor.Item("Porcentaje") = 0
            myTableValores.Rows.Add(oRowNuevoValor)
            RecalculaResultados()
            CompruebaVisiblesFunciones((CType(uxlstValores.SelectedItems(0), EltoListView)).NombreCampo)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the Suma command with Funcion "Mínimo".
    ''' </summary>
    Private Sub uxToolStripMenuItemMinimo_Click(sender As Object, e As EventArgs) Handles uxToolStripMenuItemMinimo.Click
        Try
            Dim oItem As EltoListView = CType(uxlstValores.SelectedItems(0), EltoListView)
            Dim oRowNuevoValor As DataRow = myTableValores.NewRow
            oRowNuevoValor.Item("CampoValor") = (CType(uxlstValores.SelectedItems(0), EltoListView)).NombreCampo
            oRowNuevoValor.Item("CampoValorNombre") = (CType(uxlstValores.SelectedItems(0), EltoListView)).NombreCampoBD
            oRowNuevoValor.Item("Decimales") = 2
            oRowNuevoValor.Item("Funcion") = "Mínimo"
            oRowNuevoValor.Item("Porcentaje") = 0
            myTableValores.Rows.Add(oRowNuevoValor)
            RecalculaResultados()
            CompruebaVisiblesFunciones((CType(uxlstValores.SelectedItems(0), EltoListView)).NombreCampo)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the Suma command with Funcion "Media". It reads the selected item once through oItem
    ''' instead of casting it again.
    ''' </summary>
    Private Sub uxToolStripMenuItemMedia_Click(sender As Object, e As EventArgs) Handles uxToolStripMenuItemMedia.Click
        Try
            Dim oItem As EltoListView = CType(uxlstValores.SelectedItems(0), EltoListView)
            Dim oRowNuevoValor As DataRow = myTableValores.NewRow
            oRowNuevoValor.Item("CampoValor") = oItem.NombreCampo
            oRowNuevoValor.Item("CampoValorNombre") = oItem.NombreCampoBD
            oRowNuevoValor.Item("Decimales") = 2
            oRowNuevoValor.Item("Funcion") = "Media"
            oRowNuevoValor.Item("Porcentaje") = 0
            myTableValores.Rows.Add(oRowNuevoValor)
            RecalculaResultados()
            CompruebaVisiblesFunciones(oItem.NombreCampo)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a date grouping field by days. The "(Días)" suffix on Campo lets the delete command
    ''' split the base name back out at "(".
    ''' </summary>
    Private Sub uxToolStripMenuItemDias_Click(sender As Object, e As EventArgs) Handles uxToolStripMenuItemDias.Click
        Try
            Dim oItem As EltoListView = CType(uxlstCampos.SelectedItems(0), EltoListView)
            Dim oRowNuevoCampo As DataRow = myTableCampos.NewRow
            oRowNuevoCampo.Item("Campo") = oItem.NombreCampo & "(Días)"
            oRowNuevoCampo.Item("CampoNombre") = oItem.NombreCampoBD
            ' Fecha stores the menu item's caption, so changing that caption changes the value
            ' saved with the field. The delete command tells date fields apart by Fecha not being
            ' DBNull.
            oRowNuevoCampo.Item("Fecha") = uxToolStripMenuItemDias.Text
            myTableCampos.Rows.Add(oRowNuevoCampo)
            RecalculaResultados()
            CompruebaVisiblesFechas(oItem.NombreCampo)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the Días command with the "(Meses)" suffix and the Meses caption in Fecha.
    ''' </summary>
    Private Sub uxToolStripMenuItemMeses_Click(sender As Object, e As EventArgs) Handles uxToolStripMenuItemMeses.Click
        Try
            Dim oItem As EltoListView = CType(uxlstCampos.SelectedItems(0), EltoListView)
            Dim oRowNuevoCampo As DataRow = myTableCampos.NewRow
            oRowNuevoCampo.Item("Campo") = oItem.NombreCampo & "(Meses)"
            oRowNuevoCampo.Item("CampoNombre") = oItem.NombreCampoBD
            oRowNuevoCampo.Item("Fecha") = uxToolStripMenuItemMeses.Text

            myTableCampos.Rows.Add(oRowNuevoCampo)
            RecalculaResultados()
            CompruebaVisiblesFechas(oItem.NombreCampo)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the Días command with the "(Años)" suffix and the Años caption in Fecha.
    ''' </summary>
    Private Sub uxToolStripMenuItemAños_Click(sender As Object, e As EventArgs) Handles uxToolStripMenuItemAños.Click
        Try
            Dim oItem As EltoListView = CType(uxlstCampos.SelectedItems(0), EltoListView)
            Dim oRowNuevoCampo As DataRow = myTableCampos.NewRow
            oRowNuevoCampo.Item("Campo") = oItem.NombreCampo & "(Años)"
            oRowNuevoCampo.Item("CampoNombre") = oItem.NombreCampoBD
            oRowNuevoCampo.Item("Fecha") = uxToolStripMenuItemAños.Text
            myTableCampos.Rows.Add(oRowNuevoCampo)
            RecalculaResultados()
            CompruebaVisiblesFechas(oItem.NombreCampo)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

End Class
