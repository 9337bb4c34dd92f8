' For each course row selected in the courses grid, fills a fresh copy of a Word template with
' that course's pending-documentation report and shows it. The course's own fields replace marker
' texts in the template, and several stored-procedure results become Word tables. The student list
' is read once and used twice: unchanged for the student table, and as a trimmed copy that is
' widened with a per-student pivot of registration documents. Any exception stops the remaining
' courses and is logged.
Imports Recursos
Imports Recursos.Comun
Imports EH = Recursos.Comun.ControlErrores
Imports Recursos.Comun.Office
Imports Directory = Recursos.ControlesCompletos.Directory

Partial Public Class DocumentacionPresencialControlForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

#Region "Declaraciones"

#End Region

#Region "Métodos Públicos"

#End Region

#Region "Métodos Privados"
    ''' <summary>
    ''' An empty selection shows a message and stops; more than ten selected courses need the user's
    ''' confirmation first, since each course gets its own document.
    ''' </summary>
    Private Sub WordDocumentacionPendiente(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim objWordDocumentacionPendiente As New Recursos.Comun.Office.GestorWord

Try

            Dim datosCurso As DataTable
            Dim datosAlumnos As DataTable
            Dim datosAlumnosNombre As DataTable
            Dim encuestas As DataTable
            Dim lstRows As List(Of DataRow) = CogeListaRegistrosSeleccionados(uxgrdCursos)

            If lstRows Is Nothing Then
                MsgBox("Seleccione al menos un curso", MsgBoxStyle.Information, "Atención")
                Exit Sub
            ElseIf lstRows.Count > 10 Then
                If MsgBox("Ha seleccionado más de 10 cursos, ¿desea continuar?", MsgBoxStyle.YesNo, "Pregunta") = MsgBoxResult.No Then Exit Sub
            End If


            For Each rTmp As DataRow In lstRows

                ' Each course fills its own copy of the template, with none of the texts and
                ' tables of the courses before it.
                objWordDocumentacionPendiente = New Recursos.Comun.Office.GestorWord
                ' The row's position in the selection, as text, suffixes every table name, so the
                ' third selected course uses "Alumnos2", "Observaciones2" and so on.
                Dim prefijo As String = lstRows.IndexOf(rTmp)
                objWordDocumentacionPendiente.RutaWord = GLOBAL_Ruta & "\Telrivel Captación\Documentos\InformeDocumentacionPendiente.doc"

            'Curso
                objWordDocumentacionPendiente.TextosSustituir.Add(rTmp("denominacion"), "xDenominacionAccionx")
                ' Each entry passes the course's field value first and the template marker it
                ' replaces second.
                objWordDocumentacionPendiente.TextosSustituir.Add(rTmp("NombreSolicitante"), "xNombreSolicitantex")
            objWordDocumentacionPendiente.TextosSustituir.Add(rTmp("AñoPlanAccionCurso"), "xAñoPlanAccionCursox")
                objWordDocumentacionPendiente.TextosSustituir.Add(rTmp("LugarImparticion"), "xLugarImparticionx")

                'Observaciones
                Dim dtObservaciones As DataTable = Datos.Select("up_fx_documentoscursocontrol", "@@IdCurso", rTmp("IdCurso"), "@@IdTipo", 1)
                ' The pattern matches every column name that contains neither "nombre" nor
                ' "sRecibido"; those are the columns passed for removal.
                EliminaColumnasDataTable(dtObservaciones, "^((?!nombre|sRecibido).)*$")
                objWordDocumentacionPendiente.Tablas.Add("DocumentacionCurso" & prefijo, 2, TablaWord.ModoLlenadoColumnas.XColumnas, dtObservaciones)

                'NumeroEncuentas
                encuestas = Datos.Select("up_fx_DocumentacionCurso_Select_Corto", "@IdCurso", rTmp("IdCurso"))
                ' Without survey rows the xNumeroEncuestasx marker gets no substitution and no
                ' Observaciones table is added for this course; with rows, the count is read from
                ' the first row only.
                If Not encuestas Is Nothing AndAlso encuestas.Rows.Count > 0 Then
                    objWordDocumentacionPendiente.TextosSustituir.Add(IsNull(encuestas.Rows(0), "NumeroEncuestas", ""), "xNumeroEncuestasx")
                    objWordDocumentacionPendiente.Tablas.Add("Observaciones" & prefijo, 6, encuestas)
                    objWordDocumentacionPendiente.Tablas("Observaciones" & prefijo).RelacionIndiceColumna.Add(1, "Observaciones")
                End If

                'Alumnos
                datosAlumnos = Datos.Select("up_fx_Alumnos_Select_DatosParaDocumentacionPendiente", "@IdCurso", rTmp("IdCurso"))
                ' Copy gives a separate table, so the columns removed from it below leave the
                ' table handed to the Alumnos table untouched.
                datosAlumnosNombre = datosAlumnos.Copy
                objWordDocumentacionPendiente.Tablas.Add("Alumnos" & prefijo, 5, datosAlumnos, 2)
                objWordDocumentacionPendiente.Tablas("Alumnos" & prefijo).RelacionIndiceColumna.Add(1, "NombreAlumno")
            objWordDocumentacionPendiente.Tablas("Alumnos" & prefijo).RelacionIndiceColumna.Add(2, "TelefonoAlumno")

            objWordDocumentacionPendiente.Tablas("Alumnos" & prefijo).RelacionIndiceColumna.Add(3, "CentroTrabajo")

            objWordDocumentacionPendiente.Tablas("Alumnos" & prefijo).RelacionIndiceColumna.Add(4, "TelefonoCentroTrabajo")
            objWordDocumentacionPendiente.Tablas("Alumnos" & prefijo).RelacionIndiceColumna.Add(5, "ProvinciaCentroTrabajo")

            'Registros
            If GLOBAL_IdTipoUsuario = -4 Or GLOBAL_IdTipoUsuario = -5 Or GLOBAL_IdTipoUsuario = -6 Then
                ' User types -4, -5 and -6 keep only the name and the join key; every other type
                ' also keeps the final status column, which later receives the "ESTADO FINAL"
                ' heading.
                EliminaColumnasDataTable(datosAlumnosNombre, "^((?!NombreAlumno|IdAlumnoCurso).)*$")
            Else
                EliminaColumnasDataTable(datosAlumnosNombre, "^((?!NombreAlumno|EstadoFinalAlumno|IdAlumnoCurso).)*$")
            End If
            Dim gParam As New GestorParametros
            gParam.Add("@IdCurso", rTmp("IdCurso"))
            gParam.Add("@ObtenerCabeceras", 1)
            gParam.Add("@DevolverNombre", 1)
            ' The pivot's Id column is matched to IdAlumnoCurso when its columns are joined onto
            ' the trimmed student copy.
            datosCurso = Datos.Select("up_fx_DocumentacionRegistro_Select_Pivot_AlumnosCurso", gParam)
            UnirColumnasTablas(datosAlumnosNombre, datosCurso, "IdAlumnoCurso", "Id", "0", True)
            ' Row 0 of the joined table has its values overwritten with the section heading, and
            ' for the other user types with the status heading too.
            datosAlumnosNombre.Rows(0).Item("NombreAlumno") = "15.     ALUMNOS"
            If Not (GLOBAL_IdTipoUsuario = -4 Or GLOBAL_IdTipoUsuario = -5 Or GLOBAL_IdTipoUsuario = -6) Then datosAlumnosNombre.Rows(0).Item("EstadoFinalAlumno") = "ESTADO FINAL"
            ' IdAlumnoCurso served only as the join key, so it is dropped by exact name before the
            ' table is added.
            EliminaColumnasDataTable(datosAlumnosNombre, "IdAlumnoCurso", RegExp.TipoComparacion.Exacta)
            objWordDocumentacionPendiente.Tablas.Add("DocumentacionRegistro" & prefijo, 3, TablaWord.ModoLlenadoColumnas.XColumnas, datosAlumnosNombre)

                ' MuestraWord runs once per course, so N selected courses produce N documents.
                objWordDocumentacionPendiente.MuestraWord()

        Next

        Catch ex As Exception
            ' The Try encloses the whole loop, so a failure on one course also skips every course
            ' after it; the error is logged against this form.
            EH.Log(ex, Me)
        End Try

    End Sub

#End Region
End Class
