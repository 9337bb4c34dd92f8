' Loads a course's required documents and their reception status into four grids (course,
' students, teachers, companies) and fills one label with inspection summaries. For each grid, a
' column loader adds one column per document, tags it with the document id, and first resets the
' Tag of every existing column to 0. The matching value loader then compares each column's Tag
' with the iddocumentacion of stored-procedure rows and writes "Sí", "N.r." or "No" into the bound
' DataTable, so it must run after its column loader. In ModoAperturaFormulario.ConDatos mode the
' queries cover the whole course; otherwise they cover only the single id held for that grid.
' Every method catches its exceptions and passes them to Log, so a failure stops that load
' part-way instead of propagating.
Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.ControlErrores
Imports BrataFen.ComunFG.Datos
Partial Public Class CursosAlumnosDocentesEmpresasForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda


#Region "Declaraciones"

    ''' <summary>
    ''' Set only during the first CargaCurso, while bFormularioCargado is false and the picker is
    ''' checked; otherwise it stays Nothing.
    ''' </summary>
    Private dtFechaPasoFacturasDocumentacionOriginal? As Date

#End Region

#Region "Constantes"

#End Region

#Region "Funcionalidad Curso"


    Private Sub CargaCurso()

        Dim myGestor As New GestorParametros
        Try

            'Cargo Curso
            myGestor.Add("@IdCurso", iIdCurso)
            ' Later steps read row 0 of this table. An empty result throws IndexOutOfRange, which
            ' is logged and ends the load before any document column is added.
            myDataTableCurso = Datos.Select("up_fx_CursosDeAccion_Select", myGestor)
            ' On later reloads the picker keeps its current value, because it is written only
            ' before the form is marked loaded.
            If Not bFormularioCargado Then
                PonerValor(myDataTableCurso.Rows.Item(0)("FechaPasoFacturasDocumentacion"), uxpckFechaPasoFacturasDocumentacion)
                If uxpckFechaPasoFacturasDocumentacion.DateChecked Then dtFechaPasoFacturasDocumentacionOriginal = uxpckFechaPasoFacturasDocumentacion.Valor
            End If

            CargaGrid(myDataTableCurso, uxgrdCurso)
            ' Captured once, before any document column exists, so reloads keep the first value.
            ' For example, 8 bound columns give iColumnaCurso = 7, and CargaCursoDocumentosValor
            ' starts its column loop at table column 7.
            If Not bGuardadaColumnaCurso Then
                iColumnaCurso = uxgrdCurso.ColumnCount - 1
                bGuardadaColumnaCurso = True
            End If
            ' A course whose Modalidad is 4 loses the toolbar button that sets the final state of
            ' all students.
            If CInt(myDataTableCurso.Rows.Item(0)("Modalidad")) = 4 Then EliminaBotonBarra(uxToolStripAlumnos, uxToolStripButtonEstadoFinalTodosAlumnos)

            ' Tag 0 keeps fixed columns from matching a document in CargaCursoDocumentosValor,
            ' unless a document id is itself 0.
            For Each C As DataGridViewColumn In uxgrdCurso.Columns
                C.Tag = 0
            Next

            'Cargo Documentacion necesaria por Curso
            Dim oDataTableDocumentacion As DataTable
            ' Each row's nombre becomes the header, the suffix of the grid column name and the
            ' DataTable column name; iddocumentacionnecesariacurso becomes the Tag.
            oDataTableDocumentacion = BrataFen.ComunFG.Datos.CargaDocumentacion(IdCurso, 1)

            Dim NombreColumna As String
            For Each rw1 As DataRow In oDataTableDocumentacion.Rows
                NombreColumna = "uxColumn" & CStr(rw1("nombre"))
                uxgrdCurso.Columns.Add(NombreColumna, CStr(rw1("nombre")))
                uxgrdCurso.Columns(NombreColumna).Tag = rw1("iddocumentacionnecesariacurso")
                uxgrdCurso.Columns(NombreColumna).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                uxgrdCurso.Columns(NombreColumna).DataPropertyName = CStr(rw1("nombre"))
                uxgrdCurso.Columns(NombreColumna).Width = 65
                ' The DataTable column shares the grid column's DataPropertyName, so the bound
                ' grid can show the values written later. A repeated nombre makes this Add throw;
                ' the exception is logged and the remaining documents get no column.
                myDataTableCurso.Columns.Add(CStr(rw1("nombre")))
            Next

            FormatoRapidoGrid(uxgrdCurso)

        Catch myExcepcion As Exception
            Log(myExcepcion, Me)

        End Try

    End Sub
#End Region

#Region "Funcionalidad Alumno"

    Private Sub CargaDocumentacionAlumnosPivot()

        Dim myDataTableAux As New DataTable
        Dim lIdsAColocarEnColumnsPivot As New List(Of String)
        Dim myGestor As New GestorParametros

        Try

            ' Columns present before the merge get Tag 0, so only tags assigned by the merge can
            ' match a document in CargaAlumnosDocumentosValor.
            For Each C As DataGridViewColumn In uxgrdAlumnos.Columns
                C.Tag = 0
            Next

            ' ConDatos queries every student of the course; otherwise only iIdAlumnoCurso is sent
            ' as the id-list parameter.
            If iModoApertura = ModoAperturaFormulario.ConDatos Then
                myGestor.Add("@IdCurso", iIdCurso)
            Else
                myGestor.Add("@CadenaIdsAlumnosCurso", iIdAlumnoCurso)
            End If

            myGestor.Add("@ObtenerCabeceras", 1)
            myDataTableAux = Datos.Select("up_fx_DocumentacionRegistro_Select_Pivot_AlumnosCurso", myGestor)

            ' Merges the procedure's columns into myDataTableAlumnos and uxgrdAlumnos, naming
            ' IdAlumnoCurso and Id as the key column of each table.
            UnirColumnasTablas(myDataTableAlumnos, myDataTableAux, uxgrdAlumnos, "IdAlumnoCurso", "Id", "0")

            FormatoRapidoGrid(uxgrdAlumnos)

        Catch myExcepcion As Exception
            Log(myExcepcion, Me)
        End Try

    End Sub

#End Region

#Region "Funcionalidad docente"

    Private Sub CargaDocumentacionDocentesPivot()

        Dim myDataTableAux As New DataTable
        Dim lIdsAColocarEnColumnsPivot As New List(Of String)
        Dim myGestor As New GestorParametros

        Try

            ' Layout is resumed on the normal path and after a caught error.
            uxgrdDocentes.SuspendLayout()

            For Each C As DataGridViewColumn In uxgrdDocentes.Columns
                C.Tag = 0
            Next

            ' Same course-wide versus single-id choice as the student loader, using
            ' iIdDocenteCurso.
            If iModoApertura = ModoAperturaFormulario.ConDatos Then
                myGestor.Add("@IdCurso", iIdCurso)
            Else
                myGestor.Add("@CadenaIdsDocentesCurso", iIdDocenteCurso)
            End If

            myGestor.Add("@ObtenerCabeceras", 1)
            myDataTableAux = Datos.Select("up_fx_DocumentacionRegistro_Select_Pivot_DocentesCurso", myGestor)

            ' Merges into myDataTableDocentes and uxgrdDocentes, keyed on IdDocenteCurso and Id.
            UnirColumnasTablas(myDataTableDocentes, myDataTableAux, uxgrdDocentes, "IdDocenteCurso", "Id", "0")

            FormatoRapidoGrid(uxgrdDocentes)

            uxgrdDocentes.ResumeLayout()

        Catch myExcepcion As Exception
            Log(myExcepcion, Me)
            uxgrdDocentes.ResumeLayout()
        End Try

    End Sub

#End Region

#Region "Funcionalidad Empresa"

    Private Sub CargaDocumentacionEmpresasPivot()

        Dim myDataTableAux As New DataTable
        Dim lIdsAColocarEnColumnsPivot As New List(Of String)
        Dim myGestor As New GestorParametros

        Try

            uxgrdEmpresas.SuspendLayout()

            For Each C As DataGridViewColumn In uxgrdEmpresas.Columns
                C.Tag = 0
            Next

            ' Both modes send the course id; outside ConDatos the result is also limited to
            ' iIdEmpresa.
            If iModoApertura = ModoAperturaFormulario.ConDatos Then
                myGestor.Add("@IdCurso", iIdCurso)
            Else
                myGestor.Add("@IdCurso", iIdCurso)
                myGestor.Add("@CadenaIdsEmpresas", iIdEmpresa)
            End If

            myGestor.Add("@ObtenerCabeceras", 1)
            myDataTableAux = Datos.Select("up_fx_DocumentacionRegistro_Select_Pivot_EmpresasCurso", myGestor)

            ' Merges into myDataTableEmpresas and uxgrdEmpresas, keyed on IdEmpresa and Id.
            UnirColumnasTablas(myDataTableEmpresas, myDataTableAux, uxgrdEmpresas, "IdEmpresa", "Id", "0")

            FormatoRapidoGrid(uxgrdEmpresas)

            uxgrdEmpresas.ResumeLayout()

        Catch myExcepcion As Exception
            Log(myExcepcion, Me)
            uxgrdEmpresas.ResumeLayout()
        End Try

    End Sub

#End Region

#Region "Funcionalidad Datagridviews"

    Private Sub CargaCursoDocumentosValor()

        Dim myDataTableAux As New DataTable
        Dim i As Integer

        Try

            ' The course rows are not filtered by id, so every course row is matched against all
            ' documentation rows returned for iIdCurso.
            For Each rw1 As DataRow In myDataTableCurso.Rows

                myDataTableAux = Datos.Select("up_fx_DocumentacionCurso_Select", "@IdCurso", iIdCurso)

                ' Columns from iColumnaCurso onward are checked. A table column with no grid
                ' column named "uxColumn" plus its name is skipped by the IsNot Nothing test.
                For i = iColumnaCurso To myDataTableCurso.Columns.Count - 1

                    For Each rw2 As DataRow In myDataTableAux.Rows

                        If uxgrdCurso.Columns("uxColumn" & myDataTableCurso.Columns(i).ColumnName) IsNot Nothing AndAlso CInt(uxgrdCurso.Columns("uxColumn" & myDataTableCurso.Columns(i).ColumnName).Tag) = CInt(rw2("iddocumentacion")) Then
                            ' Example: a column with Tag 5 and a row with iddocumentacion 5 and
                            ' recibido 2 gives "N.r." in that cell. A recibido of 1 gives "Sí",
                            ' and any other value gives "No". A column with no matching row keeps
                            ' its current value.
                            Select Case CInt(rw2("recibido"))
                                Case 1
                                    rw1.Item(myDataTableCurso.Columns(i).ColumnName) = "Sí"
                                Case 2
                                    rw1.Item(myDataTableCurso.Columns(i).ColumnName) = "N.r."
                                Case Else
                                    rw1.Item(myDataTableCurso.Columns(i).ColumnName) = "No"
                            End Select
                            ' Exit For leaves only the loop over documentation rows, so the next
                            ' column is still processed.
                            Exit For
                        End If

                    Next

                Next

            Next

        Catch myExcepcion As Exception
            Log(myExcepcion, Me)

        End Try
    End Sub

    Private Sub CargaAlumnosDocumentosValor()

        Dim myDataTableAux As New DataTable
        Dim i As Integer

        Try

            ' With no students there is nothing to fill, so the method returns before querying.
            If myDataTableAlumnos.Rows.Count = 0 Then Exit Sub

            If iModoApertura = ModoAperturaFormulario.ConDatos Then
                ' Only students visible in the grid are queried. Hidden rows find no rows after
                ' filtering, so their cells stay as they were.
                myDataTableAux = Datos.Select("up_fx_DocumentacionAlumno_Select", "@CadenaIdsAlumnosCurso", CreaListaEnterosVisibles(uxgrdAlumnos, "idalumnocurso", ","))
            Else
                myDataTableAux = Datos.Select("up_fx_DocumentacionAlumno_Select", "@CadenaIdsAlumnosCurso", iIdAlumnoCurso)
            End If

            For Each rw1 As DataRow In myDataTableAlumnos.Rows

                ' Limits the documentation rows to the current student. ToTable copies the
                ' filtered rows again on each column pass.
                myDataTableAux.DefaultView.RowFilter = "IdAlumnoCurso = " & CStr(rw1("idalumnocurso"))

                For i = iColumnaAlumno To myDataTableAlumnos.Columns.Count - 1

                    For Each rw2 As DataRow In myDataTableAux.DefaultView.ToTable.Rows

                        ' A column matches when its Tag equals the row's iddocumentacion. Example:
                        ' Tag 12 with recibido 1 writes "Sí" into that student's cell for that
                        ' column.
                        If uxgrdAlumnos.Columns("uxColumn" & myDataTableAlumnos.Columns(i).ColumnName) IsNot Nothing AndAlso CInt(uxgrdAlumnos.Columns("uxColumn" & myDataTableAlumnos.Columns(i).ColumnName).Tag) = CInt(rw2("iddocumentacion")) Then
                            Select Case CInt(rw2("recibido"))
                                Case 1
                                    rw1.Item(myDataTableAlumnos.Columns(i).ColumnName) = "Sí"
                                Case 2
                                    rw1.Item(myDataTableAlumnos.Columns(i).ColumnName) = "N.r."
                                Case Else
                                    rw1.Item(myDataTableAlumnos.Columns(i).ColumnName) = "No"
                            End Select
                            Exit For
                        End If

                    Next

                Next

            Next

        Catch myExcepcion As Exception
            Log(myExcepcion, Me)

        End Try

    End Sub

    Private Sub CargaDocentesDocumentosValor()

        Dim myDataTableAux As New DataTable
        Dim i As Integer

        Try

            ' An empty teacher table returns without querying.
            If myDataTableDocentes.Rows.Count = 0 Then Exit Sub

            If iModoApertura = ModoAperturaFormulario.ConDatos Then
                ' ConDatos queries only teachers visible in uxgrdDocentes; hidden rows keep their
                ' values.
                myDataTableAux = Datos.Select("up_fx_DocumentacionDocente_Select", "@CadenaIdsDocentesCurso", CreaListaEnterosVisibles(uxgrdDocentes, "IdDocenteCurso", ","))
            Else
                myDataTableAux = Datos.Select("up_fx_DocumentacionDocente_Select", "@CadenaIdsDocentesCurso", iIdDocenteCurso)
            End If

            For Each rw1 As DataRow In myDataTableDocentes.Rows

                ' Filters the documentation rows to the current teacher before the column loop,
                ' with the same Tag matching and recibido mapping as for students.
                myDataTableAux.DefaultView.RowFilter = "IdDocenteCurso = " & CStr(rw1("iddocentecurso"))
                For i = iColumnaDocente To myDataTableDocentes.Columns.Count - 1

                    For Each rw2 As DataRow In myDataTableAux.DefaultView.ToTable.Rows

                        If uxgrdDocentes.Columns("uxColumn" & myDataTableDocentes.Columns(i).ColumnName) IsNot Nothing AndAlso CInt(uxgrdDocentes.Columns("uxColumn" & myDataTableDocentes.Columns(i).ColumnName).Tag) = CInt(rw2("iddocumentacion")) Then
                            Select Case CInt(rw2("recibido"))
                                Case 1
                                    rw1.Item(myDataTableDocentes.Columns(i).ColumnName) = "Sí"
                                Case 2
                                    rw1.Item(myDataTableDocentes.Columns(i).ColumnName) = "N.r."
                                Case Else
                                    rw1.Item(myDataTableDocentes.Columns(i).ColumnName) = "No"
                            End Select
                            Exit For
                        End If

                    Next

                Next

            Next

        Catch myExcepcion As Exception
            Log(myExcepcion, Me)

        End Try

    End Sub

    Private Sub CargaEmpresasDocumentosValor()

        Dim myDataTableAux As New DataTable
        Dim i As Integer

        Try

            ' An empty company table returns without querying.
            If myDataTableEmpresas.Rows.Count = 0 Then Exit Sub

            If iModoApertura = ModoAperturaFormulario.ConDatos Then
                ' The course id is sent in both modes; ConDatos limits the query to companies
                ' visible in uxgrdEmpresas.
                myDataTableAux = Datos.Select("up_fx_DocumentacionEmpresa_Select", "@CadenaIdsEmpresa", CreaListaEnterosVisibles(uxgrdEmpresas, "IdEmpresa", ","), "@IdCurso", iIdCurso)
            Else
                myDataTableAux = Datos.Select("up_fx_DocumentacionEmpresa_Select", "@CadenaIdsEmpresa", iIdEmpresa, "@IdCurso", iIdCurso)
            End If

            For Each rw1 As DataRow In myDataTableEmpresas.Rows

                ' Filters the rows by IdEmpresa; the Tag matching and value mapping are the same
                ' as in the other grids.
                myDataTableAux.DefaultView.RowFilter = "IdEmpresa = " & CStr(rw1("IdEmpresa"))

                For i = iColumnaEmpresa To myDataTableEmpresas.Columns.Count - 1

                    For Each rw2 As DataRow In myDataTableAux.DefaultView.ToTable.Rows

                        If uxgrdEmpresas.Columns("uxColumn" & myDataTableEmpresas.Columns(i).ColumnName) IsNot Nothing AndAlso CInt(uxgrdEmpresas.Columns("uxColumn" & myDataTableEmpresas.Columns(i).ColumnName).Tag) = CInt(rw2("iddocumentacion")) Then
                            Select Case CInt(rw2("recibido"))
                                Case 1
                                    rw1.Item(myDataTableEmpresas.Columns(i).ColumnName) = "Sí"
                                Case 2
                                    rw1.Item(myDataTableEmpresas.Columns(i).ColumnName) = "N.r."
                                Case Else
                                    rw1.Item(myDataTableEmpresas.Columns(i).ColumnName) = "No"
                            End Select
                            Exit For
                        End If

                    Next

                Next

            Next

        Catch myExcepcion As Exception
            Log(myExcepcion, Me)

        End Try

    End Sub

#End Region

#Region "Funcionalidad Inspecciones"
    ''' <summary>
    ''' Empties the shared label and writes one line per official inspection to it.
    ''' CargaDatosInspeccionTelrivel appends to the same label, so it must run after this.
    ''' </summary>
    Private Sub CargaDatosInspeccionInem()
        Dim dtTabla As New DataTable
        Dim drRow As DataRow
        Try
            ' The query runs before the label is cleared, so if it throws, the label keeps its
            ' previous text.
            dtTabla = Datos.Select("up_fx_InspeccionesInem_Select_Corto", "@IdCUrso", CLng(IdCurso))
            uxlblInspeccionInem.Text = String.Empty
            If dtTabla.Rows.Count > 0 Then
                For Each drRow In dtTabla.Rows
                    With drRow
                        ' A Cr is added only once the label already has text, so the first line
                        ' has no leading break. Dates are shown as dd/MM/yyyy.
                        uxlblInspeccionInem.Text = uxlblInspeccionInem.Text & CStr(IIf(uxlblInspeccionInem.Text.Length > 0, Microsoft.VisualBasic.ControlChars.Cr, String.Empty)) & "Inspección INEM: " & Format(.Item("Fecha"), "dd/MM/yyyy") & ". Alumnos en Aula: " & CStr(.Item("AlumnosAula")) & ". Alumnos Parte: " & CStr(.Item("AlumnosParte"))
                    End With
                Next
            End If
        Catch oExcepcion As Exception
            Log(oExcepcion, Me)
        End Try
    End Sub

    Private Sub CargaDatosInspeccionTelrivel()
        Dim dtTabla As New DataTable
        Dim drRow As DataRow
        Try
            ' The label is not cleared here; lines are appended after those already written to
            ' uxlblInspeccionInem.
            dtTabla = Datos.Select("up_fx_Inspecciones_Select_Corto", "@IdCurso", CLng(IdCurso))
            If dtTabla.Rows.Count > 0 Then
                For Each drRow In dtTabla.Rows
                    With drRow
                        ' If the label is still empty, the first appended line gets no leading Cr,
                        ' which follows the same separator rule as the previous method.
                        uxlblInspeccionInem.Text = uxlblInspeccionInem.Text & CStr(IIf(uxlblInspeccionInem.Text.Length > 0, Microsoft.VisualBasic.ControlChars.Cr, String.Empty)) & "Inspección de Telrivel: " & Format(.Item("Fecha"), "dd/MM/yyyy") & ". Observaciones: " & CStr(.Item("Observaciones")) & ". INP. por " & CStr(.Item("NombrePer"))
                    End With
                Next
            End If
        Catch oExcepcion As Exception
            Log(oExcepcion, Me)
        End Try
    End Sub

#End Region

End Class
