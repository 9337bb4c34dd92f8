' Backs a DataGridView context menu: it shows statistics for the selected cells, exports the grid
' to Excel, CSV or a report form, restores hidden columns, and offers a call option for
' whole-number cells. ManejarVistaDeDatos and MostrarTodo filter, sort and restore the bound data.
' With a DataTable source they rewrite the table's rows, and with a DataView they only change its
' filter and sort. myDataTableTodo holds the complete row set. The RowChanged and RowDeleting
' handlers mirror edits into it, matching rows by the IdInterno column that AñadirIdsEnTabla
' assigns. bModificandoDataSource is set during bulk rewrites so those handlers skip the rows
' being reloaded.
Imports System.IO
Imports System.Collections.Generic
Imports System.Text
Imports System.Data.SqlClient
Imports Recursos.Comun
Imports ActiveReports.Document
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Drawing.Drawing2D
Imports System.Linq
Imports Recursos.Comun.Datos
Imports CrystalDecisions.Shared

Partial Public Class MenuGrid
    Inherits System.Windows.Forms.ContextMenuStrip

#Region "MiembrosControlGrid"
#End Region

#Region "MiembrosMenuFila"
#End Region

#Region "MiembrosMenuCelda"

#End Region

#Region "MiembrosOpcionesGrid"
#End Region


#Region "FuncionesMenuCelda"
    ''' <summary>
    ''' Makes two passes over SelectedCells. The first counts every selected cell and sums the
    ''' numeric ones. The second groups the numeric values by their converted Double value with an
    ''' occurrence count. The results go into the five statistic menu items.
    ''' </summary>
    Private Sub CalculaValoresCeldasSeleccionadas()

        Dim cell As DataGridViewCell = Nothing
        ' Counts every selected cell, including empty and non-numeric ones, whereas
        ' numeroElementosNumericos counts only cells that pass IsNumeric.
        Dim numeroElementos As Integer = 0
        Dim numeroElementosNumericos As Integer = 0
        Dim Suma As Double = 0
        Dim Media, MediaPonderada, Valor As Double

        ' Keys are exact converted Double values, so 2 and 2.0 share one entry, while 2.0000001
        ' gets its own.
        Dim myDictionary As New System.Collections.Generic.Dictionary(Of Double, Integer)


        For Each cell In myDataGridView.SelectedCells
            If IsNumeric(cell.Value) Then
                ' Goes through ConvierteValorCelda so that text with a dot as decimal mark is read
                ' the same way in both passes.
                Valor = ConvierteValorCelda(cell.Value)
                Suma = Suma + Valor
                numeroElementosNumericos = numeroElementosNumericos + 1
            End If
            numeroElementos = numeroElementos + 1
        Next
        ' Both operands are converted to Double, so when no selected cell is numeric this
        ' evaluates 0/0 and yields NaN instead of raising an exception.
        Media = Suma / numeroElementosNumericos

        For Each cell In myDataGridView.SelectedCells
            If IsNumeric(cell.Value) Then
                Valor = ConvierteValorCelda(cell.Value)
                If myDictionary.ContainsKey(Valor) Then
                    myDictionary.Item(Valor) += 1
                Else
                    myDictionary.Add(Valor, 1)
                End If
            End If
        Next
        Dim SumaInterna As Double = 0
        For Each miKey As Double In myDictionary.Keys
            SumaInterna = SumaInterna + (miKey * myDictionary(miKey))
        Next
        ' Sums each value times its occurrences, divided by the sum of the occurrences: 2, 2, 4
        ' give (2·2 + 4·1) / 3 = 8/3.
        MediaPonderada = SumaInterna / myDictionary.Values.Sum()


        ' Text carries the value formatted with N0 or N4 grouping, while Tag keeps the unrounded
        ' number.
        myMenuNumeroElementos.Text = "Nº elementos: " & Format$(numeroElementos, "N0")
        myMenuNumeroElementos.Tag = numeroElementos
        myMenuNumeroElementosNumericos.Text = "Nº elementos numéricos: " & Format$(numeroElementosNumericos, "N0")
        myMenuNumeroElementosNumericos.Tag = numeroElementosNumericos
        myMenuSuma.Text = "Suma: " & Format$(Suma, "N4")
        myMenuSuma.Tag = Suma
        myMenuMedia.Text = "Media: " & Format$(Media, "N4")
        myMenuMedia.Tag = Media
        myMenuMediaPonderada.Text = "Media ponderada: " & Format$(MediaPonderada, "N4")
        myMenuMediaPonderada.Tag = MediaPonderada

    End Sub

    ''' <summary>
    ''' Passes non-string values straight to CDbl. For strings it first tries the text with every
    ''' dot turned into a comma and falls back to the original text. In a culture with a comma
    ''' decimal mark, "3.5" becomes "3,5" and gives 3.5. "1.234,5" becomes "1,234,5", which is not
    ''' numeric, so the original converts to 1234.5. Text that cannot convert either way makes CDbl
    ''' throw.
    ''' </summary>
    Private Function ConvierteValorCelda(ByVal valor As Object) As Double
        If TypeName(valor) <> "String" Then Return CDbl(valor)
        Dim texto As String = CStr(valor).Replace(".", ",")
        If IsNumeric(texto) Then Return CDbl(texto)
        Return CDbl(valor)
    End Function

