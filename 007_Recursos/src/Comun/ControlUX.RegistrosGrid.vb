Imports System.Windows.Forms

Namespace Comun
Partial Public Class ControlUX

#Region "Control de acceso a datos"

    ''' <summary>
    ''' Deletes the grid's current row, found through the CurrencyManager position, and closes the
    ''' gap in columnaOrdenacion so the remaining values stay consecutive.
    ''' </summary>
    Public Shared Sub EliminarRegistro(ByRef grid As DataGridView, ByVal columnaOrdenacion As String)

        Dim rowActual As DataRow
        Dim rowSiguiente As DataRow
        Dim currencyManager As CurrencyManager
        Dim vistaDatos As DataView
        Dim i As Integer
        Dim valorFilaActual As Integer

        If grid.Rows.Count = 0 Then Exit Sub

        currencyManager = CType(grid.BindingContext(grid.DataSource), CurrencyManager)
        vistaDatos = DirectCast(currencyManager.List, DataView)

        rowActual = vistaDatos.Item(currencyManager.Position).Row

        ' A row whose value equals Count is the last one, so nothing after it needs renumbering.
        ' The column value must convert to Integer or the cast throws.
        If vistaDatos.Count = 1 Or vistaDatos.Count = CType(rowActual.Item(columnaOrdenacion), Integer) Then
            'Si solo hay un registro o es el último

            rowActual.Delete()

        Else
            'Obtengo el valor del campo utilizado para ordenar que se corresponde con la fila actual 
            valorFilaActual = CType(rowActual.Item(columnaOrdenacion), Integer)

            ' The loop assumes the view is sorted by this column and numbered 1 to Count with no
            ' gaps, so the row at view index i holds the value i + 1. Starting at index
            ' valorFilaActual therefore lands on the first row after the current one. Example:
            ' with five rows numbered 1 to 5, deleting number 3 renumbers indexes 3 and 4 (values
            ' 4 and 5) to 3 and 4.
            For i = valorFilaActual To vistaDatos.Count - 1
                rowSiguiente = vistaDatos.Item(i).Row
                rowSiguiente.Item(columnaOrdenacion) = CType(rowSiguiente.Item(columnaOrdenacion), Integer) - 1
            Next

            ' The delete runs after the renumbering because, under the default row state filter, a
            ' deleted row leaves the view and shifts the indexes the loop relies on.
            rowActual.Delete()

        End If

    End Sub

    ''' <summary>
    ''' The CurrencyManager must be bound to dataView, because its Position is used as an index into
    ''' that view.
    ''' </summary>
    Public Shared Sub EliminarRegistro(ByRef dataView As DataView, ByRef currencyManager As CurrencyManager)

        Dim rowActual As DataRow
        Dim vistaDatos As DataView

        If dataView.Count = 0 Then Exit Sub

        vistaDatos = dataView
        rowActual = vistaDatos.Item(currencyManager.Position).Row
        rowActual.Delete()

    End Sub

    ''' <summary>
    ''' The CurrencyManager must be bound to dataView, because its Position is used as an index into
    ''' that view.
    ''' </summary>
    Public Shared Sub EliminarRegistro(ByRef dataView As DataView, ByRef currencyManager As CurrencyManager, ByVal campoOrdenacion As String)

        Dim rowActual As DataRow
        Dim rowSiguiente As DataRow
        Dim vistaDatos As DataView
        Dim i As Integer
        Dim valorFilaActual As Integer

        If dataView.Count = 0 Then Exit Sub

        vistaDatos = dataView
        rowActual = vistaDatos.Item(currencyManager.Position).Row

        If vistaDatos.Count = 1 Or vistaDatos.Count = CType(rowActual.Item(campoOrdenacion), Integer) Then
            'Si solo hay un registro o es el último

            rowActual.Delete()

        Else
            'Obtengo el valor del campo utilizado para ordenar que se corresponde con la fila actual 
            valorFilaActual = CType(rowActual.Item(campoOrdenacion), Integer)

            ' The same numbering rule as the grid overload applies here: values 1 to Count in view
            ' order.
            For i = valorFilaActual To vistaDatos.Count - 1
                rowSiguiente = vistaDatos.Item(i).Row
                rowSiguiente.Item(campoOrdenacion) = CType(rowSiguiente.Item(campoOrdenacion), Integer) - 1
            Next

            rowActual.Delete()

        End If

    End Sub

    Public Shared Sub EliminarRegistro(ByRef listBox As ListBox)

        Dim rowActual As DataRow
        Dim currencyManager As CurrencyManager
        Dim vistaDatos As DataView

        ' Exits for an empty or unbound list box; the data source must be exposed as a DataView.
        If listBox.Items.Count = 0 Or listBox.DataSource Is Nothing Then Exit Sub

        currencyManager = CType(listBox.BindingContext(listBox.DataSource), CurrencyManager)
        vistaDatos = DirectCast(currencyManager.List, DataView)
        rowActual = vistaDatos.Item(currencyManager.Position).Row
        rowActual.Delete()

    End Sub

    Public Shared Sub EliminaListaRegistrosSeleccionados(ByRef grid As DataGridView)

        Dim i As Integer
        Dim listaRegistros As List(Of DataRow)

        listaRegistros = CogeListaRegistrosSeleccionados(grid)

        If listaRegistros IsNot Nothing AndAlso listaRegistros.Count > 0 Then

            ' Rows are deleted only after the whole list has been collected, so removing them from
            ' the view cannot change which rows were picked.
            For i = 0 To listaRegistros.Count - 1
                listaRegistros(i).Delete()
            Next

        End If

    End Sub

    Public Shared Function CogeRegistro(ByRef gridRow As DataGridViewRow) As DataRow

        Dim filaVista As DataRowView

        filaVista = TryCast(gridRow.DataBoundItem, DataRowView)

        If filaVista IsNot Nothing Then
            Return filaVista.Row
        Else
            Return Nothing
        End If
    End Function

    Public Shared Function CogeRegistroActual(ByRef grid As DataGridView) As DataRow

        Dim filaVista As DataRowView

        If grid.CurrentRow IsNot Nothing Then

            filaVista = TryCast(grid.CurrentRow.DataBoundItem, DataRowView)

            If filaVista IsNot Nothing Then
                Return filaVista.Row
            Else
                Return Nothing
            End If

        Else

            Return Nothing

        End If

    End Function

    Public Shared Function CogeRegistroActual(ByRef listBox As ListBoxI) As DataRow

        Return CogeRegistroActual(CType(listBox, ListBox))

    End Function

    Public Shared Function CogeRegistroActual(ByRef listBox As ListBox) As DataRow

        Dim filaVista As DataRowView

        filaVista = TryCast(listBox.SelectedItem, DataRowView)

        If filaVista IsNot Nothing Then
            Return filaVista.Row
        Else
            Return Nothing
        End If

    End Function

    Public Shared Function CogeRegistroActual(ByRef comboBox As ComboBoxI) As DataRow

        Return CogeRegistroActual(CType(comboBox, ComboBox))

    End Function

    Public Shared Function CogeRegistroActual(ByRef comboBox As ComboBox) As DataRow

        Dim filaVista As DataRowView

        filaVista = TryCast(comboBox.SelectedItem, DataRowView)

        If filaVista IsNot Nothing Then
            Return filaVista.Row
        Else
            Return Nothing
        End If

    End Function

    Public Shared Function CogeRegistroAnterior(ByRef grid As DataGridView) As DataRow

        Dim filaGrid As DataGridViewRow
        Dim filaVista As DataRowView

        If grid.CurrentRow IsNot Nothing Then

            ' The first row has no previous row.
            If grid.CurrentRow.Index - 1 < 0 Then
                Return Nothing
            End If

            filaGrid = grid.Rows(grid.CurrentRow.Index - 1)
            filaVista = TryCast(filaGrid.DataBoundItem, DataRowView)

            If filaVista IsNot Nothing Then
                Return filaVista.Row
            Else
                Return Nothing
            End If

        Else
            Return Nothing
        End If

    End Function

    Public Shared Function CogeRegistroAnterior(ByRef listBox As ListBox, ByRef formulario As Windows.Forms.Form) As DataRow

        Dim cm As CurrencyManager
        Dim dv As DataView

        ' Indexing before the first row, or a data source that is not a DataView, throws, and the
        ' Catch turns that into Nothing.
        Try

            If listBox.DataSource IsNot Nothing Then

                ' The form's BindingContext must be the one the list box is bound through;
                ' otherwise the position read belongs to a different manager.
                cm = CType(formulario.BindingContext(listBox.DataSource), CurrencyManager)
                dv = DirectCast(cm.List, DataView)

                Return dv.Item(cm.Position - 1).Row

            Else

                Return Nothing

            End If

        Catch
            Return Nothing
        End Try

    End Function

    Public Shared Function CogeRegistroSiguiente(ByRef grid As DataGridView) As DataRow

        Dim filaGrid As DataGridViewRow
        Dim filaVista As DataRowView

        If grid.CurrentRow IsNot Nothing Then

            ' The last row has no next row.
            If grid.CurrentRow.Index = grid.RowCount - 1 Then
                Return Nothing
            End If

            filaGrid = grid.Rows(grid.CurrentRow.Index + 1)
            filaVista = TryCast(filaGrid.DataBoundItem, DataRowView)

            If filaVista IsNot Nothing Then
                Return filaVista.Row
            Else
                Return Nothing
            End If

        Else
            Return Nothing
        End If

    End Function

    Public Shared Function CogeRegistroSiguiente(ByRef listBox As ListBox, ByRef formulario As Windows.Forms.Form) As DataRow

        Dim cm As CurrencyManager
        Dim dv As DataView

        Try

            If listBox.DataSource IsNot Nothing Then

                cm = CType(formulario.BindingContext(listBox.DataSource), CurrencyManager)
                dv = DirectCast(cm.List, DataView)

                ' Past the last row the indexer throws, and the Catch returns Nothing.
                Return dv.Item(cm.Position + 1).Row

            Else
                Return Nothing
            End If

        Catch
            Return Nothing
        End Try

    End Function

    Public Shared Function CogeListaRegistros(ByRef grid As DataGridView) As List(Of DataRow)

        Dim listaRegistros As New List(Of DataRow)
        Dim filaGrid As DataGridViewRow
        Dim filaVista As DataRowView

        ' Returns Nothing for an empty grid, but an empty list when rows exist and none is bound
        ' to a DataRowView, so callers must handle both cases.
        If grid.RowCount = 0 Then
            Return Nothing
        End If

        For Each filaGrid In grid.Rows

            filaVista = TryCast(filaGrid.DataBoundItem, DataRowView)

            If filaVista IsNot Nothing Then
                listaRegistros.Add(filaVista.Row)
            End If

        Next

        Return listaRegistros

    End Function

    <Obsolete("Usar en su lugar CogeListaRegistros")> _
    Public Shared Function CogeRegistros(ByRef grid As DataGridView) As ArrayList

        Dim filaGrid As DataGridViewRow
        Dim filaVista As DataRowView
        Dim coleccion As New ArrayList

        If grid.RowCount = 0 Then
            Return Nothing
        End If

        For Each filaGrid In grid.Rows

            filaVista = TryCast(filaGrid.DataBoundItem, DataRowView)

            If filaVista IsNot Nothing Then
                coleccion.Add(filaVista.Row)
            End If

        Next

        Return coleccion

    End Function

    Public Shared Function CogeListaRegistrosSeleccionados(ByRef grid As DataGridView) As List(Of DataRow)

        Dim listaRegistros As New List(Of DataRow)
        Dim filaGrid As DataGridViewRow
        Dim celdaGrid As DataGridViewCell
        Dim filaVista As DataRowView

        For Each filaGrid In grid.Rows
            For Each celdaGrid In filaGrid.Cells
                ' A row counts as selected when any of its cells is selected; the Exit For below
                ' keeps each row from being added more than once.
                If celdaGrid.Selected Then

                    Try

                        filaVista = TryCast(filaGrid.DataBoundItem, DataRowView)

                        If filaVista IsNot Nothing Then
                            listaRegistros.Add(filaVista.Row)
                        End If

                    Catch
                    End Try

                    Exit For

                End If
            Next
        Next

        ' Returns Nothing rather than an empty list when nothing is selected.
        If listaRegistros.Count = 0 Then
            Return Nothing
        End If

        Return listaRegistros

    End Function

    Public Shared Function CogeListaRegistrosSeleccionados(ByRef listBox As ListBox) As List(Of InfoRegistro)

        Dim listaRegistros As New List(Of InfoRegistro)
        Dim listaPosiciones As New List(Of Integer)
        Dim i, itemSeleccionado As Integer

        ' This hides the temporary deselection from the user until EndUpdate.
        listBox.BeginUpdate()

        ' The upper bound is read once before the loop starts, so it keeps the original count even
        ' though each pass deselects one item.
        For i = 0 To listBox.SelectedIndices.Count - 1

            ' SelectedValue and Text follow the first selected item, and deselecting it below lets
            ' the next pass read the next one. Example: with items 2, 5 and 7 selected, the passes
            ' read 2, then 5, then 7. SelectedValue must convert to Integer.
            listaRegistros.Add(New InfoRegistro(CType(listBox.SelectedValue, Integer), listBox.Text))
            itemSeleccionado = listBox.SelectedIndices(0)
            listBox.SetSelected(itemSeleccionado, False)
            listaPosiciones.Add(itemSeleccionado)

        Next

        ' This restores the original selection, so the list ends as it started; selection-change
        ' handlers still run for each deselect and reselect.
        For i = 0 To listaPosiciones.Count - 1
            itemSeleccionado = listaPosiciones(i)
            listBox.SetSelected(itemSeleccionado, True)
        Next

        listBox.EndUpdate()

        Return listaRegistros


    End Function

    Public Shared Function CogeDataTableRegistrosSeleccionados(ByRef grid As DataGridView) As DataTable

        Dim listaRegistros As List(Of DataRow)
        Dim registro As DataRow
        Dim dt, dtAux As DataTable
        Dim dv As DataView

        listaRegistros = New List(Of DataRow)

        If grid.DataSource Is Nothing Then

            Return Nothing

        End If

        ' The source table is needed only for its schema; for a DataView, the copy made by ToTable
        ' serves the same purpose.
        dt = TryCast(grid.DataSource, DataTable)

        If dt Is Nothing Then

            dv = TryCast(grid.DataSource, DataView)
            If dv IsNot Nothing Then dt = dv.ToTable

            If dt Is Nothing Then

                Throw New Exception("Esta función solo admite grids asignados a objetos DataTable o DataView.")

            End If


        End If

        listaRegistros = CogeListaRegistrosSeleccionados(grid)

        If listaRegistros Is Nothing Then

            Return Nothing

        End If

        ' Clone copies the schema without rows, and ImportRow copies each selected row's values
        ' into it, leaving the grid's table untouched.
        dtAux = dt.Clone

        For Each registro In listaRegistros
            dtAux.ImportRow(registro)
        Next

        Return dtAux

    End Function

    <Obsolete("Usar en su lugar CogeListaRegistrosSeleccionados")> _
    Public Shared Function CogeRegistrosSeleccionados(ByRef grid As DataGridView) As ArrayList

        Dim coleccionRegistros As New ArrayList
        Dim filaGrid As DataGridViewRow
        Dim celdaGrid As DataGridViewCell
        Dim filaVista As DataRowView

        For Each filaGrid In grid.Rows
            For Each celdaGrid In filaGrid.Cells
                If celdaGrid.Selected Then

                    filaVista = TryCast(filaGrid.DataBoundItem, DataRowView)
                    If filaVista Is Nothing Then Exit For
                    coleccionRegistros.Add(filaVista.Row)
                    Exit For

                End If
            Next
        Next

        If coleccionRegistros.Count = 0 Then
            Return Nothing
        End If

        Return coleccionRegistros

    End Function

    Public Shared Function CogeRegistrosSeleccionados(ByRef listBox As ListBox) As ArrayList

        Dim coleccionRegistros As New ArrayList
        Dim listaPosiciones As New ArrayList
        Dim i, itemSeleccionado As Integer

        listBox.BeginUpdate()

        For i = 0 To listBox.SelectedIndices.Count - 1

            ' coleccionRegistros collects the InfoRegistro values that are returned, and
            ' listaPosiciones holds the indexes to reselect. The walk is the same as in
            ' CogeListaRegistrosSeleccionados.
            coleccionRegistros.Add(New InfoRegistro(CType(listBox.SelectedValue, Integer), listBox.Text))
            itemSeleccionado = listBox.SelectedIndices(0)
            listBox.SetSelected(itemSeleccionado, False)
            listaPosiciones.Add(itemSeleccionado)

        Next

        For i = 0 To listaPosiciones.Count - 1
            itemSeleccionado = CInt(listaPosiciones(i))
            listBox.SetSelected(itemSeleccionado, True)
        Next

        listBox.EndUpdate()

        Return coleccionRegistros

    End Function

    Public Shared Function CogeListaRegistrosMarcados(ByRef grid As DataGridView, ByVal columnaID As String) As List(Of DataRow)

        Dim listaRegistros As New List(Of DataRow)
        Dim filaGrid As DataGridViewRow
        Dim cb As DataGridViewCheckBoxCell
        Dim filaVista As DataRowView

        For Each filaGrid In grid.Rows

            ' columnaID must name a check box column or the cast throws; a cell with no value
            ' counts as unticked.
            cb = CType(filaGrid.Cells.Item(columnaID), DataGridViewCheckBoxCell)

            If cb.Value IsNot DBNull.Value AndAlso CType(cb.Value, Boolean) Then
                filaVista = TryCast(filaGrid.DataBoundItem, DataRowView)

                If filaVista IsNot Nothing Then
                    listaRegistros.Add(filaVista.Row)
                End If
            End If

        Next

        If listaRegistros.Count = 0 Then
            Return Nothing
        Else
            Return listaRegistros
        End If

    End Function

    Public Shared Function CogeListaDataGridViewRowSeleccionados(ByRef grid As DataGridView) As List(Of DataGridViewRow)
        Dim lstRows As New List(Of DataGridViewRow)

        ' Unlike the record readers, this keeps rows that have no bound DataRowView.
        For Each row As DataGridViewRow In grid.Rows
            For Each cell As DataGridViewCell In row.Cells
                If cell.Selected Then
                    lstRows.Add(row)
                    Exit For
                End If
            Next
        Next

        If lstRows.Count = 0 Then
            Return Nothing
        End If

        Return lstRows

    End Function

