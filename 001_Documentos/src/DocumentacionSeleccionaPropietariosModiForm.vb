' Builds a list of file owners for a set of courses from the ticked checkboxes, then opens the
' multi-owner files form with that list. GuardarOtrosDatos runs one stored procedure per checkbox
' group and turns each returned row into one or more Propietario records, each with its own
' numeric type code. Student and pre-enrolment queries filter by student-course ids when
' DocumentosAlumnos is True and by course ids otherwise. The other groups always use course ids.
' The standard load, validate and save overrides do no real work, so the caller must set the
' id-string properties before GuardarOtrosDatos runs.
Imports Recursos.Comun

Public Class DocumentacionSeleccionaPropietariosModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

#Region "Variables de control"
    ''' <summary>
    ''' Returns an empty table, so the base form has no record to load or bind.
    ''' </summary>
    Public Overrides Function CargarDatos() As System.Data.DataTable
        Return New DataTable
    End Function

    Public Overrides Sub CargarControles()

    End Sub

    Public Overrides Sub PostInicializacion()

    End Sub

    ''' <summary>
    ''' Accepts every input, since nothing is checked before the save step.
    ''' </summary>
    Public Overrides Function ValidarDatos() As Boolean
        Try

            Return True
        Catch ex As Exception
            ControlErrores.Log(ex, Me)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Empty, so nothing is written through the link manager; the only output is the form opened in
    ''' GuardarOtrosDatos.
    ''' </summary>
    Public Overrides Sub GuardarDatos(ByRef enlaces As Recursos.Comun.Datos.GestorEnlaces)

    End Sub
#End Region

