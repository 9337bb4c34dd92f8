' Fills an Excel import template for a survey through late-bound Excel automation. Row 7 of the
' first sheet gets question headings from column 2 onward. The second sheet gets the matching
' question ids or column markers in the same cells, plus each question's answer texts from row 8
' down. Cells under list-type questions on the first sheet are limited to those answers. The
' workbook is saved in place with the id sheet hidden, and Excel is closed and released whether or
' not the run succeeds.
Imports System.Drawing.Printing

Imports Recursos
Imports Recursos.Comun.Datos
Imports RecursosGalvara.Comun
Imports RecursosGalvara.Datos
Imports RecursosGalvara.Informes
Imports Recursos.Comun
Imports Recursos.ImpresionInformes2

Namespace ComunFG

    Partial Public Class Informes

#Region " Encuestas "

#Region " EncuestasGenerarPlantillaExcelImportacion "
        ''' <summary>
        ''' Only the first entry of argumentos.ListaRegistros is read, for its IdEncuesta;
        ''' argumentos.Ruta must point to an existing workbook with at least two sheets.
        ''' </summary>
        Public Shared Sub EncuestasGenerarPlantillaExcelImportacion(ByVal argumentos As Recursos.ImpresionInformes2.ArgumentosFuncionExterna)
            Dim objApp As Object = Nothing
            Dim lbook As Object = Nothing
            Dim lsheet_datos As Object = Nothing
            Dim lsheet_respuestas As Object = Nothing
            Dim lrow As DataRow
            Dim colInicial As Integer = 2
            Dim primeraColumna As Integer = 2
            Dim fila As Integer = 7
            Dim filaRespuesta As Integer = 8

            Dim col As Integer = 8
            Dim Address As String
            Try
                ' Only two survey ids are accepted; any other shows a message and returns before
                ' Excel is started.
                If CType(argumentos.ListaRegistros(0).Item("IdEncuesta"), Integer) <> 245 And CType(argumentos.ListaRegistros(0).Item("IdEncuesta"), Integer) <> 114 Then
                    MsgBox("La plantilla de importación de encuestas no está disponible para la encuesta seleccionada.",
                           MsgBoxStyle.Information)
                    Return
                End If

                lrow = Recursos.Comun.Datos.SelectRegistro("up_fx_Encuestas_Select_Corto", "@IdEncuesta",
                                                           argumentos.ListaRegistros(0).Item("IdEncuesta"))

                ' The Excel instance is late bound, so member names below are resolved at run time
                ' and a typo fails only when that line runs.
                objApp = CreateObject("Excel.Application")
                ' Abre el libro indicado
                lbook = objApp.Workbooks.Open(argumentos.Ruta)

                ' Exit Sub still passes through Finally, so the Excel instance started above is
                ' closed.
                If lbook Is Nothing Then
                    MsgBox("Documento no Encontrado!", MsgBoxStyle.Critical, "Error")
                    Exit Sub
                End If
                objApp.Application.ActiveWindow.View = 1
                lsheet_datos = lbook.Sheets(1)
                lsheet_respuestas = lbook.Sheets(2)

                ' The survey name goes in A2 of the visible sheet and the survey id in B2 of the
                ' hidden sheet.
                lsheet_datos.Cells(2, 1).value = CType(lrow("Nombre"), String)
                lsheet_respuestas.Cells(2, 2).value = lrow("IdEncuesta")
                Dim dtPreguntas As DataTable = Recursos.Comun.Datos.Select("up_en_Preguntas_Select", "@IdEncuesta",
                                                                           lrow("IdEncuesta"))

                Dim dtRespuesta As DataTable

                Dim fila_tmp As Integer
                Dim lrowpregunta, lrowrespuesta As DataRow

                Dim fila_validacion As Integer
                ' Each question takes one column, plus one for an open answer and one for a
                ' values-and-text question. For example, a question at column 2 with both extras
                ' fills columns 2, 3 and 4, and the next question starts at 5.
                For Each lrowpregunta In dtPreguntas.Rows
                    lsheet_datos.Cells(fila, colInicial).value = lrowpregunta("Pregunta")
                    lsheet_respuestas.Cells(fila, colInicial).value = lrowpregunta("IdPregunta")
                    ' A null or empty question type counts as text only, so it gets no answer
                    ' list.
                    If (Recursos.Comun.Datos.IsNullOrNothingOrEmpty(lrowpregunta("IdTipoPregunta"), Datos.TiposPreguntasEncuestas.SoloTexto) = Datos.TiposPreguntasEncuestas.ConValores) Or (Recursos.Comun.Datos.IsNullOrNothingOrEmpty(lrowpregunta("IdTipoPregunta"), Datos.TiposPreguntasEncuestas.SoloTexto) = Datos.TiposPreguntasEncuestas.ConValoresYTexto) Then
                        dtRespuesta = Recursos.Comun.Datos.Select("up_en_Respuestas_Select", "@IdPregunta",
                                                                  lrowpregunta("IdPregunta"))
                        ' Answers go in this question's own column of the hidden sheet from row 8
                        ' down. For example, three answers at column B fill B8:B10.
                        fila_tmp = filaRespuesta
                        For Each lrowrespuesta In dtRespuesta.Rows
                            lsheet_respuestas.Cells(fila_tmp, colInicial).value = lrowrespuesta("Texto")
                            fila_tmp = fila_tmp + 1
                        Next
                        ' Rows 8 to 100 of the visible sheet get the list, one cell at a time. The
                        ' answer range is the same on every pass; a question with no answers
                        ' gets no list, so the question id cell is never offered.
                        For fila_validacion = filaRespuesta To If(fila_tmp > filaRespuesta, 100, filaRespuesta - 1)
                            ' The formula names the answer sheet as Datos, so the template's
                            ' second sheet must carry that name.
                            Address = CType(objApp.Range(lsheet_respuestas.Cells(filaRespuesta, colInicial),
                                                         lsheet_respuestas.Cells(fila_tmp - 1, colInicial)).Address, String)
                            ' Validation is set through the Selection, so each target cell must be
                            ' selected first.
                            lsheet_datos.Range(lsheet_datos.cells(fila_validacion, colInicial), lsheet_datos.cells(fila_validacion, colInicial)).Select()
                            ' This clears any validation the template already has on the cell, so
                            ' the Add that follows starts from nothing.
                            objApp.Selection.Validation.Delete()
                            objApp.Selection.Validation.Add(Type:=3, AlertStyle:=1, [Operator]:=1, Formula1:="=Datos!" & Address)
                            objApp.Selection.Validation.IgnoreBlank = True
                            objApp.Selection.Validation.InCellDropdown = True
                            objApp.Selection.Validation.ShowInput = True
                            objApp.Selection.Validation.ShowError = True
                        Next
                    End If

                    colInicial = colInicial + 1
                    ' The hidden-sheet markers RespuestaAbierta and RespuestaPregValoresyTexto
                    ' label the extra columns so an import can tell them from question ids.
                    If (CInt(Recursos.Comun.Datos.IsNullOrNothingOrEmpty(lrowpregunta("PreguntaConRespuestasAbiertas"), 0)) = 1) Then
                        lsheet_datos.Cells(fila, colInicial).value = "(Especificar)"
                        lsheet_respuestas.Cells(fila, colInicial).value = "RespuestaAbierta"
                        colInicial = colInicial + 1
                    End If
                    If Recursos.Comun.Datos.IsNullOrNothingOrEmpty(lrowpregunta("IdTipoPregunta"), Datos.TiposPreguntasEncuestas.SoloTexto) = Datos.TiposPreguntasEncuestas.ConValoresYTexto Then
                        lsheet_datos.Cells(fila, colInicial).value = lrowpregunta("EncabezadoTexto")
                        lsheet_respuestas.Cells(fila, colInicial).value = "RespuestaPregValoresyTexto"
                        colInicial = colInicial + 1
                    End If
                Next

                ' primeraColumna is the first column (2). The header spans up to the last
                ' column written, colInicial - 1.
                lsheet_datos.Range(lsheet_datos.cells(fila, primeraColumna), lsheet_datos.cells(fila, colInicial - 1)).Select()

                With objApp.Selection
                    .Font.Bold = True
                    .HorizontalAlignment = 1
                    .VerticalAlignment = -4107
                    .WrapText = True
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = -5002
                    .MergeCells = False
                End With

                With objApp.Selection.Interior
                    .Pattern = 1
                    .ThemeColor = 7
                    .TintAndShade = 0.599993896298105
                    .PatternTintAndShade = 0
                End With

                ' Every header column gets width 15; the loop runs to colInicial, the next free
                ' column.
                For col = primeraColumna To colInicial
                    lsheet_datos.Columns(col).ColumnWidth = 15
                Next
                ' The id sheet is hidden only after all writes and validations have used it.
                lsheet_respuestas.Visible = False
                ' Selecting A8 leaves the saved file open at the first data row.
                lsheet_datos.Range(lsheet_datos.cells(filaRespuesta, 1), lsheet_datos.cells(filaRespuesta, 1)).Select()
                ' The file is saved in place over argumentos.Ruta. objApp is cleared after Quit so
                ' that Finally does not quit Excel a second time.
                objApp.Workbooks(1).Save()
                objApp.Quit()
                objApp = Nothing
            Catch exc As Exception
                ' Errors are logged and not rethrown, so the caller gets no failure signal.
                Recursos.Comun.ControlErrores.LogModulo(exc, True)
            Finally
                ' Alerts are turned off so Excel quits after a failure without asking to save the
                ' changed workbook.
                If objApp IsNot Nothing Then
                    Try
                        objApp.DisplayAlerts = False
                        objApp.Quit()
                    Catch
                    End Try
                End If
                ' Collecting before and after the references are cleared lets the runtime release
                ' its COM wrappers, so the Excel process can exit.
                GC.Collect()
                GC.WaitForPendingFinalizers()
                lsheet_datos = Nothing
                lsheet_respuestas = Nothing
                lbook = Nothing
                objApp = Nothing
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End Try
        End Sub
#End Region

#End Region

    End Class

End Namespace