#End Region

#Region "Control de grids"

    Public Shared Function SeleccionaRegistro(ByRef grid As DataGridView, ByVal columnaId As String, ByVal valorColumnaId As Integer) As Boolean

        Dim row As DataGridViewRow
        Dim cell As DataGridViewCell

        If grid.InvokeRequired Then
            Dim gridInvocado As DataGridView = grid
            Return CBool(gridInvocado.Invoke(New System.Func(Of Boolean)(Function() SeleccionaRegistro(gridInvocado, columnaId, valorColumnaId))))
        End If

        ' Clearing first leaves only the matching row selected.
        grid.ClearSelection()

        For Each row In grid.Rows
            If Not row.Cells(columnaId).Value Is DBNull.Value AndAlso CType(row.Cells(columnaId).Value, Integer) = valorColumnaId Then

                row.Selected = True

                For Each cell In row.Cells
                    ' CurrentCell must be a visible cell, so the first visible one in the row is
                    ' used. A match with no visible cell is skipped and the search goes on.
                    If cell.Visible Then


                        If grid.InvokeRequired Then
                            grid.Invoke(New EstableceCurrentCellGridDelegate(AddressOf EstableceCeldaActualGrid), New Object() {grid, cell})
                        Else
                            grid.CurrentCell = cell
                        End If

                        ' Stops at the first matching row.
                        Return True

                    End If
                Next

            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Sorts a copy of the bound rows by the column and checks that each value is its predecessor
    ''' plus one; the starting value can be anything. Example: 3, 4, 5 passes, while 1, 2, 4 and 1,
    ''' 1, 2 fail.
    ''' </summary>
    Public Shared Function OrdenacionEsCorrelativa(ByRef grid As DataGridView, ByVal campoOrdenacion As String) As Boolean

        Dim datarowNumericComparer As DataRowNumericComparer
        Dim lista As List(Of DataRow)
        Dim i, num1, num2 As Integer

        Try

            'Obengo lista de filas del origen de datos asociado al grid enviado como parámetro
            datarowNumericComparer = New DataRowNumericComparer(campoOrdenacion)
            lista = CogeListaRegistros(grid)

            ' An empty grid or a single row counts as consecutive.
            If lista Is Nothing OrElse lista.Count <= 1 Then
                Return True
            End If

            'Ordeno la lista de filas procedentes del grid en base al campo de ordenación
            lista.Sort(datarowNumericComparer)

            'Concluyo si es correlativa
            For i = 1 To lista.Count - 1

                num1 = IsNull(lista.Item(i).Item(campoOrdenacion), 0)
                num2 = IsNull(lista.Item(i - 1).Item(campoOrdenacion), 0)

                ' A null value after the first row fails the check.
                If lista.Item(i).Item(campoOrdenacion) Is DBNull.Value OrElse num1 - 1 <> num2 Then
                    Return False
                End If

            Next

            Return True

        Catch ex As Exception
            ' After an exception the function ends without a Return, so it gives False.
            ControlErrores.Log(ex, grid.FindForm)
        End Try

    End Function

    ''' <summary>
    ''' Drops every table column that no grid column binds through DataPropertyName, so the table
    ''' keeps only what the grid shows.
    ''' </summary>
    Public Shared Sub FormateaDataTable(ByRef dataTable As DataTable, ByRef grid As DataGridView)

        Dim coleccionAAnular As New List(Of DataColumn)
        Dim encontrado As Boolean
        Dim i As Integer

        For Each dc As DataColumn In dataTable.Columns

            encontrado = False

            For Each dgvc As DataGridViewColumn In grid.Columns
                If dc.ColumnName = dgvc.DataPropertyName Then
                    encontrado = True
                End If
            Next

            If encontrado = False Then
                coleccionAAnular.Add(dc)
            End If

        Next

        ' Columns are collected first and removed afterwards, because removing from
        ' dataTable.Columns inside the For Each over it would break the enumeration.
        For i = coleccionAAnular.Count - 1 To 0 Step -1
            dataTable.Columns.Remove(coleccionAAnular(i))
        Next

        ' AcceptChanges marks every row Unchanged, so any pending added, modified or deleted state
        ' in the table is lost after formatting.
        dataTable.AcceptChanges()

    End Sub

    Public Shared Sub CargaGrid(ByRef dataTable As DataTable, ByRef grid As DataGridView, ByVal formateaColumnas As Boolean, Optional ByVal modo As MetodoFormato = MetodoFormato.Nuevo)

        ' A Nothing table skips the trimming and is still assigned, which clears the grid's data
        ' source.
        If formateaColumnas AndAlso dataTable IsNot Nothing Then

            Select Case modo

                Case MetodoFormato.Nuevo

                    ' With automatic generation off, only the columns defined on the grid are
                    ' shown.
                    grid.AutoGenerateColumns = False
                    FormateaDataTable(dataTable, grid)

                Case MetodoFormato.Antiguo

                    FormateaDataTable(dataTable, grid)

            End Select

        End If

        ' The column trimming above runs on the calling thread; only the DataSource assignment is
        ' marshalled to the UI thread.
        If grid.InvokeRequired Then

            grid.Invoke(New EstableceDataSourceGridDelegate(AddressOf EstableceDataSourceGrid), New Object() {grid, dataTable})

        Else

            grid.SuspendLayout()
            grid.DataSource = dataTable

            Try
                grid.ResumeLayout()
            Catch
            End Try
        End If

    End Sub

    Public Shared Sub CargaGrid(ByRef dataTable As DataTable, ByRef grid As DataGridView)
        CargaGrid(dataTable, grid, True, MetodoFormato.Nuevo)
    End Sub

    ''' <summary>
    ''' Aplica los cambios necesarios al grid para aplicar los siguientes comportamientos:
    ''' ***************************************************************************************************
    ''' + Permite redimensionar las columnas. Si la columna es Frozen, pone su AutoSizeMode a None.
    '''   Si no es Frozen, lo pone a NotSet.
    ''' + Permite redimensionar la cabecera de las filas.
    ''' + El AutoSizeColumnsMode del grid se establece al valor del parámetro autoSizeColumnsMode.
    ''' + Para una correcta presentación visual, el ancho original de todas las columnas
    '''   se establece usando su ancho actual y estableciendo su AutoSizeMode a None.
    ''' ***************************************************************************************************
    ''' </summary>
    ''' <param name="grid">DataGridView al que se le van a aplicar los cambios</param>
    ''' <param name="autoSizeColumnsMode">Valor del parámetro AutoSizeMode que se establecera en el DataGridView como valor por defecto para sus columnas.</param>
    Public Shared Sub FormatoRapidoGrid(ByRef grid As DataGridView)
        FormatoRapidoGrid(grid, DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    Public Shared Sub FormatoRapidoGrid(ByRef grid As DataGridView, ByVal autoSizeColumnsMode As DataGridViewAutoSizeColumnsMode)

        Dim col As DataGridViewColumn
        Dim originalWidth As Integer

        'Si el grid es de otro hilo, ejecuto el método de forma invocada
        If grid.InvokeRequired Then

            ' Invoke re-enters this same method on the UI thread, where InvokeRequired is False.
            grid.Invoke(New FormatoRapidoGridDelegate(AddressOf FormatoRapidoGrid), New Object() {grid, autoSizeColumnsMode})

        Else

            For Each col In grid.Columns
                col.Resizable = DataGridViewTriState.True

                ' A frozen column gets None so that it does not inherit a Fill value from the
                ' grid, which DataGridView does not allow for frozen columns.
                If col.Frozen Then
                    col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                Else
                    col.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
                End If
            Next

            'Permito al usuario redimensionar las columnas
            grid.AllowUserToResizeColumns = True
            'Establezco al grid un Sizing Mode para las filas
            grid.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
            'Establezco un valor por defecto de AutoSizeMode para las columnas
            grid.AutoSizeColumnsMode = autoSizeColumnsMode

            'Recupero los anchos actuales de las columnas con la finalidad de que conserven
            'su anchura original en caso de que al grid se le aplique un AutoSizeColumnsMode que
            'implique un cambio en la anchura innecesario
            For Each col In grid.Columns
                ' The width is read after the grid mode has been applied, so it is the width that
                ' mode produced. Switching the column to None then fixes that width, so later data
                ' changes do not resize the column.
                originalWidth = col.Width
                col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                col.Width = originalWidth
            Next


        End If

    End Sub

    Public Shared Sub FormatoRapidoGrid(ByRef grid As DataGridView, ByVal autoSizeColumnsMode As DataGridViewAutoSizeColumnsMode, ByVal columnSortMode As DataGridViewColumnSortMode)
        FormatoRapidoGrid(grid, autoSizeColumnsMode, columnSortMode, 0, False)
    End Sub

    Public Shared Sub FormatoRapidoGrid(ByRef grid As DataGridView, ByVal autoSizeColumnsMode As DataGridViewAutoSizeColumnsMode, ByVal columnSortMode As DataGridViewColumnSortMode, ByVal minimumWidth As Integer)
        FormatoRapidoGrid(grid, autoSizeColumnsMode, columnSortMode, minimumWidth, False)
    End Sub

    Public Shared Sub FormatoRapidoGrid(ByRef grid As DataGridView, ByVal autoSizeColumnsMode As DataGridViewAutoSizeColumnsMode, ByVal columnSortMode As DataGridViewColumnSortMode, ByVal respetarAutoSizeColumnsModeDistintoANotSet As Boolean)
        FormatoRapidoGrid(grid, autoSizeColumnsMode, columnSortMode, 0, respetarAutoSizeColumnsModeDistintoANotSet)
    End Sub

    ''' <summary>
    ''' Aplica los cambios necesarios al grid para aplicar los siguientes comportamientos:
    ''' ***************************************************************************************************
    ''' + Permite redimensionar las columnas. Si la columna es Frozen, pone su AutoSizeMode a None.
    '''   Si no es Frozen, lo pone a NotSet.
    ''' + Permite redimensionar la cabecera de las filas.
    ''' + El AutoSizeColumnsMode del grid se establece al valor del parámetro autoSizeColumnsMode.
    ''' + Para una correcta presentación visual, el ancho original de todas las columnas
    '''   se establece usando su ancho actual y estableciendo su AutoSizeMode a None.
    ''' ***************************************************************************************************
    ''' Notas adicionales:
    ''' + El sistema de ordenación de todas las columnas del grid se establece a lo especificado en
    '''   el parámetro columnSortMode
    ''' ***************************************************************************************************
    ''' </summary>
    ''' <param name="grid">DataGridView al que se le van a aplicar los cambios</param>
    ''' <param name="autoSizeColumnsMode">Valor del parámetro AutoSizeMode que se establecera en el DataGridView como valor por defecto para sus columnas.</param>
    ''' <param name="columnSortMode">SortMode que se aplicará a todas las columnas del grid</param>
    ''' <param name="minimumWidth">Ancho mínimo que se establecerá a las columnas</param>
    ''' <param name="respetarAutoSizeColumnsModeDistintoANotSet">Distinto a False, hace que el AutoSizeMode de las columnas no se modifique antes de establecer el del grid</param>
    Public Shared Sub FormatoRapidoGrid(ByRef grid As DataGridView, ByVal autoSizeColumnsMode As DataGridViewAutoSizeColumnsMode, ByVal columnSortMode As DataGridViewColumnSortMode, ByVal minimumWidth As Integer, ByVal respetarAutoSizeColumnsModeDistintoANotSet As Boolean)

        Dim col As DataGridViewColumn
        Dim originalWidth As Integer

        'Si el grid es de otro hilo, ejecuto el método de forma invocada
        If grid.InvokeRequired Then

            ' The array must match this overload's five parameters in order, because the delegate
            ' forwards them back to it.
            grid.Invoke(New FormatoRapidoGridCompletoDelegate(AddressOf FormatoRapidoGrid), New Object() {grid, autoSizeColumnsMode, columnSortMode, minimumWidth, respetarAutoSizeColumnsModeDistintoANotSet})

        Else

            For Each col In grid.Columns
                col.Resizable = DataGridViewTriState.True

                col.SortMode = columnSortMode

                ' A value of zero or less leaves each column's MinimumWidth unchanged.
                If minimumWidth > 0 Then
                    col.MinimumWidth = minimumWidth
                End If

                ' When the flag is True, each column keeps its own AutoSizeMode and only NotSet
                ' columns inherit the grid mode set below.
                If Not respetarAutoSizeColumnsModeDistintoANotSet Then
                    If col.Frozen Then
                        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    Else
                        col.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
                    End If
                End If
            Next

            'Permito al usuario redimensionar las columnas
            grid.AllowUserToResizeColumns = True
            'Establezco al grid un Sizing Mode para las filas
            grid.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
            'Establezco un valor por defecto de AutoSizeMode para las columnas
            grid.AutoSizeColumnsMode = autoSizeColumnsMode

            'Recupero los anchos actuales de las columnas con la finalidad de que conserven
            'su anchura original en caso de que al grid se le aplique un AutoSizeColumnsMode que
            'implique un cambio en la anchura innecesario
            For Each col In grid.Columns
                originalWidth = col.Width
                col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                col.Width = originalWidth
            Next

        End If

    End Sub

#End Region


End Class
End Namespace