#Region "Funciones"
    ''' <summary>
    ''' Comma-separated course ids. Teachers, companies and the course owners themselves are always
    ''' filtered by this value, and students too unless DocumentosAlumnos is True.
    ''' </summary>
    Public Property CadenaIdsCursos As String
    ''' <summary>
    ''' When True, the student and pre-enrolment queries receive CadenaIdsAlumnoCursos in place of
    ''' CadenaIdsCursos.
    ''' </summary>
    Public Property DocumentosAlumnos As Boolean
    Public Property CadenaIdsAlumnoCursos As String

    ''' <summary>
    ''' Opens a new owner-list form on every call, even when no box is ticked and the list is empty.
    ''' </summary>
    Public Overrides Sub GuardarOtrosDatos()
        Dim FuxArchivos2VariosTiposPropietariosForm As New General.Archivos2VariosTiposPropietariosForm
        Dim dt As DataTable


        Dim propietarios As New List(Of Recursos.ModuloArchivos.Propietario)
        Dim propietario As Recursos.ModuloArchivos.Propietario

        ' Both student boxes share one query, so it runs once. Each row then adds one owner per
        ' ticked box; for example, 3 rows with both boxes ticked give 6 owners.
        If uxchkAlumnos.Checked Or uxchkAlumnosCurso.Checked Then

            If DocumentosAlumnos Then
                dt = Datos.Select("up_fx_AlumnosCurso_Select_Corto", "@CadenaIdsAlumnosCurso", CadenaIdsAlumnoCursos)
            Else
                dt = Datos.Select("up_fx_AlumnosCurso_Select_Corto", "@CadenaIdsCursos", CadenaIdsCursos)
            End If
            For Each drAlumnos As DataRow In dt.Rows
                If uxchkAlumnos.Checked = True Then
                    propietario = New Recursos.ModuloArchivos.Propietario
                    propietario.IdTipoPropietario = 12
                    ' A null IdAlumno becomes owner id 0 instead of raising an error.
                    propietario.IdPropietario = CInt(Datos.IsNullOrNothing(drAlumnos.Item("IdAlumno"), 0))
                    propietarios.Add(propietario)
                End If
                If uxchkAlumnosCurso.Checked = True Then
                    propietario = New Recursos.ModuloArchivos.Propietario
                    propietario.IdTipoPropietario = 15
                    propietario.IdPropietario = CInt(Datos.IsNullOrNothing(drAlumnos.Item("IdAlumnoCurso"), 0))
                    propietarios.Add(propietario)
                End If
            Next

        End If

        'Preinscupciones
        If uxchkAlumnosPreinscritosCurso.Checked Then
            If DocumentosAlumnos Then
                dt = Datos.Select("up_fx_Preinscripciones_Select", "@CadenaIdsAlumnosCurso", CadenaIdsAlumnoCursos)
            Else
                dt = Datos.Select("up_fx_Preinscripciones_Select", "@CadenaIdsCursos", CadenaIdsCursos)
            End If
            ' Every pre-enrolment row adds two owners, type 21 from IdAlumnoPreinscrito and type
            ' 20 from IdPreinscripcion.
            For Each drAlumnosPreinscritos As DataRow In dt.Rows
                propietario = New Recursos.ModuloArchivos.Propietario
                propietario.IdTipoPropietario = 21
                propietario.IdPropietario = CInt(Datos.IsNullOrNothing(drAlumnosPreinscritos.Item("IdAlumnoPreinscrito"), 0))
                propietarios.Add(propietario)
                propietario = New Recursos.ModuloArchivos.Propietario
                propietario.IdTipoPropietario = 20
                propietario.IdPropietario = CInt(Datos.IsNullOrNothing(drAlumnosPreinscritos.Item("IdPreinscripcion"), 0))
                propietarios.Add(propietario)
            Next
        End If

        If uxchkDocentes.Checked Or uxchkDocentesCurso.Checked Then

            ' Teachers are filtered by course ids even when DocumentosAlumnos is True.
            dt = Datos.Select("up_fx_DocentesCurso_Select", "@CadenaIdsCursos", CadenaIdsCursos)
            For Each drDocentes As DataRow In dt.Rows
                If uxchkDocentes.Checked = True Then
                    propietario = New Recursos.ModuloArchivos.Propietario
                    propietario.IdTipoPropietario = 13
                    propietario.IdPropietario = CInt(Datos.IsNullOrNothing(drDocentes.Item("IdDocente"), 0))
                    propietarios.Add(propietario)
                End If

                If uxchkDocentesCurso.Checked = True Then
                    propietario = New Recursos.ModuloArchivos.Propietario
                    propietario.IdTipoPropietario = 16
                    propietario.IdPropietario = CInt(Datos.IsNullOrNothing(drDocentes.Item("IdDocenteCurso"), 0))
                    propietarios.Add(propietario)
                End If
            Next

        End If

        ' Follows the same pattern as teachers: one query, then up to two owners per row depending
        ' on the two company boxes.
        If uxchkEmpresas.Checked Or uxchkEmpresasCurso.Checked Then

            dt = Datos.Select("up_fx_EmpresasCurso_Select", "@CadenaIdsCursos", CadenaIdsCursos)
            For Each drEmpresa As DataRow In dt.Rows
                If uxchkEmpresas.Checked = True Then
                    propietario = New Recursos.ModuloArchivos.Propietario
                    propietario.IdTipoPropietario = 17
                    propietario.IdPropietario = CInt(Datos.IsNullOrNothing(drEmpresa.Item("IdEmpresa"), 0))
                    propietarios.Add(propietario)
                End If

                If uxchkEmpresasCurso.Checked = True Then
                    propietario = New Recursos.ModuloArchivos.Propietario
                    propietario.IdTipoPropietario = 18
                    propietario.IdPropietario = CInt(Datos.IsNullOrNothing(drEmpresa.Item("IdEmpresaCurso"), 0))
                    propietarios.Add(propietario)
                End If
            Next

        End If

        If uxchkCursos.Checked Then
            ' Course ids come straight from the string, with no query. For example, "4,,7," splits
            ' into "4", "", "7", "", and skipping the empty parts gives owners 4 and 7. A
            ' non-numeric part makes CInt throw.
            Dim vPropietarios() As String = Split(CadenaIdsCursos, ",")
            For Each idPropietario As String In vPropietarios
                If idPropietario <> String.Empty Then
                    propietario = New Recursos.ModuloArchivos.Propietario
                    propietario.IdTipoPropietario = 11
                    propietario.IdPropietario = CInt(idPropietario)
                    propietarios.Add(propietario)
                End If
            Next
        End If

        ' The list is passed on as built, so no duplicates are removed here, such as the same
        ' teacher returned for two courses.
        With FuxArchivos2VariosTiposPropietariosForm
            .PropietariosArchivos = propietarios
            .MdiParent = Recursos.Declaraciones.GLOBAL_FormularioPrincipalInstancia
            .Show()
        End With

    End Sub

#End Region

    Private Sub DocumentacionSeleccionaPropietariosModiForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            uxbtnGuardar.Text = "Ver doc."
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub
End Class
