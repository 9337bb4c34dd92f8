' Builds two Excel workbooks from stored-procedure results through the shared Office helpers.
' GenerarExcelPlantillaPreinscripciones opens a macro-enabled template, writes the plan id into
' hidden column BX and gives each BC cell from rows 3 to 1000 a drop-down that reads its list from
' BX. It then exports the course rows into that same workbook. GenerarExcelProyectoCentroDetallado
' exports a project centre's specialities with a 21-column header row. Both methods stop silently
' after logging any exception, so callers get no error and no return value.
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlErrores

Namespace ComunFG
Partial Public Class Datos

    ''' <summary>
    ''' tipoInformePorModalidad picks which modality ids go to the course query; the plan must exist
    ''' first, otherwise the user is told and nothing opens.
    ''' </summary>
    Public Shared Sub GenerarExcelPlantillaPreinscripciones(ByVal idPlan As Integer, ByVal tipoInformePorModalidad As Integer)
        Try
            ' A missing plan returns Nothing rather than throwing, which is what the check below
            ' relies on.
            Dim dRow As DataRow = Recursos.Comun.Datos.SelectRegistro("up_fx_PlanesFormativos_Select", "@IdPlan", idPlan)
            If dRow Is Nothing Then
                MsgBox("Seleccione un plan formativo.", MsgBoxStyle.Information)
                Exit Sub
            End If

            Dim gestorMsSQL As New Recursos.Comun.Datos.GestorParametros
            Dim cadenaIdsModalidad As String = String.Empty
            ' Values outside 1 to 4 leave the list empty, and that empty string is still sent as
            ' @CadenaIdsModalidades.
            Select Case tipoInformePorModalidad
                Case 1
                    cadenaIdsModalidad = "1"
                Case 2
                    cadenaIdsModalidad = "2,3"
                Case 3
                    cadenaIdsModalidad = "4,5"
                Case 4
                    cadenaIdsModalidad = "1,2,3,4,5"
            End Select
            ' Ids travel as one comma-separated string, for example tipo 2 sends "2,3".
            gestorMsSQL.Add("@CadenaIdsModalidades", cadenaIdsModalidad)
            gestorMsSQL.Add("@CadenaIdsPlanes", idPlan)
            ' Fixed flag of 1 narrows the course list; callers cannot change it.
            gestorMsSQL.Add("@CursosReservadosOConCalendarioOAlumDocentesIniciados", 1)
            Dim dt As DataTable = Recursos.Comun.Datos.Select("up_fx_CursosDeAccion_Select", gestorMsSQL)

            ' Without rows the drop-down range below would be meaningless, so the template is
            ' never opened for an empty result.
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                MsgBox("No hay cursos diponibles.", MsgBoxStyle.Information)
                Exit Sub
            End If

            ' The second argument is False; the template path is built from GLOBAL_Ruta, so that
            ' root must point to the shared folder.
            Dim objExcel As Object = Office.CreaExcel(Recursos.Declaraciones.GLOBAL_Ruta & "\Telrivel Captación\Documentos\alumnos\original\Plantilla_Preinscripciones.xlsm", False)

            ' Only the single DatosAccionCurso column is exported, and those values become the
            ' drop-down entries.
            Dim camposPlan() As String = {"DatosAccionCurso"}

            ' Every cell write and selection below targets the first sheet only.
            Dim ws As Object = objExcel.Worksheets(1)

            ' The plan id is stored in the sheet so the template's macros or formulas can read it
            ' back; the column is then hidden.
            ws.Range("BX1:BX1") = idPlan

            ' The Selection-based calls below act on whatever is selected, so each Select must
            ' come immediately before them.
            ws.Range("BX1:BX1").Select()

            objExcel.Selection.EntireColumn.Hidden = True

            ' Rows 3 to 1000 are a fixed span, so the template supports at most 998 entry rows
            ' regardless of the course count.
            For i As Integer = 3 To 1000
                ws.Range("BC" & i & ":BC" & i).Select()
                ' Deleting first avoids an error from adding validation to a cell that already has
                ' some.
                objExcel.Selection.Validation.Delete()
                ' Type 3 is a list validation and AlertStyle 1 blocks invalid input. The source
                ' covers one BX row per course starting at row 3, for example 5 courses give
                ' =BX3:BX7.
                objExcel.Selection.Validation.Add(Type:=3, AlertStyle:=1, Operator:=1, Formula1:="=BX3:BX" & dt.Rows.Count + 2)
                objExcel.Selection.Validation.IgnoreBlank = True
                objExcel.Selection.Validation.InCellDropdown = True
                objExcel.Selection.Validation.ShowInput = True
                objExcel.Selection.Validation.ShowError = True
            Next

            ' BX is hidden again after the loop, keeping the list source invisible even though the
            ' loop changed the selection.
            ws.Columns("BX:BX").Select()
            objExcel.Selection.EntireColumn.Hidden = True

            ' The selection is left at A3 instead of BC1000, where the loop stopped.
            ws.Range("A3:A3").Select()

            ' An empty format collection means no headers or colours are added by the helper here.
            Dim infoRangosExcelYFormatosSegunColumna As New Office.InfoRangoExcelColeccion

            ' The export reuses the already-open objExcel. The trailing 75 and 2 are passed
            ' straight to ExportaAExcel to place the data.
            Office.ExportaAExcel(dt, camposPlan, infoRangosExcelYFormatosSegunColumna, "Plantilla_Preinscripciones" & Office.GeneraNombreArchivo, False, True, objExcel, 75, 2)

        Catch ex As Exception
            ' Failures from the query, the COM calls or the export are only logged; a partly
            ' filled workbook may stay open.
            LogModulo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' numeroProyecto is used only in the exported title, never in the query.
    ''' </summary>
    Public Shared Sub GenerarExcelProyectoCentroDetallado(ByVal idProyectoCentro As Integer, ByVal numeroProyecto As String)
        Try
            ' Unlike the other method, there is no Nothing or empty check, so an empty result
            ' still produces a workbook with headers only.
            Dim dt As DataTable = Recursos.Comun.Datos.Select("up_fx_ProyectosCentros_sepeEspecialidades_Select_Excel", "@IdProyectoCentro", idProyectoCentro)

            ' These six columns are not returned by the query; they are added empty so every name
            ' in camposPlanEjecucion exists in dt. The exported cells start blank.
            dt.Columns.Add("NumeroAlumnosOcupados")
            dt.Columns.Add("NumeroAlumnosDesempleados")
            dt.Columns.Add("NumeroAlumnosProyecto")
            dt.Columns.Add("Euros")
            dt.Columns.Add("AlumnosAlta")
            dt.Columns.Add("AlumnosPriorizados")

            ' The order here fixes the column order, and it must stay aligned with the headers
            ' below: field k lands under the header at column k+1.
            Dim camposPlanEjecucion() As String = {"CodigoEspecialidad", "DenominacionEspecialidad", "DenominacionCentro", "CodigoCentro", "ComunidadAutonomaCentro", "HorasEspecialidad", "HorasTeoricasEspecialidad", "HorasModuloPracticasEspecialidad", "TipoPrioridadEspecialidad", "TipoRankingEspecialidad", "NumeroCentrosEspecialidad", "ConModulosEnAreaPrioritariaTexto", "ModuloPresencialEspecialidad", "CosteHoraAlumnoBajaEspecialidad", "CosteAlumnoEspecialidad", "NumeroAlumnosOcupados", "NumeroAlumnosDesempleados", "NumeroAlumnosProyecto", "Euros", "AlumnosAlta", "AlumnosPriorizados"}

            Dim infoRangosExcelYFormatosSegunColumna As New Office.InfoRangoExcelColeccion

            ' Each key is "row,column", and all headers sit on row 4 from column 2 to 22, one per
            ' field in the array above.
            infoRangosExcelYFormatosSegunColumna.Add("4,2", 4, 2, "Código", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,3", 4, 3, "Especialidad", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,4", 4, 4, "Censo", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,5", 4, 5, "Nº censo", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,6", 4, 6, "CCAA", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,7", 4, 7, "H. Especialidad.", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,8", 4, 8, "H. Teóricas", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,9", 4, 9, "H. Prácticas", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,10", 4, 10, "Prioridad", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,11", 4, 11, "Letra ranking", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,12", 4, 12, "Ranking", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,13", 4, 13, "Mod. Ár. prior.", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,14", 4, 14, "Mod. econ.", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,15", 4, 15, "Coste h. alu. baja", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,16", 4, 16, "Coste alumno", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,17", 4, 17, "Nº alu. ocup.", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,18", 4, 18, "Nº alu. desem.", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,19", 4, 19, "Nº alu. total", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,20", 4, 20, "Euros", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,21", 4, 21, "Alu. alta", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            infoRangosExcelYFormatosSegunColumna.Add("4,22", 4, 22, "Alu. prior.", String.Empty, 0, Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, True, False, False, Office.InfoRangoExcel.ColorExcel.Ninguno, Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            ' This range overload shades the whole header band from B4 to V4 in light grey; its
            ' key spans both corners.
            infoRangosExcelYFormatosSegunColumna.Add("4,2,4,22", 4, 2, 4, 22, Office.InfoRangoExcel.ColorExcel.Gris25)

            ' Unlike the template export, this overload creates its own workbook, with the title
            ' built from the project number.
            Office.ExportaAExcel(dt, camposPlanEjecucion, "Excel detallada Nº Proyecto " & numeroProyecto, infoRangosExcelYFormatosSegunColumna, String.Empty, False, True)

        Catch ex As Exception
            ' Errors are logged and swallowed here as well, so callers cannot tell whether the
            ' export succeeded.
            LogModulo(ex)
        End Try
    End Sub

End Class
End Namespace
