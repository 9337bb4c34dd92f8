Imports System.Windows.Forms.Form
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports Recursos.Comun.Datos
Imports System.Collections.Generic

Namespace Comun
Partial Public Class ControlUX

#Region "Grid"
    ''' <summary>
    ''' This method does the work for every overload. It either reloads the rows by calling
    ''' procedimientoSelect with the list of ids, or uses the table it is given, and then updates
    ''' matching rows or adds new ones.
    ''' </summary>
    Private Shared Sub ActualizaGridVariosRegistros(ByRef grid As DataGridView, _
                                                    ByVal procedimientoSelect As String, _
                                                    ByVal nombreCampoId As String, _
                                                    ByVal nombreParametro As String, _
                                                    ByVal cadenaIds As String, _
                                                    ByVal nombreParametro2 As String, _
                                                    ByVal valorParametro2 As Object, _
                                                    ByVal dataTableModificaciones As DataTable, _
                                                    ByVal añadirPorEncima As Boolean)
        Dim dtActual As DataTable = CType(grid.DataSource, DataTable)
        Dim noEncontrado As Boolean
        If dataTableModificaciones Is Nothing Then
            'Obtener el datatable con los datos actuales
            Dim gestorParametros As New GestorParametros
            ' The whole list of ids is sent as the value of a single parameter.
            gestorParametros.Add(nombreParametro, cadenaIds)
            If (Not String.IsNullOrEmpty(nombreParametro2)) Then
                If valorParametro2 Is Nothing Then
                    ' Once nombreParametro2 is given, Nothing is rejected. DBNull.Value is not
                    ' Nothing and is accepted.
                    Throw New System.ArgumentException("Se requiere un valor para el parámetro ""valorParametro2""", "valorParametro2")
                End If
                ' If the second name is already present, for example when it equals
                ' nombreParametro, its value is overwritten instead of being added twice.
                If gestorParametros.ContainsKey(nombreParametro2) Then
                    gestorParametros(nombreParametro2).Value = valorParametro2
                Else
                    gestorParametros.Add(nombreParametro2, valorParametro2)
                End If
            End If
            dataTableModificaciones = Datos.Select(procedimientoSelect, gestorParametros)
        Else
            ' Working on a copy keeps the caller's table free of the changes made by
            ' FormateaDataTable.
            dataTableModificaciones = dataTableModificaciones.Copy
        End If

        ' With zero rows nothing changes. Rows that are missing from the result are never removed
        ' from the grid.
        If dataTableModificaciones.Rows.Count > 0 Then

            FormateaDataTable(dataTableModificaciones, grid)

            If dtActual Is Nothing Then
                ' On the first load the grid is bound directly to the table that was read. Later
                ' calls update that same table.
                dtActual = dataTableModificaciones
                grid.DataSource = dtActual
            Else
                Dim filaActual As DataRow
                If dtActual.Rows.Count = 0 Then
                    ' When the bound table has no rows, Merge adds every row at once without
                    ' matching ids, and añadirPorEncima has no effect.
                    dtActual.Merge(dataTableModificaciones)
                Else
                    For Each row As DataRow In dataTableModificaciones.Rows
                        ' The flag is True while no matching row has been found, so True here
                        ' means the row is still to be added.
                        noEncontrado = True
                        For Each filaActual In dtActual.Rows
                            ' Reading values from a Deleted row throws, so deleted rows are never
                            ' compared or reused.
                            If filaActual.RowState <> DataRowState.Deleted Then
                                ' Ids compare as integers, so nombreCampoId must hold integer
                                ' values. Two DBNull ids count as a match, and a DBNull id in the
                                ' grid's table is read as -1.
                                If (row(nombreCampoId) Is DBNull.Value And filaActual(nombreCampoId) Is DBNull.Value) OrElse _
                                    CInt(row(nombreCampoId)) = CInt(IsNullOrNothing(filaActual(nombreCampoId), -1)) Then

                                    ' Only the first row with the same id is overwritten.
                                    ' Assigning ItemArray replaces every column value, so both
                                    ' tables need the same column layout.
                                    filaActual.ItemArray = row.ItemArray
                                    noEncontrado = False
                                    Exit For
                                End If
                            End If
                        Next
                        'Si no lo ha encontrado añadirlo al grid
                        If noEncontrado Then
                            Dim filaNueva As DataRow = dtActual.NewRow
                            filaNueva.ItemArray = row.ItemArray
                            If añadirPorEncima Then
                                ' Each new row goes to position 0, so several new rows end up in
                                ' reverse order. For example, new rows A then B give B, A, then
                                ' the existing rows.
                                dtActual.Rows.InsertAt(filaNueva, 0)
                            Else
                                dtActual.Rows.Add(filaNueva)
                            End If
                        End If
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Esta solución esta diseñada para el caso en que queramos actualizar varios registros para la misma columna y el mismo valor. En el datagrid debemos tener seleccionadas las filas pero 
    ''' podemos actualizar siempre más registros. Debemos pasar ya cargado los valores en dataTableModificaciones. Se actualiza
    ''' el dataGrid después de actualizar los datos en SQL.
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <param name="nombreCampoId"></param>
    ''' <param name="dataTableModificaciones"></param>
    ''' <remarks></remarks>
    Public Shared Sub ActualizaGridVariosRegistros(ByVal grid As DataGridView, _
                                                   ByVal nombreCampoId As String, _
                                                   ByVal dataTableModificaciones As DataTable)
        ' Because a table is passed, the empty procedure and parameter names are never used.
        ActualizaGridVariosRegistros(grid, String.Empty, nombreCampoId, String.Empty, String.Empty, String.Empty, Nothing, dataTableModificaciones, False)
    End Sub

    ''' <summary>
    ''' Seleccionamos los registros que debemos actualizar desde SQL.
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <param name="procedimientoSelect"></param>
    ''' <param name="nombreCampoId"></param>
    ''' <param name="nombreParametro"></param>
    ''' <param name="cadenaIds"></param>
    ''' <remarks></remarks>
    Public Shared Sub ActualizaGridVariosRegistros(ByRef grid As DataGridView, _
                                             ByVal procedimientoSelect As String, _
                                             ByVal nombreCampoId As String, _
                                             ByVal nombreParametro As String, _
                                             ByVal cadenaIds As String)
        ActualizaGridVariosRegistros(grid, procedimientoSelect, nombreCampoId, nombreParametro, cadenaIds, String.Empty, Nothing, Nothing, False)
    End Sub
    ''' <summary>
    ''' Es parecida a la anterior con la diferencia que pide dos parámetros.
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <param name="procedimientoSelect"></param>
    ''' <param name="nombreCampoId"></param>
    ''' <param name="nombreParametro"></param>
    ''' <param name="cadenaIds"></param>
    ''' <param name="nombreParametro2"></param>
    ''' <param name="valorParametro2"></param>
    ''' <remarks></remarks>
    Public Shared Sub ActualizaGridVariosRegistros(ByRef grid As DataGridView, _
                                           ByVal procedimientoSelect As String, _
                                           ByVal nombreCampoId As String, _
                                           ByVal nombreParametro As String, _
                                           ByVal cadenaIds As String, _
                                           ByVal nombreParametro2 As String, _
                                           ByVal valorParametro2 As Object)
        ActualizaGridVariosRegistros(grid, procedimientoSelect, nombreCampoId, nombreParametro, cadenaIds, nombreParametro2, valorParametro2, Nothing, False)
    End Sub

    ''' <summary>
    ''' Se usa en ls elementos que se deben añadir. Se pasan los nuevos registros añadidos en una DataTable, la diferencia es que hay que definir
    ''' si se añaden por encima o por debajo de los actuales.
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <param name="nombreCampoId"></param>
    ''' <param name="dataTableModificaciones"></param>
    ''' <param name="añadirPorEncima"></param>
    ''' <remarks></remarks>
    Public Shared Sub ActualizaGridVariosRegistros(ByVal grid As DataGridView, _
                                           ByVal nombreCampoId As String, _
                                           ByVal dataTableModificaciones As DataTable, _
                                           ByVal añadirPorEncima As Boolean)
        ActualizaGridVariosRegistros(grid, String.Empty, nombreCampoId, String.Empty, String.Empty, String.Empty, Nothing, dataTableModificaciones, añadirPorEncima)
    End Sub
    ''' <summary>
    ''' Es parecida a la sobrecarga 1 pero en este caso es con el DataTable vacío
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <param name="procedimientoSelect"></param>
    ''' <param name="nombreCampoId"></param>
    ''' <param name="nombreParametro"></param>
    ''' <param name="cadenaIds"></param>
    ''' <remarks></remarks>
    Public Shared Sub ActualizaGridVariosRegistros(ByRef grid As DataGridView, _
                                                   ByVal procedimientoSelect As String, _
                                                   ByVal nombreCampoId As String, _
                                                   ByVal nombreParametro As String, _
                                                   ByVal cadenaIds As String, _
                                                   ByVal añadirPorEncima As Boolean)

        ActualizaGridVariosRegistros(grid, procedimientoSelect, nombreCampoId, nombreParametro, cadenaIds, String.Empty, Nothing, Nothing, añadirPorEncima)
    End Sub
    ''' <summary>
    ''' Es parecida a la anterior con la diferencia que pide dos parámetros.
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <param name="procedimientoSelect"></param>
    ''' <param name="nombreCampoId"></param>
    ''' <param name="nombreParametro"></param>
    ''' <param name="cadenaIds"></param>
    ''' <param name="nombreParametro2"></param>
    ''' <param name="valorParametro2"></param>
    ''' <remarks></remarks>
    Public Shared Sub ActualizaGridVariosRegistros(ByRef grid As DataGridView, _
                                                   ByVal procedimientoSelect As String, _
                                                   ByVal nombreCampoId As String, _
                                                   ByVal nombreParametro As String, _
                                                   ByVal cadenaIds As String, _
                                                   ByVal nombreParametro2 As String, _
                                                   ByVal valorParametro2 As Object, _
                                                   ByVal añadirPorEncima As Boolean)
        ActualizaGridVariosRegistros(grid, procedimientoSelect, nombreCampoId, nombreParametro, cadenaIds, nombreParametro2, valorParametro2, Nothing, añadirPorEncima)
    End Sub

    ''' <summary>
    ''' Unir dos DataTables según campos con valores solo prevé tablas con una cabecera y filas hijas. Sólo debe
    ''' aparece una fila por cada cabecera.
    ''' En el tratamiento no tiene en cuenta el tipo de las columnas considerando todas de tipo string. Este méotdo 
    ''' no debe usarse.
    ''' </summary>
    ''' <param name="dataTable1"></param>
    ''' <param name="dataTable2"></param>
    ''' <param name="campoRelacionTabla1"></param>
    ''' <param name="campoRelacionTabla2"></param>
    ''' <param name="valorCampoCabecera"></param>
    ''' <remarks></remarks>
    Public Shared Sub UnirColumnasTablas(ByRef dataTable1 As DataTable, _
                                         ByRef dataTable2 As DataTable, _
                                         ByVal campoRelacionTabla1 As String, _
                                         ByVal campoRelacionTabla2 As String)
        ' The header row (Id 0) is added at the top of dataTable1, as the pivot procedures return it.
        UnirColumnasTablas(dataTable1, dataTable2, campoRelacionTabla1, campoRelacionTabla2, "0", True)
    End Sub

    Public Shared Sub UnirColumnasTablas(ByRef dataTable1 As DataTable, _
                                         ByRef dataTable2 As DataTable, _
                                         ByVal campoRelacionTabla1 As String, _
                                         ByVal campoRelacionTabla2 As String, _
                                         ByVal valorCampoCabecera As String, _
                                         ByVal agregarFilaCabecera As Boolean)
        Dim rowCabecera As DataRow = CompruebaValorRegistro(dataTable2, campoRelacionTabla2, valorCampoCabecera)
        Dim rowDestino As DataRow
        Dim columnSource As DataColumn
        Dim rowSource As DataRow
        For Each columnSource In dataTable2.Columns
            If columnSource.ColumnName <> campoRelacionTabla2 Then
                ' Columns added here are of type String whatever their type in dataTable2. A
                ' column name already present in dataTable1 throws.
                dataTable1.Columns.Add(columnSource.ColumnName)
            End If
        Next
        For Each rowSource In dataTable2.Rows
            If CStr(rowSource(campoRelacionTabla2)) <> valorCampoCabecera Then
                ' Only the first row of dataTable1 with a matching value receives the data. Rows
                ' with no match keep DBNull in the new columns.
                rowDestino = CompruebaValorRegistro(dataTable1, campoRelacionTabla1, CStr(rowSource(campoRelacionTabla2)))
                If rowDestino IsNot Nothing Then
                    For Each columnSource In dataTable2.Columns
                        If columnSource.ColumnName <> campoRelacionTabla2 Then
                            rowDestino(columnSource.ColumnName) = rowSource(columnSource.ColumnName)
                        End If
                    Next
                End If
            Else
                'Añadir la fila si existe
                If agregarFilaCabecera Then
                    rowDestino = dataTable1.NewRow
                    For Each columnSource In dataTable2.Columns
                        If columnSource.ColumnName <> campoRelacionTabla2 Then
                            rowDestino(columnSource.ColumnName) = rowSource(columnSource.ColumnName)
                        End If
                    Next
                    ' The header row is placed at the top of dataTable1.
                    dataTable1.Rows.InsertAt(rowDestino, 0)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Unir dos DataTables según campos con valores solo prevé tablas con una cabecera y filas hijas. Sólo debe
    ''' aparece una fila por cada cabecera. Igual que el caso anterior pero considerando el tipo de las 
    ''' columnas en el tratamiento de las tablas.
    ''' </summary>
    ''' <param name="dataTable1"></param>
    ''' <param name="dataTable2"></param>
    ''' <remarks></remarks>
    Public Shared Sub UnirColumnasTablasManteniendoTipos(ByRef dataTable1 As DataTable, _
                                                        ByRef dataTable2 As DataTable, _
                                                        ByVal campoRelacionTabla1 As String, _
                                                        ByVal campoRelacionTabla2 As String)
        Dim listaRowDestino As List(Of DataRow)
        Dim rowDestino As DataRow
        Dim columnSource As DataColumn
        Dim rowSource As DataRow

        For Each columnSource In dataTable2.Columns
            If columnSource.ColumnName <> campoRelacionTabla2 Then
                ' Added columns keep the DataType of dataTable2, so the copied values must convert
                ' to that type.
                dataTable1.Columns.Add(columnSource.ColumnName, columnSource.DataType)
            End If
        Next

        For Each rowSource In dataTable2.Rows
            ' Every row of dataTable1 with the matching value is filled, not only the first.
            listaRowDestino = CompruebaValorRegistros(dataTable1, campoRelacionTabla1, CStr(rowSource(campoRelacionTabla2)))
            If listaRowDestino IsNot Nothing Then
                For Each rowDestino In listaRowDestino
                    For Each columnSource In dataTable2.Columns
                        If columnSource.ColumnName <> campoRelacionTabla2 Then
                            rowDestino(columnSource.ColumnName) = rowSource(columnSource.ColumnName)
                        End If
                    Next
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Unir dos DataTables según campos con valores solo prevé tablas con una cabecera y filas hijas. Sólo debe
    ''' aparece una fila por cada cabecera. 
    ''' </summary>
    ''' <param name="dataTable1"></param>
    ''' <param name="dataTable2"></param>
    ''' <param name="dataTable"></param>
    ''' <remarks></remarks>
    Public Shared Sub UnirColumnasTablas(ByRef dataTable1 As DataTable, _
                                         ByRef dataTable2 As DataTable, _
                                        ByRef dataGridView As DataGridView, _
                                         ByVal campoRelacionTabla1 As String, _
                                         ByVal campoRelacionTabla2 As String, _
                                         ByVal valorCampoCabecera As String)

        ' Default width is 50, alignment MiddleLeft, background white, and the auto-size mode is
        ' copied from the grid's last column. The grid therefore needs at least one column.
        UnirColumnasTablas(dataTable1, dataTable2, dataGridView, _
                           campoRelacionTabla1, campoRelacionTabla2, _
                           valorCampoCabecera, 50, DataGridViewContentAlignment.MiddleLeft, _
                           Color.White, dataGridView.Columns(dataGridView.ColumnCount - 1).AutoSizeMode)

    End Sub
    ''' <summary>
    ''' Unir dos DataTables según campos con valores solo prevee tablas con una cabecera y filas hijas. Sólo debe
    ''' aparece una fila por cada cabecera. Igual que el caso anterior pero definiendo las columnas el ancho de
    ''' las columnas del DataGridView
    ''' </summary>
    ''' <param name="dataTable1"></param>
    ''' <param name="dataTable2"></param>
    ''' <param name="dataTable"></param>
    ''' <remarks></remarks>
    Public Shared Sub UnirColumnasTablas(ByRef dataTable1 As DataTable, _
                                        ByRef dataTable2 As DataTable, _
                                        ByRef dataGridView As DataGridView, _
                                         ByVal campoRelacionTabla1 As String, _
                                         ByVal campoRelacionTabla2 As String, _
                                         ByVal valorCampoCabecera As String, _
                                         ByVal anchoColumna As Integer)
        UnirColumnasTablas(dataTable1, dataTable2, dataGridView, _
                           campoRelacionTabla1, campoRelacionTabla2, _
                           valorCampoCabecera, anchoColumna, DataGridViewContentAlignment.MiddleLeft, _
                           Color.White, dataGridView.Columns(dataGridView.ColumnCount - 1).AutoSizeMode)

    End Sub
    ''' <summary>
    ''' Unir dos DataTables según campos con valores solo prevee tablas con una cabecera y filas hijas. Sólo debe
    ''' aparece una fila por cada cabecera. En este método además se rellenan las columnas del DataGridView. 
    ''' </summary>
    ''' <param name="dataTable1"></param>
    ''' <param name="dataTable2"></param>
    ''' <param name="dataGridView">El método solo funciona con DataGridView asignados a DataTable.</param>
    ''' <param name="campoRelacionTabla1"></param>
    ''' <param name="campoRelacionTabla2"></param>
    ''' <param name="valorCampoCabecera"></param>
    '''<param name="anchoColumna">Define el ancho de columnas que tendrán las colunnas del DataGridView.</param>
    ''' <param name="alineacionCelda">Define el tipo de alineación de las celdas del DataGridView.</param>
    ''' <param name="colorCelda">Define el color de fondo de las celdas del DataGridView.</param> 
    ''' <remarks></remarks>
    Public Shared Sub UnirColumnasTablas(ByRef dataTable1 As DataTable, _
                                         ByRef dataTable2 As DataTable, _
                                         ByRef dataGridView As DataGridView, _
                                         ByVal campoRelacionTabla1 As String, _
                                         ByVal campoRelacionTabla2 As String, _
                                         ByVal valorCampoCabecera As String, _
                                         ByVal anchoColumna As Integer, _
                                         ByVal alineacionCelda As DataGridViewContentAlignment, _
                                         ByVal colorCelda As Color, _
                                         ByVal autoSizeColumnMode As DataGridViewAutoSizeColumnMode)
        ' The header row supplies the grid column titles. Only columns with a non-null header
        ' value are added to dataTable1 and to the grid.
        Dim rowCabecera As DataRow = CompruebaValorRegistro(dataTable2, campoRelacionTabla2, valorCampoCabecera)
        Dim rowDestino As DataRow
        Dim columnSource As DataColumn
        Dim rowSource As DataRow
        Dim nombreColumna As String

        For Each columnSource In dataTable2.Columns
            If columnSource.ColumnName <> campoRelacionTabla2 Then
                nombreColumna = "uxColumn" & columnSource.ColumnName
                If Not rowCabecera Is Nothing AndAlso rowCabecera(columnSource.ColumnName) IsNot DBNull.Value Then
                    dataTable1.Columns.Add(columnSource.ColumnName)
                End If
            End If
        Next
        'Meter los registros en la secuencia correcta
        For Each rowSource In dataTable2.Rows
            ' In this overload the header row itself is never copied into dataTable1.
            If CStr(rowSource(campoRelacionTabla2)) <> valorCampoCabecera Then
                rowDestino = CompruebaValorRegistro(dataTable1, campoRelacionTabla1, CStr(rowSource(campoRelacionTabla2)))
                If rowDestino IsNot Nothing Then
                    For Each columnSource In dataTable2.Columns
                        ' This check is needed because columns whose header value is DBNull were
                        ' not added to dataTable1.
                        If columnSource.ColumnName <> campoRelacionTabla2 AndAlso rowDestino.Table.Columns.Contains(columnSource.ColumnName) Then
                            rowDestino(columnSource.ColumnName) = rowSource(columnSource.ColumnName)
                        End If
                    Next
                End If
            End If
        Next

        rowCabecera = CompruebaValorRegistro(dataTable2, campoRelacionTabla2, valorCampoCabecera)
        For Each columnSource In dataTable2.Columns
            If columnSource.ColumnName <> campoRelacionTabla2 Then
                nombreColumna = "uxColumn" & columnSource.ColumnName
                If Not rowCabecera Is Nothing AndAlso rowCabecera(columnSource.ColumnName) IsNot DBNull.Value Then
                    ' An existing grid column with the same name is reused and only its settings
                    ' are refreshed. For example, table column "Talla" maps to grid column
                    ' "uxColumnTalla".
                    If Not dataGridView.Columns.Contains(nombreColumna) Then
                        dataGridView.Columns.Add(nombreColumna, CStr(rowCabecera(columnSource.ColumnName)))
                    End If
                    dataGridView.Columns(nombreColumna).AutoSizeMode = autoSizeColumnMode
                    dataGridView.Columns(nombreColumna).Width = anchoColumna
                    ' DataPropertyName binds the grid column to the dataTable1 column of the same
                    ' name. Tag keeps that source name apart from the prefixed grid name.
                    dataGridView.Columns(nombreColumna).DataPropertyName = columnSource.ColumnName
                    dataGridView.Columns(nombreColumna).Tag = columnSource.ColumnName
                    dataGridView.Columns(nombreColumna).DefaultCellStyle.Alignment = alineacionCelda
                    dataGridView.Columns(nombreColumna).DefaultCellStyle.BackColor = colorCelda
                End If
            End If
        Next
    End Sub

    Public Shared Sub ActualizaValorRegistrosSeleccionados(ByRef grid As DataGridView, ByVal columna As String, ByVal valor As String)
        Dim listadoRow As New List(Of DataRow)
        Dim dt As DataTable
        Dim dv As DataView
        ' An unbound grid is left untouched.
        If grid.DataSource Is Nothing Then
            Exit Sub
        End If
        dt = TryCast(grid.DataSource, DataTable)
        If dt Is Nothing Then
            dv = TryCast(grid.DataSource, DataView)
            If dv IsNot Nothing Then dt = dv.ToTable
            If dt Is Nothing Then
                'No lo sabemos evaluar no hay tabla
                Throw New Exception("Esta función solo admite grids asignados a objetos DataTable o DataView.")
            End If
        End If
        ' A Nothing list leaves every row unchanged.
        listadoRow = CogeListaRegistrosSeleccionados(grid)
        If listadoRow Is Nothing Then
            Exit Sub
        End If
        For Each row As DataRow In listadoRow
            ' Assigning a value to a Deleted row throws, so those rows are skipped.
            If row.RowState <> DataRowState.Deleted Then
                row(columna) = valor
            End If
        Next
    End Sub

    ''' <summary>
    ''' Poner toda las columnas del grid en autoAjuste. 
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <remarks></remarks>
    Public Shared Sub EstablecerTodasColumnasLineaMultiple(ByRef grid As DataGridView)
        Try
            For Each col As DataGridViewColumn In grid.Columns
                ' Any right alignment becomes TopRight and every other alignment becomes TopLeft,
                ' so wrapped text reads from the top of the cell.
                If col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight Or _
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Or _
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
                Else
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
                End If
                ' Hidden columns keep their wrap and size settings, but their alignment still
                ' changes.
                If col.Visible Then
                    col.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    ' Setting AllCellsExceptHeader sizes the column to its content once. Switching
                    ' back to None keeps that width fixed, so it does not resize again on later
                    ' edits and the user can still resize it.
                    col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
                    col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                End If
            Next
            ' AllCells lets each row grow to the height of its wrapped text.
            grid.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells

        Catch ex As Exception
            ' Errors are logged and not rethrown, so the caller is not told when the layout change
            ' fails partway through.
            ControlErrores.LogModulo(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Poner la columna indicada del grid en autoAjuste. 
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <remarks></remarks>
    Public Shared Sub EstablecerColumnaLineaMultiple(ByRef grid As DataGridView, ByVal dataGridViewColumn As DataGridViewColumn)
        Try
            For Each col As DataGridViewColumn In grid.Columns
                If col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight Or _
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Or _
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
                Else
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
                End If
            Next

            ' Only this column wraps and resizes, but the alignment of every column in the grid
            ' has already been changed.
            dataGridViewColumn.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dataGridViewColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
            dataGridViewColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None

            grid.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells

        Catch ex As Exception
            ControlErrores.LogModulo(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Poner toda las columnas del grid en autoAjuste. 
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <remarks></remarks>
    Public Shared Sub EstablecerTodasColumnasLineaSimple(ByRef grid As DataGridView)
        Try
            For Each col As DataGridViewColumn In grid.Columns
                ' Alignment is left as the multi-line methods set it, TopLeft or TopRight.
                col.DefaultCellStyle.WrapMode = DataGridViewTriState.False
                col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                ' This is set inside the loop, so a grid with no columns keeps its current row
                ' auto-size mode.
                grid.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            Next
        Catch ex As Exception
            ControlErrores.LogModulo(ex, False)
        End Try

    End Sub
    ''' <summary>
    ''' Permite pintar la fila según cómo esté definido. Si tipoColor es ColorLetra, se pinta la letra si es ColorFondo se pinta el fondo.
    ''' </summary>
    ''' <param name="fila"></param>
    ''' <param name="color"></param>
    ''' <param name="tipoColor"></param>
    ''' <remarks></remarks>
    Public Shared Sub PintarFilaGrid(ByRef fila As DataGridViewRow, ByVal color As Color, ByVal tipoColor As TipoColor)
        PintarFilaGrid(fila, 0, fila.Cells.Count - 1, color, tipoColor, -1)
    End Sub
    Public Shared Sub PintarFilaGrid(ByRef fila As DataGridViewRow, ByVal color As Color, ByVal tipoColor As TipoColor, ByVal estilo As FontStyle)
        PintarFilaGrid(fila, 0, fila.Cells.Count - 1, color, tipoColor, estilo)
    End Sub
    Public Shared Sub PintarFilaGrid(ByRef fila As DataGridViewRow, ByVal celdaInicial As Integer, ByVal celdaFinal As Integer, ByVal color As Color, ByVal tipoColor As TipoColor)
        PintarFilaGrid(fila, celdaInicial, celdaFinal, color, tipoColor, -1)
    End Sub
    ''' <summary>
    ''' Permite pintar un conjunto de celdas del grid, indicando la celda de inicio y la celda final donde se va a pintar. La pintura se puede aplicar al tipo colorFondo o letra. 
    ''' </summary>
    ''' <param name="fila"></param>
    ''' <param name="celdaInicial"></param>
    ''' <param name="celdaFinal"></param>
    ''' <param name="color"></param>
    ''' <param name="tipoColor"></param>
    ''' <remarks></remarks>
    Public Shared Sub PintarFilaGrid(ByRef fila As DataGridViewRow, ByVal celdaInicial As Integer, ByVal celdaFinal As Integer, ByVal color As Color, ByVal tipoColor As TipoColor, ByVal estilo As FontStyle)
        Dim primera As Boolean = False
        Dim i As Integer
        Dim f As Font
        ' The whole-row case only sets the row's DefaultCellStyle. A colour or font already set on
        ' an individual cell's Style takes precedence over it.
        If celdaInicial = 0 AndAlso celdaFinal = fila.Cells.Count - 1 Then
            Select Case tipoColor
                Case TipoColor.ColorFondo
                    fila.DefaultCellStyle.BackColor = color
                Case TipoColor.ColorLetra
                    fila.DefaultCellStyle.ForeColor = color
            End Select
            ' -1 means leave the font unchanged. Regular is 0, so it still counts as a style to
            ' apply.
            If estilo <> -1 Then
                If Not fila.DefaultCellStyle.Font Is Nothing Then
                    ' The new font takes exactly this style rather than adding to it. For example,
                    ' Bold followed by Italic gives Italic only, and passing Regular clears bold
                    ' and italic.
                    f = New Font(fila.DefaultCellStyle.Font, estilo)
                Else
                    f = New Font(fila.DataGridView.DefaultCellStyle.Font, estilo)
                End If
                fila.DefaultCellStyle.Font = f
            End If
        Else
            If celdaInicial = celdaFinal Then
                Select Case tipoColor
                    Case TipoColor.ColorFondo
                        fila.Cells.Item(celdaInicial).Style.BackColor = color
                    Case TipoColor.ColorLetra
                        fila.Cells.Item(celdaInicial).Style.ForeColor = color
                End Select
                If estilo <> -1 Then
                    ' The cell font is built from the row font or the grid font, not from the
                    ' cell's own current font.
                    If Not fila.DefaultCellStyle.Font Is Nothing Then
                        f = New Font(fila.DefaultCellStyle.Font, estilo)
                    Else
                        f = New Font(fila.DataGridView.DefaultCellStyle.Font, estilo)
                    End If
                    fila.Cells.Item(celdaInicial).Style.Font = f
                End If
            Else
                ' The range is inclusive at both ends. If celdaInicial is greater than celdaFinal,
                ' no cell is painted.
                For i = celdaInicial To celdaFinal
                    Select Case tipoColor
                        Case TipoColor.ColorFondo
                            fila.Cells.Item(i).Style.BackColor = color
                        Case TipoColor.ColorLetra
                            fila.Cells.Item(i).Style.ForeColor = color
                    End Select
                    If estilo <> -1 Then
                        If Not fila.DefaultCellStyle.Font Is Nothing Then
                            f = New Font(fila.DefaultCellStyle.Font, estilo)
                        Else
                            f = New Font(fila.DataGridView.DefaultCellStyle.Font, estilo)
                        End If
                        fila.Cells.Item(i).Style.Font = f
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Under Mono a combo cell shows its value, not the item it stands for: in a combo column bound
    ''' to a DataTable, the item's DisplayMember is shown for its ValueMember. For the grid's
    ''' CellFormatting.
    ''' </summary>
    Public Shared Sub MostrarNombreCeldaCombo(ByVal grid As DataGridView, ByVal e As DataGridViewCellFormattingEventArgs)
        If e.ColumnIndex < 0 OrElse IsNullOrNothingOrEmpty(e.Value) Then Exit Sub
        Dim columna As DataGridViewComboBoxColumn = TryCast(grid.Columns(e.ColumnIndex), DataGridViewComboBoxColumn)
        If columna Is Nothing OrElse Not TypeOf columna.DataSource Is DataTable Then Exit Sub
        For Each fila As DataRow In DirectCast(columna.DataSource, DataTable).Rows
            If Convert.ToString(fila(columna.ValueMember)) = Convert.ToString(e.Value) Then
                e.Value = fila(columna.DisplayMember)
                e.FormattingApplied = True
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Under Mono the name chosen in a combo cell is committed as its value, which a column of ids
    ''' refuses (the grid raises DataError, never CellParsing): the value of the item chosen in the
    ''' list is kept instead; with no item chosen the cell keeps its value. For the grid's DataError.
    ''' </summary>
    Public Shared Sub GuardarValorElegidoCeldaCombo(ByVal grid As DataGridView, ByVal e As DataGridViewDataErrorEventArgs)
        Dim combo As ComboBox = TryCast(grid.EditingControl, ComboBox)
        If e.ColumnIndex < 0 OrElse Not TypeOf grid.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn OrElse combo Is Nothing OrElse combo.SelectedValue Is Nothing Then Exit Sub
        grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = combo.SelectedValue
        ' The edit ends with the value kept: the list's text would be refused again.
        grid.CancelEdit()
    End Sub

    ''' <summary>
    ''' Under Mono the list of a combo cell opens on its first item: it starts on the cell's own
    ''' value, so leaving it without choosing keeps it. For the grid's EditingControlShowing.
    ''' </summary>
    Public Shared Sub IniciarListaCeldaCombo(ByVal grid As DataGridView, ByVal e As DataGridViewEditingControlShowingEventArgs)
        If TypeOf e.Control Is ComboBox Then DirectCast(e.Control, ComboBox).SelectedValue = grid.CurrentCell.Value
    End Sub

#End Region


End Class
End Namespace