#End Region

#Region "FuncionesOpcionesGrid"

    ''' <summary>
    ''' Hands the whole grid and the owning form's caption to the shared Office exporter. Any
    ''' exception is logged against myForm rather than propagated.
    ''' </summary>
    Private Sub ExportarAExcel()
        Try
            Recursos.Comun.Office.ExportaAExcel(myDataGridView, myForm.Text, String.Empty, False)

        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, myForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the visible columns of the grid as semicolon-separated text, using each cell's
    ''' formatted value. It returns the written path, or an empty string when there is no data, the
    ''' dialog is cancelled, or writing fails. When abrir is set, it also opens the file with its
    ''' associated program.
    ''' </summary>
    Private Function ExportarACsv(ByVal preguntarRuta As Boolean, _
                                                         ByVal abrir As Boolean) As String
        Dim stream As StreamWriter = Nothing
        Try
            Dim sLinea As String = String.Empty

            If myDataSource Is Nothing Then
                MsgBox("En el grid actual no existen datos para exportar.", MsgBoxStyle.Exclamation, "Exportar a CSV")
                Return String.Empty
            End If
            ' The source may be a DataTable or a DataView. A source that is neither leaves
            ' miDataView as Nothing, so ToTable raises an exception and the Catch block reports
            ' it.
            Dim miDatatable As DataTable = TryCast(myDataSource, DataTable)
            If miDatatable Is Nothing Then
                Dim miDataView As DataView = TryCast(myDataSource, DataView)
                miDatatable = miDataView.ToTable
            End If


            ' This emptiness check uses the source's rows, but the rows actually written below
            ' come from myDataGridView.Rows.
            If miDatatable.Rows.Count = 0 Then
                MsgBox("En el grid actual no existen datos para exportar.", MsgBoxStyle.Exclamation, "Exportar a CSV")
                Return String.Empty
            End If


            Dim sRutaPath As String
            If preguntarRuta Then
                sRutaPath = GLOBAL_Ruta & "\"
                Dim dlgSave As New SaveFileDialog
                dlgSave.FileName = String.Empty


                ' The dialog is preset with a generated name. Cancel returns an empty string, and
                ' an OK with a blank name shows a message and returns, so the loop body completes
                ' at most once.
                Do While dlgSave.FileName = String.Empty
                    With dlgSave
                        .Title = "Seleccione un nombre de archivo de exportación."
                        .Filter = "Archivos CSV (*.csv)|*.csv"
                        .InitialDirectory = sRutaPath
                        .FileName = "exportacion" & Recursos.Comun.Office.GeneraNombreArchivo() & ".csv"
                        If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Return String.Empty
                    End With
                    If dlgSave.FileName = String.Empty Then
                        MsgBox("Debe introducir un nombre de archivo válido, por favor repita la operación.", MsgBoxStyle.Exclamation, "Exportar a CSV")
                        Return String.Empty
                    End If
                Loop

                sRutaPath = dlgSave.FileName

            Else

                ' Without a dialog, the file goes to the temporary folder from WindowsAPI under
                ' the same generated "exportacion" naming.
                sRutaPath = Recursos.Comun.WindowsAPI.CogerCarpetaTemporalGalvara() & "\exportacion" & Recursos.Comun.Office.GeneraNombreArchivo() & ".csv"
            End If
            ' The False argument overwrites any existing file, and the text is written in
            ' Encoding.Default.
            stream = New StreamWriter(sRutaPath, False, System.Text.Encoding.Default)
            stream.Flush()


            For j As Integer = 0 To myDataGridView.Columns.Count - 1
                If myDataGridView.Columns(j).Visible Then
                    sLinea = sLinea + myDataGridView.Columns(j).HeaderText + ";"
                End If
            Next
            ' Drops the trailing ";" left by the loop. With no visible column the string is empty,
            ' so Mid receives a negative length, raises an exception, and ends up in the Catch
            ' block.
            sLinea = Mid(sLinea, 1, sLinea.Length - 1)
            stream.WriteLine(sLinea)

            For i As Integer = 0 To myDataGridView.Rows.Count - 1
                sLinea = String.Empty

                For j As Integer = 0 To myDataGridView.Columns.Count - 1
                    If myDataGridView.Columns(j).Visible Then
                        ' Only a value of Nothing becomes an empty field here. DBNull and all
                        ' other values go through FormattedValue.
                        If IsNothing(myDataGridView.Rows(i).Cells(j).Value) Then
                            sLinea = sLinea + ";"
                        Else
                            ' Values are written without quoting, so characters that would break
                            ' the layout are replaced. ";" becomes "." so a field cannot split,
                            ' and CRLF, CR and LF become spaces so a row stays on one line. Double
                            ' quotes become spaces, and the result is trimmed. CRLF is replaced
                            ' before lone CR and LF, so "a;b" + CRLF + "c" gives "a.b c" with one
                            ' space.
                            sLinea = sLinea + Trim(Replace(Replace(Replace(Replace(Replace(Recursos.Comun.Datos.CogeTextoSinNulos(myDataGridView.Rows(i).Cells(j).FormattedValue), ";", ".", , , _
CompareMethod.Binary), vbCrLf, " ", , , _
CompareMethod.Binary), vbCr, " ", , , _
CompareMethod.Binary), vbLf, " ", , , _
CompareMethod.Binary), """", " ", , , _
CompareMethod.Binary)) + ";"
                        End If
                    End If
                Next

                sLinea = Mid(sLinea, 1, sLinea.Length - 1)


                stream.WriteLine(sLinea)


            Next
            ' The writer is closed before any process is launched, so the opened file is complete
            ' and no longer held open by this method.
            stream.Close()
            stream.Dispose()
            If abrir Then
                Dim miProceso As New Process
                miProceso.StartInfo.FileName = sRutaPath
                miProceso.StartInfo.CreateNoWindow = True
                miProceso.StartInfo.ErrorDialog = True
                ' UseShellExecute is what lets a document path, rather than an executable, be
                ' started with its associated program.
                miProceso.StartInfo.UseShellExecute = True
                miProceso.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                WindowsAPI.PrepararAperturaConProgramaAsociado(miProceso.StartInfo)
                miProceso.Start()
                miProceso.Dispose()
            End If

            Return sRutaPath
        Catch ex As Exception
            ' Releases the file handle on failure. Whatever was already written stays on disk.
            If stream IsNot Nothing Then stream.Dispose()
            MsgBox("Se ha producido un error al intentar exportar los datos." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Exportar a CSV")
            Return String.Empty
        End Try
    End Function


    ''' <summary>
    ''' Opens a report form as a child of the main MDI form, bound to this grid and titled from
    ''' myForm's caption. ActualizarCrystal is attached to the grid's DataSourceChanged, so later
    ''' changes of data source reach the open report.
    ''' </summary>
    Private Sub GenerarInforme()
        Try
            Dim miInforme As New Recursos.InformesGeneradosAntiguos
            miInforme.DataGridView = myDataGridView
            miInforme.MdiParent = GLOBAL_FormularioPrincipalInstancia
            miInforme.Titulo = "Listado de " & myForm.Text
            AddHandler myDataGridView.DataSourceChanged, AddressOf miInforme.ActualizarCrystal
            miInforme.Show()


        Catch ex As Exception
            MsgBox("Se ha producido un error al intentar exportar los datos." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Generar informe")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' The tooltip may never have been created, so it is hidden only when it exists, whether the
    ''' Excel thread ends normally or by cancellation.
    ''' </summary>
    Private Sub myThreadExportarAExcel_FinCancelacion(sender As Object, e As EventArgs) Handles myThreadExportarAExcel.FinCancelacion
        If myToolTipExportarAExcel IsNot Nothing Then
            myToolTipExportarAExcel.Hide(myForm)
        End If
    End Sub

    Private Sub myThreadExportarAExcel_FinTarea(sender As Object, e As EventArgs) Handles myThreadExportarAExcel.FinTarea
        If myToolTipExportarAExcel IsNot Nothing Then
            myToolTipExportarAExcel.Hide(myForm)
        End If
    End Sub

#Region "FuncionesMenuFila"
    ''' <summary>
    ''' Builds an "N" format from the typed text, so "2" gives "N2" and 1234.5 then shows as
    ''' 1,234.50 in en-US. The format is applied to the column under the menu, or to the column of
    ''' the current cell when no column is set.
    ''' </summary>
    Private Sub CambiarNumeroDecimales(ByVal sender As Object, ByVal e As EventArgs)
        If myColumnaActual IsNot Nothing Then

            myColumnaActual.DefaultCellStyle.Format = "N" & myMenuDecimalesIntroduccion.TextBox.Text
        Else
            myDataGridView.Columns(myCeldaActual.ColumnIndex).DefaultCellStyle.Format = "N" & myMenuDecimalesIntroduccion.TextBox.Text
        End If
    End Sub
#End Region

#Region "FuncionesOpcionesGrid"
    ''' <summary>
    ''' Makes sure the initial column state has been captured first. It then adds a menu entry,
    ''' tagged with its column, for each column that was visible initially and is hidden now.
    ''' </summary>
    Private Sub CargaMostrarColumnasOcultas()
        Try
            If Not bEstadoInicialGuardado Then
                GuardaEstadoInicial()
            End If
            For Each miColumnasInicial As ColumnaGridInfo In myListColumnasInicial
                If Not miColumnasInicial.Columna.Visible And miColumnasInicial.VisibleEstado Then
                    Dim tsMenuItem As ToolStripItem = myMenuMostrarColumnasOcultas.DropDownItems.Add(miColumnasInicial.ColumnaNombre, DirectCast(GLOBAL_ResourceManager.GetObject("PuntoAzulClaroReducido16"), Image), AddressOf MuestraColumna)
                    tsMenuItem.Tag = miColumnasInicial.Columna
                End If
            Next

        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, myForm)
        End Try
    End Sub

    ''' <summary>
    ''' The clicked item's Tag holds the DataGridViewColumn stored by CargaMostrarColumnasOcultas,
    ''' and that column is made visible again.
    ''' </summary>
    Private Sub MuestraColumna(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim tsIt As ToolStripItem = DirectCast(sender, ToolStripItem)
            Dim GridColumn As DataGridViewColumn = DirectCast(tsIt.Tag, DataGridViewColumn)
            GridColumn.Visible = True
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, myForm)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Shows the call item only when all of these hold: exactly one cell is selected, and the
    ''' clicked column is not an image column. The selected value must be numeric and not DBNull.
    ''' The click must land on a real cell rather than a header. The clicked value must contain
    ''' neither a comma nor a dot. So 912345678 shows the item, but 12.5 or 1,5 hides it.
    ''' </summary>
    Private Sub ComprobarRealizarLlamada(ByRef e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        Try
            Dim column As DataGridViewImageColumn = TryCast(myDataGridView.Columns(e.ColumnIndex), DataGridViewImageColumn)
            If myDataGridView.SelectedCells.Count = 1 AndAlso column Is Nothing AndAlso Not myDataGridView.SelectedCells.Item(0).Value Is DBNull.Value _
                AndAlso IsNumeric(myDataGridView.SelectedCells.Item(0).Value) AndAlso e.ColumnIndex <> -1 AndAlso e.RowIndex <> -1 _
                AndAlso Not myDataGridView.Rows.Item(e.RowIndex).Cells.Item(e.ColumnIndex).Value Is DBNull.Value _
                AndAlso Not CStr(myDataGridView.Rows.Item(e.RowIndex).Cells.Item(e.ColumnIndex).Value).Contains(",") AndAlso Not CStr(myDataGridView.Rows.Item(e.RowIndex).Cells.Item(e.ColumnIndex).Value).Contains(".") Then

                myMenuRealizarLlamada.Text = "Realizar llamada a " & CStr(myDataGridView.Rows.Item(e.RowIndex).Cells.Item(e.ColumnIndex).Value)
                ' Tag keeps the number text, separately from the caption that prefixes it.
                myMenuRealizarLlamada.Tag = CStr(myDataGridView.Rows.Item(e.RowIndex).Cells.Item(e.ColumnIndex).Value)
                myMenuRealizarLlamada.Visible = True
            Else
                myMenuRealizarLlamada.Visible = False
            End If
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, myForm)
        End Try
    End Sub


    ''' <summary>
    ''' filtros and ordenacion use DataView syntax, for example "Importe &gt; 100" and "Fecha DESC".
    ''' With a DataTable source, the table itself is emptied and refilled with only the matching
    ''' rows, in sorted order. With a DataView, only its filter and sort change. Any other source is
    ''' left alone and no event is raised.
    ''' </summary>
    Public Sub ManejarVistaDeDatos(ByVal filtros As String, ByVal ordenacion As String)
        Dim odt As DataTable = Nothing
        myDataGridView.CurrentCell = Nothing
        odt = TryCast(myDataGridView.DataSource, DataTable)
        If TypeOf myDataGridView.DataSource Is DataTable Then
            Dim odv As New DataView(odt)
            odv.RowFilter = filtros
            odv.Sort = ordenacion
            ' The filtered copy must be taken before odt.Clear, because the view reads its rows
            ' from odt.
            Dim datatableFiltrado As DataTable = odv.ToTable
            ' While this is set, the RowChanged and RowDeleting handlers return at once, so the
            ' reload is not mirrored into myDataTableTodo.
            bModificandoDataSource = True
            myDataGridView.SuspendLayout()
            odt.Clear()
            For Each odr As DataRow In datatableFiltrado.Rows
                odt.ImportRow(odr)
            Next
            myDataGridView.ResumeLayout()
            bModificandoDataSource = False
            RaiseEvent VistaModificada(Me, EventArgs.Empty)
        Else
            Dim odv As DataView = TryCast(myDataGridView.DataSource, DataView)
            If Not odv Is Nothing Then
                bModificandoDataSource = True
                myDataGridView.SuspendLayout()
                odv.RowFilter = filtros
                odv.Sort = ordenacion
                myDataGridView.ResumeLayout()
                bModificandoDataSource = False
                RaiseEvent VistaModificada(Me, EventArgs.Empty)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Undoes ManejarVistaDeDatos. A DataTable source is refilled with every row of
    ''' myDataTableTodo, and a DataView source simply loses its filter and sort.
    ''' </summary>
    Public Sub MostrarTodo()
        Dim odt As DataTable = Nothing
        odt = TryCast(myDataGridView.DataSource, DataTable)
        If TypeOf myDataGridView.DataSource Is DataTable Then
            bModificandoDataSource = True
            myDataGridView.SuspendLayout()
            odt.Clear()
            For Each odr As DataRow In myDataTableTodo.Rows
                odt.ImportRow(odr)
            Next
            myDataGridView.ResumeLayout()
            bModificandoDataSource = False

            RaiseEvent VistaModificada(Me, EventArgs.Empty)
        Else
            Dim mydataview As DataView = TryCast(myDataGridView.DataSource, DataView)
            If Not mydataview Is Nothing Then
                bModificandoDataSource = True
                myDataGridView.SuspendLayout()
                mydataview.RowFilter = String.Empty
                mydataview.Sort = String.Empty
                myDataGridView.ResumeLayout()
                bModificandoDataSource = False
                RaiseEvent VistaModificada(Me, EventArgs.Empty)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Numbers the non-deleted rows 0, 1, 2… in table order, and deleted rows do not use up a
    ''' number. Unchanged rows are accepted again after numbering so they do not look modified,
    ''' while Added and Modified rows keep their state. For rows Unchanged, Deleted, Added, the
    ''' first gets 0 and stays Unchanged, and the third gets 1 and stays Added. Any exception is
    ''' swallowed.
    ''' </summary>
    Private Sub AñadirIdsEnTabla(ByVal tabla As DataTable)
        'el metodo sirve para insertar los ID de cada fila para asi evitar que salgan tres filas marcadas en 
        'caso de que las lineas a y b sean iguales en cuanto a informacion
        Try
            ' Runs first so the grid has a column bound to IdInterno before the data column is
            ' filled.
            OcultarIdInterno()
            If Not tabla.Columns.Contains("IdInterno") Then
                tabla.Columns.Add("IdInterno", GetType(Integer))
            End If
            Dim idInternoActual As Integer = 0
            For i As Integer = 0 To tabla.Rows.Count - 1
                If tabla.Rows(i).RowState <> DataRowState.Deleted Then
                    Dim myRowState As DataRowState = tabla.Rows(i).RowState
                    tabla.Rows(i)("IdInterno") = idInternoActual
                    If myRowState = DataRowState.Unchanged Then
                        tabla.Rows(i).AcceptChanges()
                    End If
                    idInternoActual += 1
                End If
            Next i
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Matches DataPropertyName without regard to case. An existing bound column is left as it is,
    ''' and only a column this method adds itself is set hidden.
    ''' </summary>
    Private Sub OcultarIdInterno()
        Dim myColumnIdInterno As DataGridViewColumn = Nothing
        For Each col As DataGridViewColumn In myDataGridView.Columns
            If col.DataPropertyName.ToLower = "IdInterno".ToLower Then
                myColumnIdInterno = col
                Exit For
            End If
        Next
        If myColumnIdInterno Is Nothing Then
            myDataGridView.Columns.Add("uxColumnIdInterno", "IdInterno")
            myDataGridView.Columns("uxColumnIdInterno").DataPropertyName = "IdInterno"
            myDataGridView.Columns("uxColumnIdInterno").Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Mirrors added and edited rows into myDataTableTodo. Every exception is swallowed, so a
    ''' failed mirror leaves no trace.
    ''' </summary>
    Private Sub myDataTable_RowChanged(sender As Object, e As DataRowChangeEventArgs) Handles myDataTable.RowChanged
        If Not myDataTableTodo Is Nothing Then
            If bModificandoDataSource Then Return
            Try
                If e.Action = DataRowAction.Add Then
                    If bMostrarOpcionesFiltradoFormulariosModificacion Then
                        ' In this mode, a new row without a valid IdInterno is given one past the
                        ' highest in myDataTableTodo. For example, a maximum of 41 gives 42.
                        If CInt(IsNullOrNothingOrEmpty(e.Row.Item("IdInterno"), -1)) < 0 Then
                            Dim intMax As Integer = CInt(IsNullOrNothingOrEmpty(myDataTableTodo.Compute("max(IdInterno)", String.Empty), -1))
                            e.Row.Item("IdInterno") = intMax + 1
                        End If
                    End If
                    myDataTableTodo.ImportRow(e.Row)
                End If
                If e.Action = DataRowAction.Change OrElse _
                    e.Action = DataRowAction.ChangeCurrentAndOriginal OrElse _
                    e.Action = DataRowAction.ChangeOriginal OrElse
                    e.Action = DataRowAction.Commit OrElse e.Action = DataRowAction.Rollback Then
                    ' Deleted and detached rows are skipped because their current values cannot be
                    ' read. Matching is by IdInterno, as in "IdInterno = 7".
                    If e.Row.RowState <> DataRowState.Deleted AndAlso _
                        e.Row.RowState <> DataRowState.Detached Then
                        Try

                            Dim miFilaS() As DataRow = myDataTableTodo.Select("IdInterno = " & CStr(IsNullOrNothing(e.Row.Item("IdInterno"), -1)))
                            ' Values are copied only when the ids match and both rows have the
                            ' same number of columns, since ItemArray is assigned position by
                            ' position.
                            If miFilaS.GetLength(0) > 0 AndAlso _
                                CStr(IsNullOrNothing(miFilaS(0).Item("IdInterno"), String.Empty)) = CStr(IsNullOrNothing(e.Row.Item("IdInterno"), String.Empty)) AndAlso _
                                 miFilaS(0).ItemArray.Length = e.Row.ItemArray.Length Then
                                miFilaS(0).ItemArray = e.Row.ItemArray
                            End If
                        Catch ex As Exception

                        End Try

                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Deletes the first non-deleted row in myDataTableTodo whose IdInterno text matches. DBNull on
    ''' either side compares as an empty string.
    ''' </summary>
    Private Sub myDataTable_RowDeleting(sender As Object, e As DataRowChangeEventArgs) Handles myDataTable.RowDeleting
        If Not myDataTableTodo Is Nothing Then
            If bModificandoDataSource Then Return
            Try
                For Each miFila As DataRow In myDataTableTodo.Rows
                    If Not miFila.RowState = DataRowState.Deleted Then
                        Try
                            If CStr(IIf(miFila.Item("IdInterno") Is DBNull.Value, String.Empty, miFila.Item("IdInterno"))) = CStr(IIf(e.Row.Item("IdInterno") Is DBNull.Value, String.Empty, e.Row.Item("IdInterno"))) Then
                                ' Exit For also stops the enumeration right after Delete, which
                                ' removes an Added row from Rows outright.
                                miFila.Delete()
                                Exit For
                            End If
                        Catch ex As Exception

                        End Try

                    End If
                Next
                ' Outside bMostrarOpcionesFiltradoFormulariosModificacion the deletion is
                ' committed, so the row leaves myDataTableTodo. In that mode it stays there,
                ' marked Deleted.
                If Not bMostrarOpcionesFiltradoFormulariosModificacion Then
                    myDataTableTodo.AcceptChanges()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Whenever the menu is shown or hidden, the four bCargar flags are set back to True.
    ''' </summary>
    Private Sub MenuGrid_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        bCargarInformes = True
        bCargarAgrupados = True
        bCargarFiltrarPorValor = True
        bCargarFiltros = True
    End Sub

End Class
