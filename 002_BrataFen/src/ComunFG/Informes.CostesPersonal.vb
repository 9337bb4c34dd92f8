' Reads a personnel-cost spreadsheet through late-bound Excel automation and merges its rows into
' an in-memory table keyed by tax ID, year and month. It then writes each employee's monthly
' salary figures to the database through stored procedures. In the spreadsheet phase, a DataTable
' is filled whose column indexes mirror the sheet's column numbers, and the Excel objects are
' closed and released before any database call. In the database phase, only rows matching the
' period of the import record are kept; salary records are inserted, or updated after the user
' confirms, and the import record is finally flagged as imported.
Imports System.Drawing.Printing
Imports System.Xml.XPath

Imports Recursos.Comun.Impresiones
Imports Recursos.Comun.Datos
Imports Recursos.Creacion


Namespace ComunFG
Partial Public Class Informes

    'Columnas de la hoja de costes de personal
    Public Enum ColsPersonal
        ''' <summary>
        ''' Values are 1-based sheet column numbers and double as DataTable column indexes, because
        ''' the table is built with one extra column so that index i lines up with sheet column i.
        ''' </summary>
        NIF = 5
        ANO = 6
        MES = 7
    End Enum

#Region "Importar"

    ''' <summary>
    ''' Only Ruta (the workbook path) and Id (the import record key) are read from the document
    ''' manager. Any exception is logged rather than rethrown, so the caller gets no failure signal.
    ''' </summary>
    Public Shared Sub ImportarCostesPersonal(ByRef gestorDocumentos As GestorDocumentos)

        Try
            Dim datosForm As New DataTable

            ' CreateObject gives late binding, so every member call on these objects is resolved
            ' at run time, and a misspelled member fails only when that line executes.
            Dim excel = CreateObject("Excel.Application")
            Dim workBooks = excel.Workbooks
            Dim workBook = workBooks.Open(gestorDocumentos.Ruta)
            Dim workSheets = workBook.Worksheets
            Dim workSheet = workSheets(1)
            ' The sheet must use exactly 28 columns because fixed column numbers 5 to 28 are read
            ' later. On a mismatch the workbook is closed unsaved, Excel quits and each COM
            ' reference is released before returning.
            If workSheet.UsedRange.Columns.Count <> 28 Then
                MsgBox("Formato de importación no válido, faltan columnas de datos.", MsgBoxStyle.Exclamation)
                workBook.close(False, Nothing, False)
                excel.Quit()
                If System.Runtime.InteropServices.Marshal.IsComObject(workSheet) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(workSheet)
                If System.Runtime.InteropServices.Marshal.IsComObject(workSheets) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(workSheets)
                If System.Runtime.InteropServices.Marshal.IsComObject(workBook) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(workBook)
                If System.Runtime.InteropServices.Marshal.IsComObject(workBooks) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(workBooks)
                If System.Runtime.InteropServices.Marshal.IsComObject(excel) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(excel)
                Return
            End If

            ' Count + 1 columns (29 for a valid sheet) are created so that index 0 stays unused
            ' and indexes 1 to 28 match the sheet columns.
            For i As Integer = 1 To workSheet.UsedRange.Columns.Count + 1
                datosForm.Columns.Add()
            Next
            ' Rows whose tax ID is empty or whose year or month is not numeric are skipped, which
            ' drops header and blank lines without needing to know where the data starts.
            For j As Integer = 1 To workSheet.UsedRange.Rows.Count
                If Not String.IsNullOrEmpty(workSheet.cells(j, ColsPersonal.NIF).value) Then
                    If IsNumeric(workSheet.cells(j, ColsPersonal.ANO).value) Then
                        If IsNumeric(workSheet.cells(j, ColsPersonal.MES).value) Then
                            Dim fila As DataRow = Nothing
                            ' A linear search looks for a row already holding the same tax ID,
                            ' year and month. The merge below keeps keys unique, so at most one
                            ' row matches.
                            For Each dr As DataRow In datosForm.Rows
                                If workSheet.cells(j, ColsPersonal.NIF).value.Equals(dr.Item(ColsPersonal.NIF)) Then
                                    If CInt(workSheet.cells(j, ColsPersonal.ANO).value) = CInt(dr.Item(ColsPersonal.ANO)) Then
                                        If CInt(workSheet.cells(j, ColsPersonal.MES).value) = CInt(dr.Item(ColsPersonal.MES)) Then
                                            fila = dr
                                        End If
                                    End If
                                End If
                            Next
                            ' The first occurrence of a key creates a new row, and later
                            ' occurrences merge into it.
                            If fila Is Nothing Then
                                fila = datosForm.NewRow
                                datosForm.Rows.Add(fila)
                            End If
                            ' Columns 1 to 18 are overwritten, so the last sheet row for a key
                            ' supplies them, while columns 19 to 28 accumulate. For example, two
                            ' rows for the same employee and month with 1200 and 300 in column 22
                            ' leave 1500.
                            For i As Integer = 1 To workSheet.UsedRange.Columns.Count
                                If i >= 19 Then
                                    ' On the first row for a key the cell is DBNull, so the value
                                    ' is assigned instead of added; an empty cell keeps the sum so far.
                                    If fila(i) IsNot DBNull.Value AndAlso IsNumeric(workSheet.cells(j, i).value) Then
                                        fila(i) += CDec(workSheet.cells(j, i).value)
                                    ElseIf workSheet.cells(j, i).value IsNot Nothing Then
                                        fila(i) = workSheet.cells(j, i).value
                                    End If
                                Else
                                    fila(i) = workSheet.cells(j, i).value
                                End If
                            Next
                        End If
                    End If
                End If
            Next

            excel.DisplayAlerts = True

            workBook.close(False, Nothing, False)
            excel.Quit()

            If System.Runtime.InteropServices.Marshal.IsComObject(workSheet) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(workSheet)
            If System.Runtime.InteropServices.Marshal.IsComObject(workSheets) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(workSheets)
            If System.Runtime.InteropServices.Marshal.IsComObject(workBook) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(workBook)
            If System.Runtime.InteropServices.Marshal.IsComObject(workBooks) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(workBooks)
            If System.Runtime.InteropServices.Marshal.IsComObject(excel) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(excel)
            workSheet = Nothing
            workSheets = Nothing
            workBook = Nothing
            workBooks = Nothing
            excel = Nothing
            ' Collecting and waiting for finalizers twice lets the runtime callable wrappers
            ' finish releasing, so the Excel process can exit.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()

            ' The import record supplies the period (Año, Mes), the company, and the description
            ' that is reused when marking the record as imported.
            Dim drDatosImportacion = SelectRegistro("up_fx_ImportacionCostePersonal_Select", "@Id", gestorDocumentos.Id)

            Dim p As New GestorParametros
            Dim dr2 As DataRow
            Dim drSalario As DataRow

            ' Only rows for the import record's year and month are written, and rows for other
            ' periods in the sheet are ignored.
            For Each dr As DataRow In datosForm.Rows
                If CInt(dr(ColsPersonal.ANO)) = CInt(drDatosImportacion.Item("Año")) Then
                    If CInt(dr(ColsPersonal.MES)) = CInt(drDatosImportacion.Item("Mes")) Then
                        p.Clear()
                        p.Add("@Nif", dr(ColsPersonal.NIF))
                        p.Add("@IdSociedad", drDatosImportacion.Item("IdSociedad"))
                        ' Employees are matched by tax ID within the record's company, and a tax
                        ' ID with no match is skipped without notice.
                        dr2 = SelectRegistro("up_fx_Personal_Select", p)
                        If dr2 IsNot Nothing Then
                            Dim IdPersonal = CInt(dr2.Item("IdPersonal"))

                            p.Clear()
                            p.Add("@IdPersonal", IdPersonal)
                            p.Add("@Año", dr(ColsPersonal.ANO))
                            p.Add("@Mes", dr(ColsPersonal.MES))
                            ' The existing salary for this employee and period is fetched before
                            ' the write parameters are built, and it decides between insert and
                            ' update.
                            drSalario = SelectRegistro("up_fx_PersonalSalarios_Select", p)

                            p.Clear()
                            p.Add("@IdPersonal", IdPersonal)
                            ' Each amount parameter is added only when its merged column is
                            ' numeric, so an empty column leaves that parameter out of the call.
                            If IsNumeric(dr(22)) Then p.Add("@Salariobruto", CDec(dr(22)))
                            If IsNumeric(dr(26)) Then p.Add("@Segsocempresa", CDec(dr(26)))
                            If IsNumeric(dr(27)) Then p.Add("@Segsoctrabajador", CDec(dr(27)))
                            If IsNumeric(dr(25)) Then p.Add("@Irpf", CDec(dr(25)))
                            ' Other deductions are column 20 plus column 21, e.g. 30 + 15 = 45; an empty
                            ' column 21 counts as 0.
                            If IsNumeric(dr(20)) Then p.Add("@Otrosdescuentos", CDec(dr(20)) + If(IsNumeric(dr(21)), CDec(dr(21)), 0))
                            If IsNumeric(dr(23)) Then p.Add("@Liquidopercibir", CDec(dr(23)))
                            ' Benefits are always sent as zero, and no sheet column feeds them.
                            p.Add("@Prestaciones", 0)
                            If IsNumeric(dr(24)) Then p.Add("@Bonificacionss", CDec(dr(24)))

                            ' The date is the last day of the period, built as day/month/year
                            ' text; for example, month 4 gives "30/4/" followed by the year. CDate
                            ' parses this text with the current culture, so it reads as intended
                            ' only where the day comes first.
                            p.Add("@Fecha", CDate(DateTime.DaysInMonth(dr(ColsPersonal.ANO), dr(ColsPersonal.MES)) & "/" & dr(ColsPersonal.MES) & "/" & dr(ColsPersonal.ANO)))

                            ' With no existing salary a new one is inserted and its new id is
                            ' returned through the output parameter. Otherwise the user is asked
                            ' for each employee, and answering No leaves the stored salary
                            ' untouched.
                            If drSalario Is Nothing Then
                                p.Add("@IdPersonalSalario", 0, ParameterDirection.Output)
                                Execute("up_fx_PersonalSalarios_Insert", p)
                            Else
                                If MsgBox("Atención. Ya existen salario introducido para " & dr2.Item("Nombre") & " en este período." & vbCrLf & "¿Continuar sobreescribiendo el salario existente?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                    p.Add("@IdPersonalSalario", drSalario("IdSalarioPersonal"))
                                    Execute("up_fx_PersonalSalarios_Update", p)
                                End If
                            End If
                        End If
                    End If
                End If
            Next

            'marco el documento en el gestor como importado
            p.Clear()
            ' This runs after the loop regardless of how many salaries were written, skipped or
            ' declined, and passes the record's own fields back unchanged apart from the imported
            ' flag.
            p.Add("@Id", drDatosImportacion.Item("Id"))
            p.Add("@IdSociedad", drDatosImportacion.Item("IdSociedad"))
            p.Add("@Año", drDatosImportacion.Item("Año"))
            p.Add("@Mes", drDatosImportacion.Item("Mes"))
            p.Add("@Descripcion", drDatosImportacion.Item("Descripcion"))
            p.Add("@Importado", 1)
            Execute("up_fx_ImportacionCostePersonal_Update", p)

        Catch exc As Exception
            ' Errors from Excel, value conversion or the database all end here and are only
            ' logged.
            Recursos.Comun.ControlErrores.LogModulo(exc)
        End Try

    End Sub

#End Region

End Class
End Namespace
