' Opens file documentation for a row clicked in one of four grids: course, students, teachers or
' companies. The click handler sends each click to one routine per grid, and each routine builds
' owner descriptors from the clicked row. The course, teacher and company routines assign their
' descriptor list to the shared InformacionArchivos.ListaPropiedadesArchivoForm before calling the
' base form's view-files handler, so that assignment must come first. The student routine instead
' passes its descriptor straight to a tree-mode file form. Student, teacher and company routines
' read the course name and id from the first row of the course grid, so that grid needs at least
' one row.
Imports Recursos.ModuloArchivos
Imports Recursos.Comun
Imports Recursos.Declaraciones
Imports General

Partial Public Class DocumentacionPresencialControlDetalleForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    ''' <summary>
    ''' Handles cell clicks for all four grids; any exception, including a failed cast of sender, is
    ''' logged against this form instead of propagating.
    ''' </summary>
    Private Sub uxgrd_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        Try
            ' A RowIndex of -1 is the column header row, so header clicks open nothing.
            If e.RowIndex <> -1 Then
                ' Each branch compares sender with a grid by Equals and then requires the clicked
                ' column to be that grid's own view-documentation column.
                If DirectCast(sender, DataGridView).Equals(uxgrdCurso) Then
                    If e.ColumnIndex = uxColumnVerDocumentacionCurso.Index Then
                        verDocuCurso(e.RowIndex)
                    End If
                ElseIf DirectCast(sender, DataGridView).Equals(uxgrdAlumnos) Then
                    If e.ColumnIndex = uxColumnVerDocumentacionAlumno.Index Then
                        verDocuAlumno(e.RowIndex)
                    End If
                ElseIf DirectCast(sender, DataGridView).Equals(uxgrdDocentes) Then
                    If e.ColumnIndex = uxColumnVerDocumentacionDocente.Index Then
                        verDocuDocente(e.RowIndex)
                    End If
                ElseIf DirectCast(sender, DataGridView).Equals(uxgrdEmpresas) Then
                    If e.ColumnIndex = uxColumnVerDocumentacionEmpresa.Index Then
                        verDocuEmpresa(e.RowIndex)
                    End If
                End If
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Sends a single Cursos descriptor, built from the clicked course row, through the shared list
    ''' to the base viewer.
    ''' </summary>
    Private Sub verDocuCurso(ByVal rowIndex As Integer)
        Dim listaProp As New List(Of PropiedadesDatosBusqueda)

        Try
            Dim docuCurso As New PropiedadesDatosBusqueda
            With docuCurso
                .IdTipoPropietario = TiposPropietariosArchivos.Cursos 'Documentación : Alumnos : Curso
                .CadenaIdsPropietario = uxgrdCurso.Rows(rowIndex).Cells(uxColumnIdCurso.Name).Value
                .CadenaNombresPropietario = uxgrdCurso.Rows(rowIndex).Cells(uxColumnDenominacion.Name).Value
                ' Every descriptor in this file sets this field to the same value, 2.
                .IdCampoEspecificoTipoPropietarioArchivosTipos = 2
            End With
            listaProp.Add(docuCurso)
            ' The shared list is assigned before the base handler, which is called with Nothing
            ' for both sender and event arguments.
            InformacionArchivos.ListaPropiedadesArchivoForm = listaProp

            'Mostramos formulario
            MyBase.myBotonVerArchivos_Click(Nothing, Nothing)
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other routines, this one skips the shared list and the base handler and opens the
    ''' tree form directly.
    ''' </summary>
    Private Sub verDocuAlumno(ByVal rowIndex As Integer)
        Dim listaProp As New List(Of PropiedadesDatosBusqueda)
        Dim esCursoLibreCorporativo As Boolean = False

        '--- ALUMNOCURSO ---
        Try
            Dim docuAlumno As New PropiedadesDatosBusqueda
            With docuAlumno
                .IdTipoPropietario = TiposPropietariosArchivos.AlumnosCurso 'Documentación : Alumnos : Inscripcion
                .CadenaIdsPropietario = uxgrdAlumnos.Rows(rowIndex).Cells(uxColumnIdAlumnoCurso.Name).Value
                ' The label joins the student name with the course name from row 0 of the course
                ' grid; if that grid is empty, Rows(0) throws and the error is only logged.
                .CadenaNombresPropietario = uxgrdAlumnos.Rows(rowIndex).Cells(uxColumnNombreAlumno.Name).Value & " Curso: " & uxgrdCurso.Rows(0).Cells(uxColumnDenominacion.Name).Value
                .IdCampoEspecificoTipoPropietarioArchivosTipos = 2
            End With

            'Mostramos formulario
            Dim formArb As New Archivos2ModoArbolForm
            formArb.PropiedadesDatos = docuAlumno
            formArb.MdiParent = GLOBAL_FormularioPrincipalInstancia
            formArb.ProcSelectArbolConsulta = "up_ArbolConsulta_AlumnosCursoPreinscripciones"
            formArb.Show()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Builds two descriptors from one teacher row, teacher-in-course first and then the teacher
    ''' alone, in that list order.
    ''' </summary>
    Private Sub verDocuDocente(ByVal rowIndex As Integer)
        Dim listaProp As New List(Of PropiedadesDatosBusqueda)

        Try
            'Mostramos el docente/curso
            Dim docuDocCur As New PropiedadesDatosBusqueda
            With docuDocCur
                .IdTipoPropietario = TiposPropietariosArchivos.DocentesCurso 'Documentación : Alumnos : Docente : Curso
                ' The same row supplies two different ids: IdDocenteCurso here and IdDocente for
                ' the second descriptor.
                .CadenaIdsPropietario = uxgrdDocentes.Rows(rowIndex).Cells(uxColumnIdDocenteCurso.Name).Value
                .CadenaNombresPropietario = uxgrdDocentes.Rows(rowIndex).Cells(uxColumnNombreDocente.Name).Value & " Curso: " & uxgrdCurso.Rows(0).Cells(uxColumnDenominacion.Name).Value
                .IdCampoEspecificoTipoPropietarioArchivosTipos = 2
            End With
            listaProp.Add(docuDocCur)

            'Mostramos el docente
            Dim docuDoc As New PropiedadesDatosBusqueda
            With docuDoc
                .IdTipoPropietario = TiposPropietariosArchivos.Docentes 'Documentación : Alumnos : Docente
                .CadenaIdsPropietario = uxgrdDocentes.Rows(rowIndex).Cells(uxColumnIdDocente.Name).Value
                .CadenaNombresPropietario = uxgrdDocentes.Rows(rowIndex).Cells(uxColumnNombreDocente.Name).Value
                .IdCampoEspecificoTipoPropietarioArchivosTipos = 2
            End With
            listaProp.Add(docuDoc)

            InformacionArchivos.ListaPropiedadesArchivoForm = listaProp

            'Mostramos formulario
            MyBase.myBotonVerArchivos_Click(Nothing, Nothing)
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the company-course link id for the clicked company and the course in row 0,
    ''' inserting the link when the lookup finds none.
    ''' </summary>
    Private Sub verDocuEmpresa(ByVal rowIndex As Integer)
        Dim listaProp As New List(Of PropiedadesDatosBusqueda)

        Try
            Dim idEmpresaCurso As Integer

            Dim gestor As New Datos.GestorParametros
            gestor.Add("@IdEmpresa", uxgrdEmpresas.Rows(rowIndex).Cells(uxColumnIdEmpresa.Name).Value)
            gestor.Add("@IdCurso", uxgrdCurso.Rows(0).Cells(uxColumnIdCurso.Name).Value)

            ' The select receives gestor.Clonar, while the insert below receives gestor itself
            ' after the output parameter has been added.
            Dim dr As DataRow = Datos.SelectRegistro("up_fx_Empresas_Cursos_Archivos_Select", gestor.Clonar)
            If dr Is Nothing Then
                ' @IdEmpresaCurso starts at 0 as an output parameter, and its value is read back
                ' only after Execute returns.
                gestor.Add("@IdEmpresaCurso", 0, ParameterDirection.Output)
                Datos.Execute("up_fx_Empresas_Cursos_Archivos_Insert", gestor)
                idEmpresaCurso = gestor("@IdEmpresaCurso").Value
            Else
                ' When the link already exists, its id comes from the IdEmpresaCurso column of the
                ' returned row.
                idEmpresaCurso = dr("IdEmpresaCurso")
            End If

            Dim docuEmprCur As New PropiedadesDatosBusqueda
            With docuEmprCur
                .IdTipoPropietario = TiposPropietariosArchivos.EmpresasCurso 'Documentación : Alumnos : Empresa : Curso
                ' The first descriptor is keyed by the link id, and the second below by the plain
                ' company id.
                .CadenaIdsPropietario = idEmpresaCurso
                .CadenaNombresPropietario = uxgrdEmpresas.Rows(rowIndex).Cells(uxColumnNombreEmpresa.Name).Value & " Curso: " & uxgrdCurso.Rows(0).Cells(uxColumnDenominacion.Name).Value
                .IdCampoEspecificoTipoPropietarioArchivosTipos = 2
            End With
            listaProp.Add(docuEmprCur)

            Dim docuEmp As New PropiedadesDatosBusqueda
            With docuEmp
                .IdTipoPropietario = TiposPropietariosArchivos.Empresas 'Documentación : Alumnos : Empresa
                .CadenaIdsPropietario = uxgrdEmpresas.Rows(rowIndex).Cells(uxColumnIdEmpresa.Name).Value
                .CadenaNombresPropietario = uxgrdEmpresas.Rows(rowIndex).Cells(uxColumnNombreEmpresa.Name).Value
                .IdCampoEspecificoTipoPropietarioArchivosTipos = 2
            End With
            listaProp.Add(docuEmp)

            InformacionArchivos.ListaPropiedadesArchivoForm = listaProp

            'Mostramos formulario
            MyBase.myBotonVerArchivos_Click(Nothing, Nothing)
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Holds a documentation id, a record id and the grid they belong to.
    ''' </summary>
    Private Structure CeldaModificada
        Dim IdDocumentacion As Integer
        Dim IdRegistro As Integer
        Dim Grid As Grids
    End Structure

    ''' <summary>
    ''' One value for each of the four grids that the click handler dispatches on.
    ''' </summary>
    Private Enum Grids
        Curso = 1
        Alumnos = 2
        Docentes = 3
        Empresas = 4
    End Enum

    Private Delegate Sub VB6ProcessExitDelegate(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Parameterless delegate types, one for each painting or loading routine they are named after.
    ''' </summary>
    Private Delegate Sub PintaGridAlumnosDelegate()
    Private Delegate Sub PintaGridDocentesDelegate()
    Private Delegate Sub CargaAlumnosDelegate()
    Private Delegate Sub CargaDocentesDelegate()
    Private Delegate Sub CargaDocumentacionAlumnosPivotDelegate()
    Private Delegate Sub CargaDocumentacionDocentesPivotDelegate()
End Class
