' Builds Excel reports from stored-procedure results for the shared Datos class, using the
' Recursos.Comun.Datos and Recursos.Comun.Office helpers. Each method fetches a DataTable and
' describes fixed cells (headers, titles, merged blocks) as InfoRangoExcel entries keyed by
' "row,column". It lists the table columns to write, in sheet order, and hands everything to
' ExportaAExcel. Two methods first open a template workbook with CreaExcel and pass that
' late-bound Excel instance along. If they fail, they log the error and quit it. The vida laboral
' report also writes a send date back to the database after a successful export.
Imports System.Data.SqlClient
Imports System.Text

Namespace ComunFG
Partial Public Class Datos

#Region " Colectivos FC "

#Region " Colectivos emails "

#End Region

#Region " Colectivos TSS "

#Region " Seguimiento financiación colectivos FC "

#End Region

#End Region

#End Region

#Region " Plan formativo "


#End Region

#Region " Alumnos "

#End Region



#Region " SAT Cursos "


#End Region

#Region " Informe facturación "


#Region " Traspaso factura Excel --> Acces "


#End Region


#End Region

#Region " Documentación "


#End Region

#Region " Universidades "

#End Region

#Region " Informes "

#Region " Informe solicitud vida laboral "

    ''' <summary>
    ''' Fills the vida laboral request template with the rows chosen by parametros, then stamps
    ''' every exported AlumnoCurso with today's date as its send date.
    ''' </summary>
    Public Shared Sub GenerarExcelInformeSolicitudVidaLaboral(ByVal parametros As Recursos.Comun.Datos.GestorParametros)
        Dim tabla As DataTable
        Dim rangos As New Recursos.Comun.Office.InfoRangoExcelColeccion
        Dim aplicacionExcel As Object = Nothing
        Dim parametrosActualizacion As Recursos.Comun.Datos.GestorParametros
        Dim idsAlumnoCurso As String = String.Empty
        Dim columnas() As String

        Try
            ' The workbook is opened before the query so the Catch block has an instance to close
            ' if anything later fails. If CreaExcel itself throws, aplicacionExcel stays Nothing
            ' and nothing is quit.
            aplicacionExcel = Recursos.Comun.Office.CreaExcel(Recursos.Declaraciones.GLOBAL_Ruta & "\Telrivel Captación\Documentos\InformeSolicitudVidaLaboralSS.xls", False)
            tabla = Recursos.Comun.Datos.Select("up_fx_AlumnosCurso_Select_InformeSolicitudVidaLaboral", parametros)

            ' The order of these names decides the order of the data columns in the sheet, so it
            ' must match the header cells added below.
            columnas = New String(9) {}
            columnas.SetValue("NumeroFila", 0)
            columnas.SetValue("NombreCompletoAlumno", 1)
            columnas.SetValue("DocumentoIdentidadAlumno", 2)
            columnas.SetValue("NUSSAlumno", 3)
            columnas.SetValue("Año", 4)
            columnas.SetValue("CodigoPlan", 5)
            columnas.SetValue("CodigoAccion", 6)
            columnas.SetValue("CodigoCurso", 7)
            columnas.SetValue("DenominacionAccion", 8)
            columnas.SetValue("FechaInicio", 9)

            ' Row 2 holds the header line: blanks in columns 1 and 2, then one caption per column
            ' from 3 to 11, all with default font, alignment and colours.
            rangos.Add("2,1", 2, 1, " ", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            rangos.Add("2,2", 2, 2, " ", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            rangos.Add("2,3", 2, 3, "ALUMNO", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            rangos.Add("2,4", 2, 4, "DNI", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            rangos.Add("2,5", 2, 5, "NUSS", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            rangos.Add("2,6", 2, 6, "AÑO", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            rangos.Add("2,7", 2, 7, "PLAN", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            rangos.Add("2,8", 2, 8, "ACCION", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            rangos.Add("2,9", 2, 9, "CURSO", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            rangos.Add("2,10", 2, 10, "NOMBRE", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, False)
            rangos.Add("2,11", 2, 11, "FECHA INICIO", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, False)

            ' GeneraNombreArchivo is appended so each run saves under a new name rather than
            ' reusing the template's name.
            Recursos.Comun.Office.ExportaAExcel(tabla, columnas, rangos, "InformeSolicitudVidaLaboralSS" & Recursos.Comun.Office.GeneraNombreArchivo(), False, True, aplicacionExcel, 1, 2, False)

            ' All IdAlumnoCurso values are joined with commas, for example "12,15,40", and sent as
            ' one parameter. The stamp only runs after ExportaAExcel returns without throwing, so
            ' a failed export leaves the dates unchanged.
            idsAlumnoCurso = Recursos.Comun.Datos.CogeCadenaValores(tabla, "IdAlumnoCurso", ","c)
            If idsAlumnoCurso <> String.Empty Then
                parametrosActualizacion = New Recursos.Comun.Datos.GestorParametros
                parametrosActualizacion.Add("@CadenaIdsAlumnoCurso", idsAlumnoCurso)
                ' The date goes as a culture-dependent short date string, so the procedure
                ' receives it in the format of the machine's regional settings.
                parametrosActualizacion.Add("@FechaEnvioInformeSolicitudVidaLaboralTSS", DateTime.Now.ToShortDateString())
                Recursos.Comun.Datos.Execute("up_fx_AlumnosCurso_Update_FechasSolicitudVidaLaboralTSS", parametrosActualizacion)
            End If

            ' Clearing drops the rows only; Excel is left open here and is closed only in the
            ' Catch block.
            tabla.Clear()
        Catch ex As Exception
            Recursos.Comun.ControlErrores.LogModulo(ex, True)
            ' Excel is quit only while still hidden; once the export has made it visible, the
            ' user's window is left alone. DisplayAlerts is turned off so Quit does not stop on a
            ' save prompt.
            If aplicacionExcel IsNot Nothing AndAlso Not aplicacionExcel.Visible Then
                aplicacionExcel.DisplayAlerts = False
                aplicacionExcel.Quit()
            End If
        End Try
    End Sub

#End Region

#Region " Informe opiniones UTC "


#End Region

#End Region

#Region " Documentación UTC "

#End Region

#Region " Documentación planes "


#Region " Actualización "


#End Region

#Region " Generación Excel "

    ''' <summary>
    ''' Lists the documentation of each plan, with each run of adjacent rows sharing a CodigoPlan
    ''' shown as one merged cell in column 2. It has no error handling, so failures propagate to the
    ''' caller.
    ''' </summary>
    Public Shared Sub GenerarExcelDocumentacionPlanes(ByVal parametros As Recursos.Comun.Datos.GestorParametros)
        Dim filaInicio As Integer
        Dim tabla As DataTable
        Dim rangos As New Recursos.Comun.Office.InfoRangoExcelColeccion
        Dim subtitulo As New StringBuilder

        tabla = Recursos.Comun.Datos.Select("up_fx_PlanesFormativos_Select_Documentacion", parametros)

        ' Title merged across row 2, columns 2 to 9; the subtitle below spans row 3, columns 2 to
        ' 12, and takes its text from subtitulo.
        rangos.Add("2,2", 2, 2, 2, 9, "Consulta de documentación", "Verdana", 12, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Centro, True, True, True, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Negro, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.VerdeClaro, True)
        rangos.Add("3,2", 3, 2, 3, 12, subtitulo.ToString(), "Verdana", 10, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Centro, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Blanco, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Verde, True)
        ' Captions for row 4 are set only at columns 2, 4, 7, 10, 11 and 12; the remaining header
        ' cells keep whatever the export writes there.
        rangos.Add("4,2", 4, 2, "Código de plan", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Gris, False)
        rangos.Add("4,4", 4, 4, "Tipo de documentación", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Negro, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Gris, False)
        rangos.Add("4,7", 4, 7, "Desconexión", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Negro, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Gris, False)
        rangos.Add("4,10", 4, 10, "Mixta distancia", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Gris, False)
        rangos.Add("4,11", 4, 11, "Mixta teleformación", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Gris, False)
        rangos.Add("4,12", 4, 12, "Teleformación", String.Empty, 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Ninguna, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Ninguno, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Gris, False)

        ' Eleven names (indices 0 to 10) fill the sheet's data columns in this order.
        Dim columnas(10) As String
        columnas.SetValue("CodigoPlan", 0)
        columnas.SetValue("Nombre", 1)
        columnas.SetValue("TipoDocumentacion", 2)
        columnas.SetValue("Interna", 3)
        columnas.SetValue("Obligatoria", 4)
        columnas.SetValue("Desconexion", 5)
        columnas.SetValue("Presencial", 6)
        columnas.SetValue("Distancia", 7)
        columnas.SetValue("MixtaDistancia", 8)
        columnas.SetValue("MixtaTeleformacion", 9)
        columnas.SetValue("Teleformacion", 10)

        ' Data row i lands on sheet row i + 5, so the first block starts at row 5.
        filaInicio = 5
        ' With zero or one row no block is merged and the single code stays in its own cell.
        If tabla.Rows.Count > 1 Then
            For i As Integer = 0 To tabla.Rows.Count - 2
                ' Ends a block when the next row has a different code. For codes A, A, B: at i = 1
                ' the block spans rows 5 to 6 with A, and filaInicio moves to 7. Only adjacent
                ' rows are grouped, so a code that reappears later starts a new block.
                If tabla.Rows(i)("CodigoPlan").ToString() <> tabla.Rows(i + 1)("CodigoPlan").ToString() Then
                    rangos.Add(CStr(filaInicio) & ",2", filaInicio, 2, i + 5, 2, tabla.Rows(i)("CodigoPlan").ToString(), "", 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Izquierda, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Negro, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Blanco, True)
                    filaInicio = i + 6
                ElseIf i = tabla.Rows.Count - 2 Then
                    rangos.Add(CStr(filaInicio) & ",2", filaInicio, 2, i + 6, 2, tabla.Rows(i)("CodigoPlan").ToString(), "", 0, Recursos.Comun.Office.InfoRangoExcel.AlineacionHorizontalExcel.Izquierda, False, False, False, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Negro, Recursos.Comun.Office.InfoRangoExcel.ColorExcel.Blanco, True)
                End If
                ' The code is blanked after the comparison and after the range text are read, so
                ' the next iteration still sees the original value. The final row is never blanked
                ' because the loop stops one row early.
                tabla.Rows(i)("CodigoPlan") = DBNull.Value
            Next
        End If

        ' This overload gets no Excel instance, so the export creates its own workbook.
        Recursos.Comun.Office.ExportaAExcel(tabla, columnas, String.Empty, rangos, "ConsultaDocumentos", False, True)
    End Sub

#End Region

#End Region

#Region " Documentación cursos "

#End Region

#Region " Consola "

#End Region

#Region " Plantilla Word "

#End Region

#Region " TSS Contrataciones "


#End Region

#Region " Plantilla Alumnos Excel "

    ''' <summary>
    ''' Prepares the student upload template for one plan by adding a dropdown in the action column
    ''' of rows 3 to 400 that lists the plan's actions.
    ''' </summary>
    Public Shared Sub GenerarExcelPlantillaAlumnos(ByVal idPlan As Integer)
        Dim fila As Integer
        Dim plan As DataRow
        Dim acciones As DataTable
        Dim rangos As New Recursos.Comun.Office.InfoRangoExcelColeccion
        Dim aplicacionExcel As Object = Nothing, hoja As Object
        Dim columnas() As String

        Try
            ' A missing plan ends the method with a message before any Excel instance is created,
            ' so nothing needs closing.
            plan = Recursos.Comun.Datos.SelectRegistro("up_fx_PlanesFormativos_Select", "@IdPlan", idPlan)
            If plan Is Nothing Then
                MsgBox("Seleccione un plan formativo.", MsgBoxStyle.Information)
                Exit Sub
            End If

            acciones = Recursos.Comun.Datos.Select("up_fx_AccionesFormativas_Select_Corto", "@IdPlan", idPlan)

            ' A null TipoPlan counts as 0, which selects the non-AFCAP template.
            If CInt(Recursos.Comun.Datos.IsNullOrNothing(plan("TipoPlan"), 0)) = TiposPlanes.AFCAP Then
                aplicacionExcel = Recursos.Comun.Office.CreaExcel(Recursos.Declaraciones.GLOBAL_Ruta & "\Telrivel Captación\Documentos\alumnos\original\Planitlla_AlumnosAFCAP.xls", False)
            Else
                aplicacionExcel = Recursos.Comun.Office.CreaExcel(Recursos.Declaraciones.GLOBAL_Ruta & "\Telrivel Captación\Documentos\alumnos\original\Planitlla_AlumnosFORCEM.xls", False)
            End If

            ' Only codigo_nombre is written, giving one list entry per action.
            columnas = New String(0) {}
            columnas.SetValue("codigo_nombre", 0)

            ' All formatting below works on the first worksheet through late binding, resolved at
            ' run time.
            hoja = aplicacionExcel.Worksheets(1)

            For fila = 3 To 400
                ' The action column belongs to the template chosen above: AW in the AFCAP
                ' workbook, AV in the other. Both checks must change together.
                If CInt(Recursos.Comun.Datos.IsNullOrNothing(plan("TipoPlan"), 0)) = TiposPlanes.AFCAP Then
                    hoja.Range("AW" & CStr(fila) & ":AW" & CStr(fila)).Select()
                Else
                    hoja.Range("AV" & CStr(fila) & ":AV" & CStr(fila)).Select()
                End If
                ' Deleting first removes any validation the template carries on the cell, so Add
                ' does not clash with it.
                aplicacionExcel.Selection.Validation.Delete()
                ' The list source starts at BS3 and grows with the number of actions. With 5
                ' actions it is =BS3:BS7; with none it becomes =BS3:BS2.
                aplicacionExcel.Selection.Validation.Add([Type]:=3, AlertStyle:=1, [Operator]:=1, Formula1:="=BS3:BS" & CStr(acciones.Rows.Count + 2))
                aplicacionExcel.Selection.Validation.IgnoreBlank = True
                aplicacionExcel.Selection.Validation.InCellDropdown = True
                aplicacionExcel.Selection.Validation.ShowInput = True
                aplicacionExcel.Selection.Validation.ShowError = True
            Next

            ' Column BS holds the list source, so it is hidden and the user sees only the
            ' dropdowns.
            hoja.Columns("BS:BS").Select()
            aplicacionExcel.Selection.EntireColumn.Hidden = True
            ' Selecting A3 leaves the cursor on the first data cell instead of the last validated
            ' cell.
            hoja.Range("A3:A3").Select()

            ' The action list is written through the already configured instance, so the
            ' validation and the hidden column survive the export.
            Recursos.Comun.Office.ExportaAExcel(acciones, columnas, rangos, "Plantilla_Alumnos" & Recursos.Comun.Office.GeneraNombreArchivo(), False, True, aplicacionExcel, 70, 2)
        Catch ex As Exception
            ' Unlike the vida laboral report, Excel is quit here whether or not it is visible.
            Recursos.Comun.ControlErrores.LogModulo(ex)
            If aplicacionExcel IsNot Nothing Then
                aplicacionExcel.DisplayAlerts = False
                aplicacionExcel.Quit()
            End If
        End Try
    End Sub

#End Region

End Class
End Namespace
