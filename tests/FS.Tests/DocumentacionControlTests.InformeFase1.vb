Imports Xunit
Imports Recursos
Imports Recursos.Comun
Imports Documentos

Partial Public Class DocumentacionControlTests

    ''' <summary>
    ''' Informes > Informe fase I of the course selected among those found shows that course and
    ''' its students, each with the state of their documents, and no row of another course.
    ''' </summary>
    <Fact>
    Public Sub ElInformeFase1MuestraElCursoSeleccionadoYSusAlumnos()
        Conectar()
        Declaraciones.GLOBAL_Ruta = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        Dim elegido As Integer = NuevoCurso("CF1")
        Dim otro As Integer = NuevoCurso("CF2")
        ' Both courses share the delivery note, so the search finds both and the report must
        ' follow the selected row, not the whole search.
        Sql("UPDATE Cursos SET NAlbaranDoc = 'ALB-F1' WHERE IdCurso IN (@p0, @p1)", elegido, otro)
        ' The document belongs to the chosen course only.
        Dim documento As Integer = Insertar("INSERT INTO DocumentacionNecesariaCurso (Nombre, IdDocumentacionNecesariaCursoTipo, IdCurso) VALUES ('Ficha fase I', 2, @p0)", elegido)
        ' Elena gets a record with Recibido 3, Mario gets none, and Otilia belongs to the other
        ' course and must not appear.
        For Each alumno In {New With {.Curso = elegido, .Nombre = "Elena", .Recibido = CObj(3)},
                            New With {.Curso = elegido, .Nombre = "Mario", .Recibido = CObj(Nothing)},
                            New With {.Curso = otro, .Nombre = "Otilia", .Recibido = CObj(Nothing)}}
            ' The inner insert creates the student, and its new id becomes IdAlumno of the
            ' enrolment.
            Dim matricula As Integer = Insertar("INSERT INTO AlumnosCurso (IdCurso, IdAlumno) VALUES (@p0, @p1)", alumno.Curso,
                                                Insertar("INSERT INTO Alumnos (Nombre, Apellidos) VALUES (@p0, 'Fase')", alumno.Nombre))
            If alumno.Recibido IsNot Nothing Then Sql("INSERT INTO DocumentacionRegistro (IdDocumentacion, IdAlumnoCurso, Recibido) VALUES (@p0, @p1, @p2)", documento, matricula, alumno.Recibido)
        Next

        Using formulario As New DocumentacionPresencialControlForm
            formulario.Show()
            Dim cursos = BuscarCursos(formulario, "ALB-F1")
            ' Setting CurrentCell on the row bound to the chosen IdCurso selects that course among
            ' the two found.
            cursos.CurrentCell = cursos.Rows.Cast(Of DataGridViewRow).Single(Function(f) CInt(CType(f.DataBoundItem, DataRowView)("IdCurso")) = elegido).Cells(0)

            Invocar(formulario, "InformeFase1", Nothing, EventArgs.Empty)

            ' The report opens in a viewer form; Single fails unless exactly one is open.
            Using visor As VisualizadorForm = Application.OpenForms.OfType(Of VisualizadorForm).Single()
                Dim informe = Miembro(Of Form)(visor, "myVisualizadorReportForm")
                ' The report rows are read from the ListView inside the viewer control, and each
                ' row becomes a dictionary from column header to cell text.
                Dim filas = Miembro(Of Control)(informe, "uxCrystalReportViewer").Controls.OfType(Of ListView)().Single()
                Dim columnas = filas.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text).ToList()
                Dim valores = filas.Items.Cast(Of ListViewItem)().Select(Function(f) columnas.ToDictionary(Function(c) c, Function(c) f.SubItems(columnas.IndexOf(c)).Text)).ToList()

                ' Distinct over id and course name must leave a single entry, the chosen course,
                ' whose name joins the year and the plan, action and course codes.
                Assert.Equal({elegido & " 2025/CF1/A1/CF1"}, valores.Select(Function(f) f("IdCurso") & " " & f("Curso")).Distinct())
                ' A missing record reads as "No recibida" and Recibido 3 as "Recibida", in student
                ' order.
                Assert.Equal({"Fase, Elena|Recibida", "Fase, Mario|No recibida"},
                             valores.Where(Function(f) f("Documento") = "Ficha fase I").Select(Function(f) f("Alumno") & "|" & f("Estado")))
            End Using
        End Using
    End Sub

End Class
