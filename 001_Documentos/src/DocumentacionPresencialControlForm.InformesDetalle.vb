' Builds a pending-documentation Excel workbook for each course selected in the uxgrdCursos grid.
' It also opens a report viewer for the current course, and opens the documentation detail form,
' optionally after a password check. Each workbook is filled from one template in three blocks:
' course, teachers and students. Each block joins a base query with a pivoted documentation query
' whose first row supplies the extra column headings. The password handler sets
' bContraseñaMarcadoDocumentacionCorrecta, which VerDocumentacion passes to each detail form it
' opens, so the check must come before opening the form for it to count. Every handler sends
' errors to Log and does not rethrow them.
Imports Recursos
Imports System.Windows.Forms
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.Validaciones
Imports Recursos.Comun.Office
Imports System.Runtime.InteropServices.Marshal
Imports System.Environment

Partial Public Class DocumentacionPresencialControlForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda


    ''' <summary>
    ''' Export handler: each selected course gets its own workbook. Any exception is logged and
    ''' stops the remaining courses, for example a pivot query that returns no rows, since
    ''' Rows.Item(0) is then out of range.
    ''' </summary>
    Private Sub ExcelDocumentacionPendiente(ByVal sender As Object, ByVal e As EventArgs)
        Dim infoRango As New InfoRangoExcelColeccion
        Dim Libro As Object
        Dim TablaCursos As DataTable
        Dim TablaDatosRelevantesCurso As DataTable
        Dim GestorParametros As Recursos.Comun.Datos.GestorParametros
        Dim CamposCursos() As String
        Dim ListaRegistros As List(Of DataRow)

        Try

            ListaRegistros = CogeListaRegistrosSeleccionados(uxgrdCursos)
            ' Nothing means there is no selection, so the export ends before any workbook is
            ' opened.
            If ListaRegistros Is Nothing Then
                MsgBox("Seleccione al menos un curso", MsgBoxStyle.Information, "Atención")
                Exit Sub
            ElseIf ListaRegistros.Count > 10 AndAlso MsgBox("Ha seleccionado más de 10 cursos, ¿desea continuar?", MsgBoxStyle.YesNo, "Pregunta") = MsgBoxResult.No Then
                Exit Sub
            End If

            Dim RowCurso As DataRow
            Dim sClave As String
            For Each RowCurso In ListaRegistros
                ' Each course's workbook holds that course's cells only, so infoRango starts afresh.
                ' The row's position in the selection prefixes every key added for this course.
                infoRango.Clear()
                ' IndexOf gives the zero-based position, converted implicitly to String. For
                ' example, the third selected course produces keys such as "2 - 13,4".
                sClave = ListaRegistros.IndexOf(RowCurso)

                ' Rows 2 to 6 of column 3 get the course identification with the Violeta and Rosa
                ' colour arguments. Cell 9,9 gets today's date without them.
                infoRango.Add(sClave & " - 2,3", 2, 3, RowCurso("CodAutonomico"), "", , , False, , , InfoRangoExcel.ColorExcel.Violeta, InfoRangoExcel.ColorExcel.Rosa)
                infoRango.Add(sClave & " - 3,3", 3, 3, RowCurso("denominacion"), "", , , False, , , InfoRangoExcel.ColorExcel.Violeta, InfoRangoExcel.ColorExcel.Rosa)
                infoRango.Add(sClave & " - 4,3", 4, 3, RowCurso("NombreSolicitante"), "", , , False, , , InfoRangoExcel.ColorExcel.Violeta, InfoRangoExcel.ColorExcel.Rosa)
                infoRango.Add(sClave & " - 5,3", 5, 3, RowCurso("AñoPlanAccionCurso"), "", , , False, , , InfoRangoExcel.ColorExcel.Violeta, InfoRangoExcel.ColorExcel.Rosa)
                infoRango.Add(sClave & " - 6,3", 6, 3, RowCurso("LugarImparticion"), "", , , False, , , InfoRangoExcel.ColorExcel.Violeta, InfoRangoExcel.ColorExcel.Rosa)
                infoRango.Add(sClave & " - 9,9", 9, 9, Date.Today)
                ' The template is opened once per course, and this same Libro then receives all
                ' three block exports below.
                Libro = CreaExcel(GLOBAL_Ruta + "\Telrivel Captación\Documentos\InformeDocumentacionPendiente.xls", False)

                ' Course block: the base query and the pivot query both use this IdCurso.
                ' UnirColumnasTablas then adds the pivot columns to TablaCursos, joined on IdCurso
                ' and Id.
                TablaCursos = Datos.Select("up_fx_CursosDeAccion_Select", "@IdCurso", RowCurso("IdCurso"))
                GestorParametros = New Recursos.Comun.Datos.GestorParametros
                GestorParametros.Add("@CadenaIdsCurso", RowCurso("IdCurso"))
                GestorParametros.Add("@ObtenerCabeceras", 1)
                GestorParametros.Add("@OrdenarColumnasDocumentacionPorNombre", 1)
                GestorParametros.Add("@DevolverNombre", 1)
                TablaDatosRelevantesCurso = Datos.Select("up_fx_DocumentacionRegistro_Select_Pivot_Curso", GestorParametros)
                Recursos.Comun.ControlUX.UnirColumnasTablas(TablaCursos, TablaDatosRelevantesCurso, "IdCurso", "Id")

                ' CamposCursos lists the TablaCursos columns to export, in order. Its ten fixed
                ' names line up with the ten headings written to row 13, columns 2 to 11.
                ReDim CamposCursos(9)
                CamposCursos.SetValue("nombreaño", 0)
                CamposCursos.SetValue("codplan", 1)
                CamposCursos.SetValue("codacc", 2)
                CamposCursos.SetValue("codcurso", 3)
                CamposCursos.SetValue("nombrecurso", 4)
                CamposCursos.SetValue("NombreCom", 5)
                CamposCursos.SetValue("fechainicio", 6)
                CamposCursos.SetValue("fechafin", 7)
                CamposCursos.SetValue("estado", 8)
                CamposCursos.SetValue("ObservacionesDocumentacion", 9)

                infoRango.Add(sClave & " - 13,2", 13, 2, "Año", "", , , True)
                infoRango.Add(sClave & " - 13,3", 13, 3, "Plan", "", , , True)
                infoRango.Add(sClave & " - 13,4", 13, 4, "Acción", "", , , True)
                infoRango.Add(sClave & " - 13,5", 13, 5, "Curso", "", , , True)
                infoRango.Add(sClave & " - 13,6", 13, 6, "Denominación", "", , , True)
                infoRango.Add(sClave & " - 13,7", 13, 7, "Centro", "", , , True)
                infoRango.Add(sClave & " - 13,8", 13, 8, "F. inicio", "", , , True)
                infoRango.Add(sClave & " - 13,9", 13, 9, "F. fin", "", , , True)
                infoRango.Add(sClave & " - 13,10", 13, 10, "Estado", "", , , True)
                infoRango.Add(sClave & " - 13,11", 13, 11, "Observaciones de la documentación", "", , , True)

                ' Starting at 1 skips pivot column 0. Each later pivot column c gets its heading,
                ' read from the pivot's first row, at Excel column c + 11, just after the fixed
                ' headings: column 1 lands in column 12. Its name is then appended to CamposCursos
                ' so the export includes its data.
                For Contador As Integer = 1 To TablaDatosRelevantesCurso.Columns.Count - 1
                    infoRango.Add(sClave & " - 13," & (TablaDatosRelevantesCurso.Columns.IndexOf(TablaDatosRelevantesCurso.Columns.Item(Contador)) + 11), 13, (TablaDatosRelevantesCurso.Columns.IndexOf(TablaDatosRelevantesCurso.Columns.Item(Contador)) + 11), IsNull(TablaDatosRelevantesCurso.Rows.Item(0).Item(TablaDatosRelevantesCurso.Columns.Item(Contador).ColumnName), ""), "", , , True)
                    ' ReDim Preserve with the current Length as upper bound grows the array by one
                    ' slot. For example, 10 elements become 11, and the new last index, 10, takes
                    ' the column name.
                    ReDim Preserve CamposCursos(CamposCursos.Length)
                    CamposCursos.SetValue(TablaDatosRelevantesCurso.Columns.Item(Contador).ColumnName, CamposCursos.Length - 1)
                Next

                ' Row 0 of the joined table is dropped before export. Delete alone can leave it in
                ' Rows marked Deleted, and AcceptChanges removes it. An empty table skips both
                ' calls.
                If TablaCursos.Rows.Count > 0 Then
                    TablaCursos.Rows(0).Delete()
                    TablaCursos.AcceptChanges()
                End If

                ' infoRango is not cleared between blocks, so this export gets the identification
                ' cells plus the row 13 headings. The final argument, 13, is the same row as those
                ' headings.
                ExportaAExcel(TablaCursos, CamposCursos, infoRango, "InformeDocumentacionPendiente" & GeneraNombreArchivo, , , Libro, 1, 13)

                TablaCursos.Clear()
                TablaDatosRelevantesCurso.Clear()

                ' Teacher block: the same steps as the course block, keyed by IdDocenteCurso, with
                ' headings in row 18.
                TablaCursos = Datos.Select("up_fx_DocentesCurso_Select", "@IdCurso", RowCurso("IdCurso"))
                GestorParametros = New Recursos.Comun.Datos.GestorParametros
                GestorParametros.Add("@IdCurso", RowCurso("IdCurso"))
                GestorParametros.Add("@ObtenerCabeceras", 1)
                GestorParametros.Add("@OrdenarColumnasDocumentacionPorNombre", 1)
                GestorParametros.Add("@DevolverNombre", 1)
                TablaDatosRelevantesCurso = Datos.Select("up_fx_DocumentacionRegistro_Select_Pivot_DocentesCurso", GestorParametros)
                Recursos.Comun.ControlUX.UnirColumnasTablas(TablaCursos, TablaDatosRelevantesCurso, "IdDocenteCurso", "Id")

                ' Eight fixed fields, matching the headings in columns 2 to 9 of row 18.
                ReDim CamposCursos(7)
                CamposCursos.SetValue("NombreCompletoDocente", 0)
                CamposCursos.SetValue("CifNif", 1)
                CamposCursos.SetValue("Direccion", 2)
                CamposCursos.SetValue("CP", 3)
                CamposCursos.SetValue("Poblacion", 4)
                CamposCursos.SetValue("Telefono", 5)
                CamposCursos.SetValue("NombreTipoDocente", 6)
                CamposCursos.SetValue("ObservacionesDocumentacion", 7)

                infoRango.Add(sClave & " - 18,2", 18, 2, "Nombre del docente", "", , , True)
                infoRango.Add(sClave & " - 18,3", 18, 3, "NIF", "", , , True)
                infoRango.Add(sClave & " - 18,4", 18, 4, "Dirección", "", , , True)
                infoRango.Add(sClave & " - 18,5", 18, 5, "C.P.", "", , , True)
                infoRango.Add(sClave & " - 18,6", 18, 6, "Población", "", , , True)
                infoRango.Add(sClave & " - 18,7", 18, 7, "Teléfono", "", , , True)
                infoRango.Add(sClave & " - 18,8", 18, 8, "Tipo de docente", "", , , True)
                infoRango.Add(sClave & " - 18,9", 18, 9, "Observaciones de la documentación", "", , , True)
                ' Offset 9 here: pivot column 1 goes to Excel column 10, right after the eight
                ' fixed headings.
                For Contador As Integer = 1 To TablaDatosRelevantesCurso.Columns.Count - 1
                    infoRango.Add(sClave & " - 18," & (TablaDatosRelevantesCurso.Columns.IndexOf(TablaDatosRelevantesCurso.Columns.Item(Contador)) + 9), 18, (TablaDatosRelevantesCurso.Columns.IndexOf(TablaDatosRelevantesCurso.Columns.Item(Contador)) + 9), IsNull(TablaDatosRelevantesCurso.Rows.Item(0).Item(TablaDatosRelevantesCurso.Columns.Item(Contador).ColumnName), ""), "", , , True)
                    ReDim Preserve CamposCursos(CamposCursos.Length)
                    CamposCursos.SetValue(TablaDatosRelevantesCurso.Columns.Item(Contador).ColumnName, CamposCursos.Length - 1)
                Next

                If TablaCursos.Rows.Count > 0 Then
                    TablaCursos.Rows(0).Delete()
                    TablaCursos.AcceptChanges()
                End If

                ' This export also receives the entries added for the course block. Keys stay
                ' distinct because each one holds its own row and column.
                ExportaAExcel(TablaCursos, CamposCursos, infoRango, "InformeDocumentacionPendiente" & GeneraNombreArchivo, , , Libro, 1, 18)

                TablaCursos.Clear()
                TablaDatosRelevantesCurso.Clear()

                ' Student block: the same steps again, keyed by IdAlumnoCurso, with headings in
                ' row 33.
                TablaCursos = Datos.Select("up_fx_AlumnosCurso_Select", "@IdCurso", RowCurso("IdCurso"))
                GestorParametros = New Recursos.Comun.Datos.GestorParametros
                GestorParametros.Add("@IdCurso", RowCurso("IdCurso"))
                GestorParametros.Add("@ObtenerCabeceras", 1)
                GestorParametros.Add("@OrdenarColumnasDocumentacionPorNombre", 1)
                GestorParametros.Add("@DevolverNombre", 1)
                TablaDatosRelevantesCurso = Datos.Select("up_fx_DocumentacionRegistro_Select_Pivot_AlumnosCurso", GestorParametros)
                Recursos.Comun.ControlUX.UnirColumnasTablas(TablaCursos, TablaDatosRelevantesCurso, "IdAlumnoCurso", "Id")

                ' Twelve fixed fields, from NumeroFila to ObservacionesDocumentacion, match
                ' columns 2 to 13 of row 33.
                ReDim CamposCursos(11)
                CamposCursos.SetValue("NumeroFila", 0)
                CamposCursos.SetValue("NombreCompletoAlumno", 1)
                CamposCursos.SetValue("NifAlumno", 2)
                CamposCursos.SetValue("DireccionAlumnoCurso", 3)
                CamposCursos.SetValue("CPAlumnoCurso", 4)
                CamposCursos.SetValue("PoblacionAlumnoCurso", 5)
                CamposCursos.SetValue("TelefonoAlumnoCurso", 6)
                CamposCursos.SetValue("RazonSocialCentroTrabajo", 7)
                CamposCursos.SetValue("EstadoFinal", 8)
                CamposCursos.SetValue("EstadoMulticanal", 9)
                CamposCursos.SetValue("FechaEnvioDiplomaAlumnoCurso", 10)
                CamposCursos.SetValue("ObservacionesDocumentacion", 11)

                infoRango.Add(sClave & " - 33,2", 33, 2, "Nº", "", , , True)
                infoRango.Add(sClave & " - 33,3", 33, 3, "Nombre del alumno", "", , , True)
                infoRango.Add(sClave & " - 33,4", 33, 4, "NIF", "", , , True)
                infoRango.Add(sClave & " - 33,5", 33, 5, "Dirección", "", , , True)
                infoRango.Add(sClave & " - 33,6", 33, 6, "C.P.", "", , , True)
                infoRango.Add(sClave & " - 33,7", 33, 7, "Población", "", , , True)
                infoRango.Add(sClave & " - 33,8", 33, 8, "Teléfono", "", , , True)
                infoRango.Add(sClave & " - 33,9", 33, 9, "Empresa", "", , , True)
                infoRango.Add(sClave & " - 33,10", 33, 10, "Est. final", "", , , True)
                infoRango.Add(sClave & " - 33,11", 33, 11, "Est. multicanal", "", , , True)
                infoRango.Add(sClave & " - 33,12", 33, 12, "F. envío diploma", "", , , True)
                infoRango.Add(sClave & " - 33,13", 33, 13, "Observaciones de la documentación", "", , , True)
                ' Offset 13: pivot column 1 lands in Excel column 14, after the twelve fixed
                ' headings.
                For Contador As Integer = 1 To TablaDatosRelevantesCurso.Columns.Count - 1
                    infoRango.Add(sClave & " - 33," & (TablaDatosRelevantesCurso.Columns.IndexOf(TablaDatosRelevantesCurso.Columns.Item(Contador)) + 13), 33, (TablaDatosRelevantesCurso.Columns.IndexOf(TablaDatosRelevantesCurso.Columns.Item(Contador)) + 13), IsNull(TablaDatosRelevantesCurso.Rows.Item(0).Item(TablaDatosRelevantesCurso.Columns.Item(Contador).ColumnName), ""), "", , , True)
                    ReDim Preserve CamposCursos(CamposCursos.Length)
                    CamposCursos.SetValue(TablaDatosRelevantesCurso.Columns.Item(Contador).ColumnName, CamposCursos.Length - 1)
                Next

                If TablaCursos.Rows.Count > 0 Then
                    TablaCursos.Rows(0).Delete()
                    TablaCursos.AcceptChanges()
                End If

                ' Only this last export of each course passes True as the sixth argument; the
                ' first two leave it at its default.
                ExportaAExcel(TablaCursos, CamposCursos, infoRango, "InformeDocumentacionPendiente" & GeneraNombreArchivo, , True, Libro, 1, 33)

                TablaCursos.Clear()
                TablaDatosRelevantesCurso.Clear()


            Next
        Catch ex As Exception
            ' Only the exception and this form go to Log. The loop is not resumed, so courses
            ' after the failing one get no workbook.
            Log(ex, Me)
        End Try
    End Sub

   
    ''' <summary>
    ''' Opens the phase-1 report for the current grid course in a non-modal viewer. The filter
    ''' compares the report's CursosDeAccion.IdCurso field with the course id: for id 57 it reads
    ''' "{CursosDeAccion.IdCurso} = 57".
    ''' </summary>
    Private Sub InformeFase1(ByVal sender As Object, ByVal e As EventArgs)
        Dim row As DataRow
        Try
            row = CogeRegistroActual(uxgrdCursos)
            If row Is Nothing Then
                MsgBox("Seleccione un curso", MsgBoxStyle.Information, "Impresión")
                Exit Sub
            End If
            Dim oVisualizadorForm As New VisualizadorForm
            oVisualizadorForm.Filtro = "{CursosDeAccion.IdCurso} = " & row("IdCurso")
            oVisualizadorForm.Ruta = GLOBAL_Ruta + "\Listados\InformeFase1.rpt"
            oVisualizadorForm.Show()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the documentation detail form for the current course as a child of the main form. A
    ''' new instance is assigned to the field even when no row is selected, replacing any reference
    ''' held before.
    ''' </summary>
    Private Sub VerDocumentacion(ByVal sender As Object, ByVal e As EventArgs)
        Dim row As DataRow
        Try
            myDocumentacionPresencialControlDetalleForm = New DocumentacionPresencialControlDetalleForm
            row = CogeRegistroActual(uxgrdCursos)
            If row Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
            Else
                myDocumentacionPresencialControlDetalleForm.IdCurso = row(NombreIdRegistro)
                ' The password flag is read once here, when the form is opened.
                myDocumentacionPresencialControlDetalleForm.ContraseñaMarcadoDocumentacionCorrecta = bContraseñaMarcadoDocumentacionCorrecta
                myDocumentacionPresencialControlDetalleForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                myDocumentacionPresencialControlDetalleForm.Show()
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for the marking password in a modal dialog. The result goes into
    ''' bContraseñaMarcadoDocumentacionCorrecta, which detail forms opened later receive.
    ''' </summary>
    Private Sub ContraseñaMarcadoDocumentacion(ByVal sender As Object, ByVal e As EventArgs)
        Dim ContrasenaForm As New ContrasenaForm
        Try
            ContrasenaForm.Contrasena = "CONTRASENA_MARCADO_DOCUMENTACION"
            ' ShowDialog blocks until the dialog closes, so ContrasenaCorrecta is read only after
            ' the user has answered.
            ContrasenaForm.ShowDialog()
            If ContrasenaForm.ContrasenaCorrecta Then
                bContraseñaMarcadoDocumentacionCorrecta = True
                ' The button Text is set to the open-padlock name, and CargaIconosBarras is then
                ' rerun on the form.
                uxToolStripButtonContraseñaMarcadoDocumentacion.Text = "CandadoAbiertoAmarillo16"
                CargaIconosBarras(Me)
                If MsgBox("¿Desea abrir el formulario de registro de la documentación del curso?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Contraseña correcta") = MsgBoxResult.Yes Then
                    ' VerDocumentacion runs after the flag is set, so the form it opens receives
                    ' True.
                    VerDocumentacion(sender, e)
                End If
            Else
                ' A wrong password clears the flag even if an earlier attempt set it, so detail
                ' forms opened later do not receive it.
                bContraseñaMarcadoDocumentacionCorrecta = False
                uxToolStripButtonContraseñaMarcadoDocumentacion.Text = "CandadoCerradoAmarillo16"
                CargaIconosBarras(Me)
                MsgBox("La contraseña introducida no es correcta. Algunas opciones del formulario de registro de la documentación del curso permanecerán deshabilitadas.", MsgBoxStyle.Information, "Atención")
            End If
        Catch ex As Exception
            ' Failures in the dialog or the follow-up form are logged, and the flag keeps whatever
            ' value was last assigned.
            Log(ex, Me)
        End Try
    End Sub
End Class
