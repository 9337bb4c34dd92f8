' Computes derived value columns for a result table and exports a table to semicolon CSV or
' tab-separated text. The result table holds one column per row of myTableCampos, followed by one
' column per row of myTableValores, so value row k lives at column myTableCampos.Rows.Count + k.
' Each value row's IndiceColumna and IndiceColumna2 point to other value rows by index. The
' Calcular functions write percentages, running totals, ratios or NCalc results into those
' columns, and ActualizarFuncionesCascada and ActualizarGridFunciones keep the cross-row indexes
' in step when rows are removed or shifted. Export reads myDataTableExportar, filling it from
' DataTableGeneral's view when unset, writes the file and can open it.
Imports System.IO
Imports NCalc
Imports System.Text
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Comun.Office
Imports Recursos.Comun.WindowsAPI

Partial Public Class ExportacionesUsuarioModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

#Region "Declaraciones"

#End Region

#Region "Funciones"
    ''' <summary>
    ''' Sums the column at IndiceColumna, an absolute index into mydatatable, so callers add the
    ''' field-column offset themselves. An empty table gives 0. A value CDbl cannot convert, such as
    ''' DBNull, is logged and also yields 0, so a failure looks the same as an empty total.
    ''' </summary>
    Private Function CalcularTotal(ByVal mydatatable As DataTable, ByVal IndiceColumna As Integer) As Double
        Dim dblTotal As Double
        Dim contador As Integer
        Try

            dblTotal = 0

            For contador = 0 To mydatatable.Rows.Count - 1
                dblTotal = dblTotal + CDbl(mydatatable.Rows(contador)(IndiceColumna))
            Next

            Return dblTotal

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Writes each row's share of a referenced value column as a percentage into this value row's
    ''' column, and stores the divisor in myTableValores' Total. It mutates and returns Table, or
    ''' returns Nothing after a logged error.
    ''' </summary>
    Private Function CalcularPorcentaje(ByVal Indice As Integer, ByVal Table As DataTable) As DataTable
        Dim contador As Integer
        Try
            ' The referenced row's own Funcion picks the divisor. A plain column is summed, but an
            ' Acumulado column already ends at its grand total, so its last row is taken. Example:
            ' 5, 3, 2 gives Total 10 and 50.00, 30.00, 20.00; as Acumulado 5, 8, 10 it gives Total
            ' 10 and 50.00, 80.00, 100.00.
            If myTableValores.Rows(CInt(myTableValores.Rows(Indice).Item("IndiceColumna"))).Item("Funcion").ToString <> "Acumulado" Then
                myTableValores.Rows(Indice).Item("Total") = CalcularTotal(Table, CInt(myTableValores.Rows(Indice).Item("IndiceColumna")) + myTableCampos.Rows.Count)
            Else
                myTableValores.Rows(Indice).Item("Total") = CDbl(Table.Rows(Table.Rows.Count - 1)(CInt(myTableValores.Rows(Indice).Item("IndiceColumna")) + myTableCampos.Rows.Count))
            End If
            For contador = 0 To Table.Rows.Count - 1
                ' Format yields a string, which is what gets assigned to the cell: thousands are
                ' grouped, there are two decimals, and the separators follow the current culture.
                Table.Rows(contador)(myTableCampos.Rows.Count + Indice) = Format(CDbl(Table.Rows(contador)(CInt(myTableValores.Rows(Indice).Item("IndiceColumna")) + myTableCampos.Rows.Count)) * 100 / CDbl(myTableValores.Rows(Indice).Item("Total")), "##,##0.00")
            Next
            Return Table
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Results depend on the table's current row order, so reordering rows first changes every
    ''' running total. It mutates and returns tabla, or returns Nothing after a logged error.
    ''' </summary>
    Private Function CalcularAcumulado(ByVal indice As Integer, ByVal tabla As DataTable) As DataTable

        Dim dblAcumulado As Double
        Dim contador As Integer
        Try
            dblAcumulado = 0
            For contador = 0 To tabla.Rows.Count - 1
                ' A running total reads the value column referenced by IndiceColumna. Example: 5,
                ' 3, 2 becomes 5, 8, 10.
                tabla.Rows(contador)(myTableCampos.Rows.Count + indice) = dblAcumulado + CDbl(tabla.Rows(contador)(myTableCampos.Rows.Count + CInt(myTableValores.Rows(indice).Item("IndiceColumna"))))
                ' The accumulator advances only after the cell is written, so each cell counts its
                ' own row's value exactly once.
                dblAcumulado = dblAcumulado + CDbl(tabla.Rows(contador)(myTableCampos.Rows.Count + CInt(myTableValores.Rows(indice).Item("IndiceColumna"))))
            Next
            Return tabla
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Evaluates an NCalc formula once per row and writes the result into this value row's column.
    ''' Columns are named in the formula inside square brackets.
    ''' </summary>
    Private Function CalcularFormula(ByVal indice As Integer, ByVal tabla As DataTable, ByVal formula As String) As DataTable
        Dim expresion As Expression
        Dim i, j As Integer
        Try
            ' One Expression is parsed once and reused for all rows; only its Parameters are
            ' rebound per row.
            expresion = New Expression(formula)
            For i = 0 To tabla.Rows.Count - 1
                For j = 0 To tabla.Columns.Count - 1
                    ' InStr matches the bracketed name literally, so a column is bound only when
                    ' its name appears inside brackets in the formula text.
                    If InStr(formula, "[" & tabla.Columns(j).ColumnName & "]") <> 0 Then
                        expresion.Parameters(tabla.Columns(j).ColumnName) = tabla.Rows(i)(j)
                    End If
                Next
                tabla.Rows(i)(myTableCampos.Rows.Count + indice) = expresion.Evaluate()
                expresion.Parameters.Clear()
            Next
        Catch ex As System.OverflowException
            tabla.Columns.RemoveAt(tabla.Columns.Count - 1)
            MsgBox("Operacion no válida." & vbCrLf & "Hay una división entre 0 o el resultado es demasiado elevado" & vbCrLf & ex.Message)
        Catch ex As System.ArgumentException
            tabla.Columns.RemoveAt(tabla.Columns.Count - 1)
            MsgBox("No se puede calcular sin fórmula " & vbCrLf & ex.Message & vbCrLf & ex.ToString)
        Catch ex As EvaluationException
            tabla.Columns.RemoveAt(tabla.Columns.Count - 1)
            MsgBox("La fórmula introducida contiene errores" & vbCrLf & ex.Message & vbCrLf & ex.ToString)
        Catch
            tabla.Columns.RemoveAt(tabla.Columns.Count - 1)
            MsgBox("Error en la ecuacion")
        End Try

        Return tabla


    End Function
    ''' <summary>
    ''' Per row, divides the column referenced by IndiceColumna by the one referenced by
    ''' IndiceColumna2 and stores the formatted percentage. Unlike CalcularPorcentaje, the divisor
    ''' comes from the same row, not a column total. Example: 25 over 200 gives 12.50.
    ''' </summary>
    Private Function CalcularPorcentajeDe(ByVal indice As Integer, ByVal tabla As DataTable) As DataTable
        Dim i As Integer
        Try
            For i = 0 To tabla.Rows.Count - 1
                tabla.Rows(i)(myTableCampos.Rows.Count + indice) = Format(CDbl(tabla.Rows(i)(CInt(myTableValores.Rows(indice).Item("IndiceColumna")) + myTableCampos.Rows.Count)) * 100 / CDbl(tabla.Rows(i)(CInt(myTableValores.Rows(indice).Item("IndiceColumna2")) + myTableCampos.Rows.Count)), "##,##0.00")
            Next
            Return tabla
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Removes value row indice and every %, Acumulado or % de row depending on it, directly or
    ''' through another removed row, then renumbers surviving references. Recursive calls pass
    ''' borrar False, so they only collect indexes in myListValoresBorrar and adjust references.
    ''' Only the outer call deletes, and it waits until the For Each ends, since removing rows
    ''' mid-enumeration breaks the enumerator.
    ''' </summary>
    Private Sub ActualizarFuncionesCascada(ByVal indice As Integer, Optional ByVal borrar As Boolean = True)
        Dim myrow As DataRow
        Dim i As Integer
        Try
            myListValoresBorrar.Add(indice)
            For Each myrow In myTableValores.Rows

                If myrow("Funcion").ToString = "%" OrElse myrow("Funcion").ToString = "Acumulado" Then 'es porcentaje o acumulado
                    If CInt(myrow("IndiceColumna")) = indice Then 'es la columna que borramos
                        ' A dependent row is marked the same way, and the recursion cascades to
                        ' the rows that depend on it.
                        ActualizarFuncionesCascada(myTableValores.Rows.IndexOf(myrow), False)
                    ElseIf CInt(myrow("IndiceColumna")) > indice Then
                        ' Once the marked row is deleted, every later value row moves up one
                        ' position, so references past it drop by one. Example: removing 2 turns a
                        ' reference to 4 into 3.
                        myrow("IndiceColumna") = CInt(myrow("IndiceColumna")) - 1
                    End If
                End If

                ' % de has two references: the row goes if either points at the removed index,
                ' otherwise each is renumbered on its own.
                If myrow("Funcion").ToString = "% de" Then 'es porcentaje de
                    If CInt(myrow("IndiceColumna")) = indice OrElse CInt(myrow("IndiceColumna2")) = indice Then 'es la columna que borramos o la otra
                        ActualizarFuncionesCascada(myTableValores.Rows.IndexOf(myrow), False)
                    Else
                        If CInt(myrow("IndiceColumna")) > indice Then
                            myrow("IndiceColumna") = CInt(myrow("IndiceColumna")) - 1
                        End If
                        If CInt(myrow("IndiceColumna2")) > indice Then
                            myrow("IndiceColumna2") = CInt(myrow("IndiceColumna2")) - 1
                        End If
                    End If
                End If
            Next
            If borrar = True Then
                'recorremos al reves para borrar
                myListValoresBorrar.Sort()

                ' Deletion runs from the highest marked index down, so removing one row never
                ' shifts an index still waiting in the sorted list. Example: with marks 1 and 3,
                ' row 3 goes first and row 1 keeps its position.
                For i = myTableValores.Rows.Count - 1 To 0 Step -1
                    If i = myListValoresBorrar(myListValoresBorrar.Count - 1) Then
                        'borramos
                        myTableValores.Rows.RemoveAt(i)
                        myListValoresBorrar.RemoveAt(myListValoresBorrar.Count - 1)
                        ' Leaving as soon as the list is empty stops the next pass from reading
                        ' item Count - 1 of an empty list.
                        If myListValoresBorrar.Count = 0 Then
                            Exit For
                        End If
                    End If
                Next

                ' The list is a field shared across calls; clearing it leaves it empty even if
                ' some marked index was never matched in the loop.
                myListValoresBorrar.Clear()

            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Moves references up by one for value rows after iIndiceValorSeleccionado whose IndiceColumna
    ''' or IndiceColumna2 point past that index, the counterpart of the decrement in
    ''' ActualizarFuncionesCascada, then recalculates. Rows at or before the selection are not
    ''' examined, and DBNull references are skipped. Example: with the selection at 2, a reference
    ''' to 3 becomes 4 and one to 2 stays.
    ''' </summary>
    Private Sub ActualizarGridFunciones()
        Dim i As Integer
        For i = iIndiceValorSeleccionado + 1 To myTableValores.Rows.Count - 1
            If Not IsDBNull(myTableValores.Rows(i).Item("IndiceColumna")) Then
                If CInt(myTableValores.Rows(i).Item("IndiceColumna")) > iIndiceValorSeleccionado Then
                    myTableValores.Rows(i).Item("IndiceColumna") = CInt(myTableValores.Rows(i).Item("IndiceColumna")) + 1
                End If
            End If
            If Not IsDBNull(myTableValores.Rows(i).Item("IndiceColumna2")) Then
                If CInt(myTableValores.Rows(i).Item("IndiceColumna2")) > iIndiceValorSeleccionado Then
                    myTableValores.Rows(i).Item("IndiceColumna2") = CInt(myTableValores.Rows(i).Item("IndiceColumna2")) + 1
                End If
            End If
        Next
        RecalculaResultados()

    End Sub
    ''' <summary>
    ''' Removes sCampoValor from uxlstValores only once value rows for that field use all four of
    ''' Suma, Máximo, Mínimo and Media. Any other Funcion is ignored, and if one of the four is
    ''' missing, the list is left unchanged.
    ''' </summary>
    Private Sub CompruebaVisiblesFunciones(ByVal sCampoValor As String)
        Dim myrow As DataRow
        Dim bSuma As Boolean
        Dim bMedia As Boolean
        Dim bMin As Boolean
        Dim bMax As Boolean
        Dim sFuncion As String
        Try

            For Each myrow In myTableValores.Rows
                If myrow("CampoValor").ToString = sCampoValor Then
                    sFuncion = CStr(myrow("Funcion"))
                    Select Case sFuncion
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
            If bSuma = True Then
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
    ''' A field row counts when the text of Campo before its first parenthesis equals sCampo. The
    ''' field leaves uxlstCampos only once its Fecha values cover Días, Meses and Años.
    ''' </summary>
    Private Sub CompruebaVisiblesFechas(ByVal sCampo As String)
        Dim myrow As DataRow
        Dim bDias As Boolean
        Dim bMeses As Boolean
        Dim bAños As Boolean
        Dim sFuncion As String
        Try

            For Each myrow In myTableCampos.Rows
                ' The InStr > 0 test comes first, and AndAlso stops there, so Mid never gets a
                ' length of -1 for a Campo without a parenthesis. Example: Alta(Meses) gives the
                ' prefix Alta.
                If InStr(myrow("Campo").ToString, "(") > 0 AndAlso Mid(myrow("Campo").ToString, 1, InStr(myrow("Campo").ToString, "(") - 1) = sCampo Then
                    sFuncion = myrow("Fecha").ToString
                    Select Case sFuncion
                        Case "Días"
                            bDias = True
                        Case "Meses"
                            bMeses = True
                        Case "Años"
                            bAños = True
                    End Select
                End If
            Next
            If bDias Then
                If bMeses Then
                    If bAños Then
                        uxlstCampos.Items.RemoveByKey(sCampo)
                    End If
                End If
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

#Region "Exportaciones"
    ''' <summary>
    ''' Loads the export table, then picks the format from uxcmbTipoArchivo: 1 writes tab-separated
    ''' text and 2 writes CSV, both asking for a path and opening the file. An empty selection
    ''' becomes 0 and, like any other value, exports nothing.
    ''' </summary>
    Private Sub uxbtnExportar_Click(sender As System.Object, e As System.EventArgs) Handles uxbtnExportar.Click
        Try
            CargarDataTableExportar()
            Select Case CInt(IsNullOrNothing(uxcmbTipoArchivo.Valor, 0))
                Case 1 : ExportarATxt(True, True)
                Case 2 : ExportarACsv(True, True)
            End Select
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Writes myDataTableExportar as semicolon-separated lines under a header of column names.
    ''' Returns the file path, or an empty string when there is no data, the user cancels or writing
    ''' fails; failures are shown in a message box rather than logged.
    ''' </summary>
    Private Function ExportarACsv(ByVal preguntarRuta As Boolean, ByVal abrir As Boolean) As String
        Try
            Dim sLinea As String = String.Empty
            Dim sRuta As String
            If DataTableGeneral Is Nothing Then
                MsgBox("No existen datos para exportar.", MsgBoxStyle.Exclamation, "Exportar a CSV")
                Return String.Empty
            End If
            'SI es nulo el mydatatableepxortat obtenemos los datos del grid
            If myDataTableExportar Is Nothing Then
                ' DefaultView.ToTable copies only the rows the view exposes, in its sort order, so
                ' the export follows the grid's filter and sort. A table already assigned is used
                ' as is and kept for later calls.
                Dim myView As DataView = DataTableGeneral.DefaultView
                myDataTableExportar = myView.ToTable()

            End If
            If myDataTableExportar.Rows.Count = 0 Then
                MsgBox("No existen datos para exportar.", MsgBoxStyle.Exclamation, "Exportar a CSV")
                Return String.Empty
            End If

            If preguntarRuta Then
                sRuta = GLOBAL_Ruta & "\"
                Dim dlg As New SaveFileDialog
                dlg.FileName = String.Empty
                ' The loop runs at most once: Cancel and an empty name both return, and any chosen
                ' name ends it.
                While dlg.FileName = String.Empty
                    With dlg
                        .Title = "Seleccione un nombre de archivo de exportación."
                        .Filter = "Archivos CSV (*.csv)|*.csv"
                        .InitialDirectory = sRuta
                        .FileName = "exportacion" & GeneraNombreArchivo() & ".csv"
                        If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
                            Return String.Empty
                        End If
                    End With
                    If dlg.FileName = String.Empty Then
                        MsgBox("Debe introducir un nombre de archivo válido, por favor repita la operación.", MsgBoxStyle.Exclamation, "Exportar a CSV")
                        Return String.Empty
                    End If
                End While
                sRuta = dlg.FileName
            Else
                ' Without a prompt, the file goes to the temporary folder under a generated name,
                ' and only the returned path locates it.
                sRuta = CogerCarpetaTemporalGalvara() & "\" & "exportacion" & GeneraNombreArchivo() & ".csv"
            End If

            ' Append False overwrites any existing file of that name.
            Using archivo As New System.IO.StreamWriter(sRuta, False, System.Text.Encoding.Default)

            archivo.Flush()
            Dim iCont As Integer
            For iCont = 0 To myDataTableExportar.Columns.Count - 1
                sLinea = sLinea & myDataTableExportar.Columns(iCont).ColumnName & ";"
            Next
            ' Mid drops the trailing separator. With no columns the length would be -1, so Mid
            ' throws and the Catch shows the error box.
            sLinea = Mid(sLinea, 1, sLinea.Length - 1)
            archivo.WriteLine(sLinea)
            Dim sTexto As String
            For iCont = 0 To myDataTableExportar.Rows.Count - 1
                sLinea = String.Empty
                For j As Integer = 0 To myDataTableExportar.Columns.Count - 1
                    If IsNothing(myDataTableExportar.Rows(iCont).Item(j)) Then
                        sLinea = sLinea & ";"
                    Else
                        ' Semicolons become dots so a value cannot split into extra fields, line
                        ' breaks become spaces so each record stays on one line, and quotes become
                        ' spaces. CRLF is replaced before lone CR and LF, so a Windows line break
                        ' yields one space, not two. Example: a;b, CRLF, c becomes a.b c.
                        sTexto = Trim(Replace(Replace(Replace(Replace(Replace(CogeTextoSinNulos(myDataTableExportar.Rows(iCont).Item(j)), ";", "."), vbCrLf, " "), vbCr, " "), vbLf, " "), Chr(34), " "))
                        sLinea = sLinea & sTexto & ";"
                    End If
                Next
                sLinea = Mid(sLinea, 1, sLinea.Length - 1)
                archivo.WriteLine(sLinea)
            Next
            archivo.Close()
            archivo.Dispose()
            End Using
            ' UseShellExecute opens the file in the program associated with its extension; Dispose
            ' frees only the Process object and leaves that program running.
            If abrir = True Then
                Dim p As New System.Diagnostics.Process
                p.StartInfo.FileName = sRuta
                p.StartInfo.CreateNoWindow = True
                p.StartInfo.ErrorDialog = True
                p.StartInfo.UseShellExecute = True
                p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                WindowsAPI.PrepararAperturaConProgramaAsociado(p.StartInfo)
                p.Start()
                p.Dispose()
            End If
            Return sRuta
        Catch ex As Exception
            MsgBox("Se ha producido un error al intentar exportar los datos." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Exportar a CSV")
            Return String.Empty
        End Try
    End Function


    ''' <summary>
    ''' Rutina que permite exportar un datatable a txt
    ''' </summary>
    ''' <param name="preguntarRuta">si preguntamos o no por la ruta</param>
    ''' <param name="abrir">Si queremos abri el archivo generado</param>
    ''' <returns>Estring con la ruta del archivo generado</returns>
    Private Function ExportarATxt(ByVal preguntarRuta As Boolean, ByVal abrir As Boolean) As String
        Try
            Dim sLinea As String = String.Empty
            Dim sRuta As String


            ' Same checks, path choice, return values and opening as ExportarACsv, but with tab as
            ' the separator.
            If DataTableGeneral Is Nothing Then
                MsgBox("En el grid actual no existen datos para exportar.", MsgBoxStyle.Exclamation, "Exportar a TXT")
                Return String.Empty
            End If
            'SI es nulo el mydatatableepxortat obtenemos los datos del grid
            If myDataTableExportar Is Nothing Then
                Dim myView As DataView = DataTableGeneral.DefaultView
                myDataTableExportar = myView.ToTable()

            End If
            If myDataTableExportar.Rows.Count = 0 Then
                MsgBox("En el grid actual no existen datos para exportar.", MsgBoxStyle.Exclamation, "Exportar a TXT")
                Return String.Empty
            End If

            If preguntarRuta Then
                sRuta = GLOBAL_Ruta & "\"
                Dim dlg As New SaveFileDialog
                dlg.FileName = String.Empty
                While dlg.FileName = String.Empty
                    With dlg
                        .Title = "Seleccione un nombre de archivo de exportación."
                        .Filter = "Archivos de texto (*.txt)|*.txt"
                        .InitialDirectory = sRuta
                        .FileName = "exportacion" & GeneraNombreArchivo() & ".txt"
                        If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
                            Return String.Empty
                        End If
                    End With
                    If dlg.FileName = String.Empty Then
                        MsgBox("Debe introducir un nombre de archivo válido, por favor repita la operación.", MsgBoxStyle.Exclamation, "Exportar a TXT")
                        Return String.Empty
                    End If
                End While
                sRuta = dlg.FileName
            Else
                sRuta = CogerCarpetaTemporalGalvara() & "\" & "exportacion" & GeneraNombreArchivo() & ".txt"
            End If

            Using archivo As New System.IO.StreamWriter(sRuta, False, System.Text.Encoding.Default)

            archivo.Flush()
            Dim x As Integer
            For x = 0 To myDataTableExportar.Columns.Count - 1
                sLinea = sLinea & myDataTableExportar.Columns(x).ColumnName & Chr(9)
            Next
            sLinea = Mid(sLinea, 1, sLinea.Length - 1)
            archivo.WriteLine(sLinea)
            Dim i As Integer
            For x = 0 To myDataTableExportar.Rows.Count - 1
                sLinea = String.Empty
                For i = 0 To myDataTableExportar.Columns.Count - 1
                    If IsNothing(myDataTableExportar.Rows(x).Item(i)) Then
                        sLinea = sLinea & Chr(9)
                    Else
                        ' Tabs inside a value become dots, the counterpart of the semicolon
                        ' replacement in the CSV export, so a value never adds a column.
                        Dim sTexto As String = Trim(Replace(Replace(Replace(Replace(Replace(CogeTextoSinNulos(myDataTableExportar.Rows(x).Item(i)), Chr(9), "."), vbCrLf, " "), vbCr, " "), vbLf, " "), Chr(34), " "))
                        sLinea = sLinea & sTexto & Chr(9)
                    End If
                Next
                sLinea = Mid(sLinea, 1, sLinea.Length - 1)
                archivo.WriteLine(sLinea)
            Next
            archivo.Close()
            archivo.Dispose()
            End Using
            If abrir = True Then
                Dim p As New System.Diagnostics.Process
                p.StartInfo.FileName = sRuta
                p.StartInfo.CreateNoWindow = True
                p.StartInfo.ErrorDialog = True
                p.StartInfo.UseShellExecute = True
                p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                WindowsAPI.PrepararAperturaConProgramaAsociado(p.StartInfo)
                p.Start()
                p.Dispose()
            End If
            Return sRuta
        Catch ex As Exception
            MsgBox("Se ha producido un error al intentar exportar los datos." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Exportar a TXT")
            Return String.Empty
        End Try
    End Function

#End Region

End Class
