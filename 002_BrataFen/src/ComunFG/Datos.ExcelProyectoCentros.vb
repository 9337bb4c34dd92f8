' Builds a detailed Excel workbook for one centre project by late-binding to Excel through COM and
' filling its first worksheet from a single stored-procedure result. The result mixes rows tagged
' by a Nivel column, and each block is drawn by filtering that table. Nivel 0 rows feed a
' 19-column course table, Nivel 1 rows feed a work-centre table, and Nivel 2 rows feed an
' applicant table. The same Nivel 3 rows are written beneath each table, in its numeric columns
' only. A single Fila counter carries the write position from block to block, so the blocks must
' be drawn in this order. The workbook is shown to the user and never saved. Errors are logged,
' and the COM references are released in the Finally block.
Imports Recursos.Comun
Imports Recursos.Comun.HC
Imports Recursos.Comun.Estructura
Imports Recursos.Comun.Excel
Imports System.Drawing

Namespace ComunFG
Partial Public Class Datos

#Region "Desarrollo de Curso"


    ''' <summary>
    ''' Takes the project-centre id as the only parameter of the query and returns nothing. The
    ''' output is a visible, unsaved Excel window, or only a logged error if anything fails.
    ''' </summary>
    Public Shared Sub GenerarExcelProyectoCentroDetalladoCentros(ByVal idProyectoCentro As Integer)


        Dim DTCentros As DataTable
        Dim FilaCabecera As Integer
        Dim Fila As Integer
        ' Declared As Object, so every Excel member below is resolved at run time through late
        ' binding rather than a compile-time interop reference. This requires Option Strict Off,
        ' and a misspelt member fails only at run time, which lands in the Catch.
        Dim Excel, libro, Hoja As Object

        ' Cleared before the Try so the Finally block can reset them even when the query or
        ' CreateObject throws first.
        Excel = Nothing
        libro = Nothing
        Hoja = Nothing
        Try
            ' Returns rows of every Nivel in one table. The later DataTable.Select filters split
            ' them into blocks in memory without further database calls.
            DTCentros = Recursos.Comun.Datos.Select("up_fx_ProyectosCentros_Select_Alta_ExcellCentros", "@IdProyectoCentro", idProyectoCentro)

            'nos colocamos sobre el libro
            Excel = CreateObject("Excel.Application")
            ' Adds a new workbook with the default sheets, and only the first worksheet is written
            ' to.
            libro = Excel.Workbooks.Add
            'nos colocamos sobre la hoja
            Hoja = libro.Worksheets(1)

            ' The title is written only when rows exist, and the project number is read from the
            ' first row alone. With no rows the sheet still gets all three header rows and is
            ' shown empty.
            If DTCentros.Rows.Count > 0 Then
                Hoja.cells(1, 1).value = "Excel detallada"
                Hoja.cells(1, 2).value = "Nº Proyecto " + DTCentros.Rows(0)("NumeroProyecto").ToString

            End If

            'inicializamos el valo de la fila
            Fila = 3

            'obtenemos el número de fila en la cúal estermos
            FilaCabecera = Fila
            ' The first header sits in row 3, leaving row 2 blank under the title. These 19
            ' columns set the sheet's full width, which the column sizing at the end relies on.
            Hoja.cells(Fila, 1).value = "Cod."
            Hoja.cells(Fila, 2).value = "Certificado"
            Hoja.cells(Fila, 3).value = "CIF"
            Hoja.cells(Fila, 4).value = "Censo"
            Hoja.cells(Fila, 5).value = "Nº censo"
            Hoja.cells(Fila, 6).value = "CC.AA."
            Hoja.cells(Fila, 7).value = "H. Cert."
            Hoja.cells(Fila, 8).value = "H. Teór."
            Hoja.cells(Fila, 9).value = "H. Prác."
            Hoja.cells(Fila, 10).value = "Mód. Eco."
            Hoja.cells(Fila, 11).value = "Coste H.Alu Baja"
            Hoja.cells(Fila, 12).value = "Coste Alumno"
            Hoja.cells(Fila, 13).value = "N.Al. Ocup."
            Hoja.cells(Fila, 14).value = "N.Al. Desemp."
            Hoja.cells(Fila, 15).value = "N.Al. Total"
            Hoja.cells(Fila, 16).value = "Euros"
            Hoja.cells(Fila, 17).value = "N.Docentes"
            Hoja.cells(Fila, 18).value = "% Financiación"
            Hoja.cells(Fila, 19).value = "Consultor"

            ' Every bordered cell in the sheet uses these same BorderAround arguments, so a style
            ' change has to be repeated at each call.
            Hoja.cells(Fila, 1).BorderAround(1, 3)
            Hoja.cells(Fila, 2).BorderAround(1, 3)
            Hoja.cells(Fila, 3).BorderAround(1, 3)
            Hoja.cells(Fila, 4).BorderAround(1, 3)
            Hoja.cells(Fila, 5).BorderAround(1, 3)
            Hoja.cells(Fila, 6).BorderAround(1, 3)
            Hoja.cells(Fila, 7).BorderAround(1, 3)
            Hoja.cells(Fila, 8).BorderAround(1, 3)
            Hoja.cells(Fila, 9).BorderAround(1, 3)
            Hoja.cells(Fila, 10).BorderAround(1, 3)
            Hoja.cells(Fila, 11).BorderAround(1, 3)
            Hoja.cells(Fila, 12).BorderAround(1, 3)
            Hoja.cells(Fila, 13).BorderAround(1, 3)
            Hoja.cells(Fila, 14).BorderAround(1, 3)
            Hoja.cells(Fila, 15).BorderAround(1, 3)
            Hoja.cells(Fila, 16).BorderAround(1, 3)
            Hoja.cells(Fila, 17).BorderAround(1, 3)
            Hoja.cells(Fila, 18).BorderAround(1, 3)
            Hoja.cells(Fila, 19).BorderAround(1, 3)


            'color para las CELDAS
            'la cabezera
            Hoja.Range(Hoja.cells(Fila, 1), Hoja.cells(Fila, 19)).Interior.Color = Color.LightGray.ToArgb
            'aumentamos en +1, la fila activa, la seccion
            Fila += 1

            ' Each Nivel 0 row becomes one line of the course table. The column order here must
            ' match the 19 headers written above.
            For Each drCentros As DataRow In DTCentros.Select("Nivel=0")
                Hoja.cells(Fila, 1).value = drCentros("CodigoEspecialidad")
                Hoja.cells(Fila, 2).value = drCentros("Especialidad")
                Hoja.cells(Fila, 3).value = drCentros("DocumentoCentro")
                Hoja.cells(Fila, 4).value = drCentros("CentroTrabajo")
                Hoja.cells(Fila, 5).value = drCentros("CodigoCentro")
                Hoja.cells(Fila, 6).value = drCentros("ComunidadAutonoma")
                Hoja.cells(Fila, 7).value = drCentros("HorasCertificado")
                Hoja.cells(Fila, 8).value = drCentros("HorasTeoricas")
                Hoja.cells(Fila, 9).value = drCentros("HorasModuloPracticas")
                ' NumberFormat is applied before the value so the cell shows as currency with
                ' thousands grouping and two decimals. For example, 1234.5 displays as 1,234.50 €
                ' in an English-separator locale.
                Hoja.cells(Fila, 10).NumberFormat = "#,##0.00 €"
                Hoja.cells(Fila, 10).value = drCentros("ModuloPresencial")
                Hoja.cells(Fila, 11).NumberFormat = "#,##0.00 €"
                Hoja.cells(Fila, 11).value = drCentros("CosteHoraAlumnoBaja")
                Hoja.cells(Fila, 12).NumberFormat = "#,##0.00 €"
                Hoja.cells(Fila, 12).value = drCentros("CosteAlumno")
                Hoja.cells(Fila, 13).value = drCentros("NumeroAlumnosOcupados")
                Hoja.cells(Fila, 14).value = drCentros("NumeroAlumnosDesempleados")
                Hoja.cells(Fila, 15).value = drCentros("NumeroAlumnosProyecto")
                Hoja.cells(Fila, 16).NumberFormat = "#,##0.00 €"
                Hoja.cells(Fila, 16).value = drCentros("Euros")
                Hoja.cells(Fila, 17).value = drCentros("NumeroDocentes")
                Hoja.cells(Fila, 18).value = drCentros("PorcentajeFinanciacion")
                Hoja.cells(Fila, 19).value = drCentros("Consultor")


                Hoja.cells(Fila, 1).BorderAround(1, 3)
                Hoja.cells(Fila, 2).BorderAround(1, 3)
                Hoja.cells(Fila, 3).BorderAround(1, 3)
                Hoja.cells(Fila, 4).BorderAround(1, 3)
                Hoja.cells(Fila, 5).BorderAround(1, 3)
                Hoja.cells(Fila, 6).BorderAround(1, 3)
                Hoja.cells(Fila, 7).BorderAround(1, 3)
                Hoja.cells(Fila, 8).BorderAround(1, 3)
                Hoja.cells(Fila, 9).BorderAround(1, 3)
                Hoja.cells(Fila, 10).BorderAround(1, 3)
                Hoja.cells(Fila, 11).BorderAround(1, 3)
                Hoja.cells(Fila, 12).BorderAround(1, 3)
                Hoja.cells(Fila, 13).BorderAround(1, 3)
                Hoja.cells(Fila, 14).BorderAround(1, 3)
                Hoja.cells(Fila, 15).BorderAround(1, 3)
                Hoja.cells(Fila, 16).BorderAround(1, 3)
                Hoja.cells(Fila, 17).BorderAround(1, 3)
                Hoja.cells(Fila, 18).BorderAround(1, 3)
                Hoja.cells(Fila, 19).BorderAround(1, 3)

                'aumentamos en +1, la fila activa, la seccion
                Fila += 1
            Next

            ' Nivel 3 rows follow the last course row with no blank line. They fill only columns
            ' 13 to 17, so they line up under the student-count, Euros and teacher headers of the
            ' first table.
            For Each drCentros As DataRow In DTCentros.Select("Nivel=3")
                Hoja.cells(Fila, 13).value = drCentros("NumeroAlumnosOcupados")
                Hoja.cells(Fila, 14).value = drCentros("NumeroAlumnosDesempleados")
                Hoja.cells(Fila, 15).value = drCentros("NumeroAlumnosProyecto")
                Hoja.cells(Fila, 16).NumberFormat = "#,##0.00 €"
                Hoja.cells(Fila, 16).value = drCentros("Euros")
                Hoja.cells(Fila, 17).value = drCentros("NumeroDocentes")

                Hoja.cells(Fila, 13).BorderAround(1, 3)
                Hoja.cells(Fila, 14).BorderAround(1, 3)
                Hoja.cells(Fila, 15).BorderAround(1, 3)
                Hoja.cells(Fila, 16).BorderAround(1, 3)
                Hoja.cells(Fila, 17).BorderAround(1, 3)
                'aumentamos en +1, la fila activa, la seccion
                Fila += 1
            Next
            'aumentamos en +1, la fila activa
            'Dejar una fila de separación
            Fila += 1
            '***CABECERA DEL DESCRIPTOR***


            FilaCabecera = Fila
            ' The second table starts at column 4, so the work-centre name and code fall under the
            ' Censo and Nº censo columns of the first table. Columns 1 to 3 stay empty.
            Hoja.cells(Fila, 4).value = "Censo"
            Hoja.cells(Fila, 5).value = "Nº censo"
            Hoja.cells(Fila, 6).value = "Provincia"
            Hoja.cells(Fila, 7).value = "Plantilla media"
            Hoja.cells(Fila, 8).value = "Capac. Economica"
            Hoja.cells(Fila, 9).value = "Euros"
            Hoja.cells(Fila, 10).value = "N.Docentes"
            Hoja.cells(Fila, 11).value = "% Financiacion"


            Hoja.cells(Fila, 4).BorderAround(1, 3)
            Hoja.cells(Fila, 5).BorderAround(1, 3)
            Hoja.cells(Fila, 6).BorderAround(1, 3)
            Hoja.cells(Fila, 7).BorderAround(1, 3)
            Hoja.cells(Fila, 8).BorderAround(1, 3)
            Hoja.cells(Fila, 9).BorderAround(1, 3)
            Hoja.cells(Fila, 10).BorderAround(1, 3)
            Hoja.cells(Fila, 11).BorderAround(1, 3)

            'color para las CELDAS
            'la cabezera
            Hoja.Range(Hoja.cells(Fila, 4), Hoja.cells(Fila, 11)).Interior.Color = Color.LightGray.ToArgb

            Fila += 1

            ' Each Nivel 1 row becomes one work-centre line, adding province, average staff and
            ' economic capacity that the first table does not show.
            For Each drCentros As DataRow In DTCentros.Select("Nivel=1")

                Hoja.cells(Fila, 4).value = drCentros("CentroTrabajo")
                Hoja.cells(Fila, 5).value = drCentros("CodigoCentro")
                Hoja.cells(Fila, 6).value = drCentros("Provincia")
                Hoja.cells(Fila, 7).value = drCentros("PlantillaMediaAnual")
                Hoja.cells(Fila, 8).NumberFormat = "#,##0.00 €"
                Hoja.cells(Fila, 8).value = drCentros("CapacidadEconomica")
                Hoja.cells(Fila, 9).NumberFormat = "#,##0.00 €"
                Hoja.cells(Fila, 9).value = drCentros("Euros")
                Hoja.cells(Fila, 10).value = drCentros("NumeroDocentes")
                Hoja.cells(Fila, 11).value = drCentros("PorcentajeFinanciacion")

                Hoja.cells(Fila, 4).BorderAround(1, 3)
                Hoja.cells(Fila, 5).BorderAround(1, 3)
                Hoja.cells(Fila, 6).BorderAround(1, 3)
                Hoja.cells(Fila, 7).BorderAround(1, 3)
                Hoja.cells(Fila, 8).BorderAround(1, 3)
                Hoja.cells(Fila, 9).BorderAround(1, 3)
                Hoja.cells(Fila, 10).BorderAround(1, 3)
                Hoja.cells(Fila, 11).BorderAround(1, 3)

                Fila += 1
            Next

            ' The same Nivel 3 rows are read a second time, now written to columns 8 to 10 to sit
            ' under the capacity, Euros and teacher headers of this table.
            For Each drCentros As DataRow In DTCentros.Select("Nivel=3")
                Hoja.cells(Fila, 8).NumberFormat = "#,##0.00 €"
                Hoja.cells(Fila, 8).value = drCentros("CapacidadEconomica")
                Hoja.cells(Fila, 9).NumberFormat = "#,##0.00 €"
                Hoja.cells(Fila, 9).value = drCentros("Euros")
                Hoja.cells(Fila, 10).value = drCentros("NumeroDocentes")

                Hoja.cells(Fila, 8).BorderAround(1, 3)
                Hoja.cells(Fila, 9).BorderAround(1, 3)
                Hoja.cells(Fila, 10).BorderAround(1, 3)

                Fila += 1
            Next

            ' Leaves one blank row before the third table, matching the gap left after the first
            ' table.
            Fila += 1

            '***CABECERA DEL DESCRIPTOR***

            FilaCabecera = Fila
            ' The third table also starts at column 4 but uses only five columns, so its Euros and
            ' capacity fall in columns 6 and 7.
            Hoja.cells(Fila, 4).value = "CIF"
            Hoja.cells(Fila, 5).value = "Razón Social"
            Hoja.cells(Fila, 6).value = "Euros"
            Hoja.cells(Fila, 7).value = "Capac. Economica"
            Hoja.cells(Fila, 8).value = "% Financiacion"

            Hoja.cells(Fila, 4).BorderAround(1, 3)
            Hoja.cells(Fila, 5).BorderAround(1, 3)
            Hoja.cells(Fila, 6).BorderAround(1, 3)
            Hoja.cells(Fila, 7).BorderAround(1, 3)
            Hoja.cells(Fila, 8).BorderAround(1, 3)

            'color para las CELDAS
            Hoja.Range(Hoja.cells(Fila, 4), Hoja.cells(Fila, 8)).Interior.Color = Color.LightGray.ToArgb
            'aumentamos en +1, la fila activa
            Fila += 1

            ' Each Nivel 2 row becomes one applicant line, keyed by the same DocumentoCentro field
            ' shown as CIF in the first table.
            For Each drCentros As DataRow In DTCentros.Select("Nivel=2")

                Hoja.cells(Fila, 4).value = drCentros("DocumentoCentro")
                Hoja.cells(Fila, 5).value = drCentros("SolicitanteRazonSocial")
                Hoja.cells(Fila, 6).NumberFormat = "#,##0.00 €"
                Hoja.cells(Fila, 6).value = drCentros("Euros")
                Hoja.cells(Fila, 7).NumberFormat = "#,##0.00 €"
                Hoja.cells(Fila, 7).value = drCentros("CapacidadEconomica")
                Hoja.cells(Fila, 8).value = drCentros("PorcentajeFinanciacion")

                Hoja.cells(Fila, 4).BorderAround(1, 3)
                Hoja.cells(Fila, 5).BorderAround(1, 3)
                Hoja.cells(Fila, 6).BorderAround(1, 3)
                Hoja.cells(Fila, 7).BorderAround(1, 3)
                Hoja.cells(Fila, 8).BorderAround(1, 3)

                Fila += 1
            Next


            'aumenta una fila
            For Each drCentros As DataRow In DTCentros.Select("Nivel=3")
                ' Unlike the earlier Nivel 3 blocks, this one reads CapacidadEconomicaTotal
                ' instead of CapacidadEconomica, under columns 6 and 7.
                Hoja.cells(Fila, 6).NumberFormat = "#,##0.00 €"
                Hoja.cells(Fila, 6).value = drCentros("Euros")
                Hoja.cells(Fila, 7).NumberFormat = "#,##0.00 €"
                Hoja.cells(Fila, 7).value = drCentros("CapacidadEconomicaTotal")

                Hoja.cells(Fila, 6).BorderAround(1, 3)
                Hoja.cells(Fila, 7).BorderAround(1, 3)

                Fila += 1
            Next


            'ajustar el ancho de las columnas
            Hoja.Range(Hoja.cells(1, 1), Hoja.cells(Fila, 19)).Columns.Font.Size = 8
            ' The range runs from row 1 to Fila, which by now is one past the last written row.
            ' Fitting all 19 columns covers every block, since none goes wider than the first
            ' table.
            Hoja.Range(Hoja.cells(1, 1), Hoja.cells(Fila, 19)).Columns.AutoFit()

            ' Adds one width unit to each of the 19 columns after AutoFit so the text does not
            ' touch the borders.
            For i As Integer = 1 To 19
                Hoja.Columns(i).ColumnWidth = Hoja.Columns(i).ColumnWidth + 1
            Next

            'visualizar el libro
            Excel.Visible = True

        Catch ex As Exception
            ' The exception is logged and not rethrown, so the caller gets no sign of failure. Any
            ' Excel instance already created is not made visible on this path.
            ControlErrores.LogModulo(ex, True)
        Finally
            ' This first collection finalizes the temporary COM wrappers created by the many cells
            ' and Range calls. Their references to Excel are released before the main objects are
            ' dropped.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            'eliminar los objetos de Excel
            Excel = Nothing
            libro = Nothing
            Hoja = Nothing
            ' A second pass after the locals are set to Nothing lets the wrappers for the
            ' application, workbook and sheet be finalized, so the program holds no COM
            ' references. The visible Excel window stays open for the user.
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub


#End Region

End Class
End Namespace
