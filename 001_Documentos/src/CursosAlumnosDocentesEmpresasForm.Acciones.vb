' Event handlers and a reload routine for a course form that shows the course, its students, its
' teachers and its companies in grids. Most handlers follow one pattern: take the current row of a
' grid, show a message when there is none, and often confirm and save through PreguntaGuardar and
' GuardarDatos. They then open another form through MuestraFormulario or run a stored procedure
' through Execute. Single-row changes are written to the database and copied into the same
' DataRow, while the bulk block reloads the student data. Any exception is passed to
' ControlErrores.Log with this form rather than rethrown.
Imports General.My.Resources
Imports Recursos.Comun.Control
Imports Recursos.Comun.Compatibilidad
Imports Recursos.Comun
Imports Recursos.My.Resources
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports General.Comun.Presentacion
Imports General.Buscar.Presentacion
Imports Recursos.Comun.ControlUX
Imports Recursos.Declaraciones


Partial Public Class CursosAlumnosDocentesEmpresasForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    ''' <summary>
    ''' Reloads every data set on the form in a fixed order: the course and its document values,
    ''' then both inspection data sets, then each group's list followed by its document pivot
    ''' (students, teachers, companies).
    ''' </summary>
    Private Sub Busqueda()
        CargaCurso()
        CargaCursoDocumentosValor()
        CargaDatosInspeccionInem()
        CargaDatosInspeccionTelrivel()
        CargaAlumnos()
        CargaDocumentacionAlumnosPivot()
        CargaDocentes()
        CargaDocumentacionDocentesPivot()
        CargaEmpresas()
        CargaDocumentacionEmpresasPivot()
    End Sub

    ''' <summary>
    ''' Opens the applicant dates form for the course selected in uxgrdCurso. Pending changes are
    ''' saved first, so the new form reads saved data. The form is kept in the field
    ''' myDocumentacionFechaSolicitanteModiForm, which each call replaces with a new instance.
    ''' </summary>
    Private Sub FechasSolicitantes(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myDataRow As DataRow

        Try

            Me.Cursor = Cursors.WaitCursor

            myDataRow = ControlUX.CogeRegistroActual(uxgrdCurso)

            ' With no current course row the handler only shows the message and opens nothing.
            If myDataRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
            Else
                ' If PreguntaGuardar returns False, nothing is saved and the form does not open.
                If PreguntaGuardar() Then
                    GuardarDatos()
                    myDocumentacionFechaSolicitanteModiForm = New DocumentacionFechaSolicitanteModiForm
                    myDocumentacionFechaSolicitanteModiForm.Id = CInt(myDataRow("IdCurso"))
                    myDocumentacionFechaSolicitanteModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                    myDocumentacionFechaSolicitanteModiForm.Show()
                End If
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the course shipment form for the selected course as an MDI child. Unlike the other
    ''' course actions it does not ask to save first, and it keeps the form in a local variable.
    ''' </summary>
    Private Sub EnviosDocumentacion(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myDataRow As DataRow

        Try

            Me.Cursor = Cursors.WaitCursor

            myDataRow = ControlUX.CogeRegistroActual(uxgrdCurso)

            If myDataRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
            Else
                Dim myDocumentacionEnvioCursoPresencialForm As DocumentacionEnvioCursoPresencialForm
                myDocumentacionEnvioCursoPresencialForm = New DocumentacionEnvioCursoPresencialForm
                myDocumentacionEnvioCursoPresencialForm.IdCurso = CInt(myDataRow("IdCurso"))
                myDocumentacionEnvioCursoPresencialForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                myDocumentacionEnvioCursoPresencialForm.Show()

            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Blocks every student of the course in one pass, after confirming and saving the pending
    ''' changes.
    ''' </summary>
    Private Sub BloqueoTodosAlumnos(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim myDataRowAlu As DataRow
        Try

            ' An empty student table stops the action before the confirmation is shown.
            If myDataTableAlumnos.Rows.Count = 0 Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
            Else
                If PreguntaGuardar("Esta acción requiere que se guarden los datos previamente. ¿Confirma que desea guardar los datos y bloquear a todos los alumnos de este curso?") Then

                    GuardarDatos()

                    For Each myDataRowAlu In myDataTableAlumnos.Rows
                        ' Only rows whose BloqueadoAlumno is "0" are sent with value 1. Rows
                        ' holding null, "1" or any other value are skipped, so students who are
                        ' already blocked are not updated again.
                        If myDataRowAlu("BloqueadoAlumno") IsNot DBNull.Value AndAlso CStr(myDataRowAlu("BloqueadoAlumno")) = "0" Then
                            Execute("up_fx_Alumnos_Update_BloquearDesbloquear", "@IdAlumno", myDataRowAlu("IdAlumno"), "@Bloqueado", 1)
                        End If

                    Next

                    ' The database changed outside the local table, so the student list, its pivot
                    ' and the grid styling are rebuilt in that order.
                    CargaAlumnos()
                    CargaDocumentacionAlumnosPivot()
                    PintaGridAlumnos()

                End If

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Toggles the general block flag of the current student after a yes/no confirmation. The
    ''' database is updated and the same DataRow is edited so the grid shows the change without a
    ''' reload.
    ''' </summary>
    Private Sub BloqueoAlumno(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim myDataRow As DataRow
        Dim Accion As String = String.Empty
        Dim Bloqueado As Integer
        Try

            myDataRow = ControlUX.CogeRegistroActual(uxgrdAlumnos)

            If myDataRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
            Else
                ' Example: BloqueadoAlumno "1" gives Accion "desbloquear" and Bloqueado 0. After
                ' confirmation the row then holds 0 and sBloqueadoAlumno becomes "No".
                If myDataRow("BloqueadoAlumno") IsNot DBNull.Value AndAlso CStr(myDataRow("BloqueadoAlumno")) = "0" Then
                    Accion = "bloquear"
                    Bloqueado = 1
                ElseIf myDataRow("BloqueadoAlumno") IsNot DBNull.Value AndAlso CStr(myDataRow("BloqueadoAlumno")) = "1" Then
                    Accion = "desbloquear"
                    Bloqueado = 0
                End If

                ' If the flag is null or neither "0" nor "1", Accion stays empty, so no question
                ' is asked and nothing changes.
                If Accion <> String.Empty AndAlso MsgBox("¿Confirma que desea " & Accion & " al alumno seleccionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmación") = MsgBoxResult.Yes Then
                    Execute("up_fx_Alumnos_Update_BloquearDesbloquear", "@IdAlumno", myDataRow("IdAlumno"), "@Bloqueado", Bloqueado)
                    ' Both the numeric flag and its text column are set, keeping the displayed
                    ' text in step with the value sent to the procedure.
                    myDataRow("BloqueadoAlumno") = Bloqueado
                    myDataRow("sBloqueadoAlumno") = IIf(Bloqueado = 1, "Sí", "No")
                End If
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Same toggle as BloqueoAlumno, but for the student's block within this course. It uses
    ''' BloqueadoAlumnoCurso and keys the update on IdAlumnoCurso instead of IdAlumno.
    ''' </summary>
    Private Sub BloqueoAlumnoCurso(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim myDataRow As DataRow
        Dim Accion As String = String.Empty
        Dim Bloqueado As Integer
        Try

            myDataRow = ControlUX.CogeRegistroActual(uxgrdAlumnos)

            If myDataRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Atención")
            Else
                If myDataRow("BloqueadoAlumnoCurso") IsNot DBNull.Value AndAlso CStr(myDataRow("BloqueadoAlumnoCurso")) = "0" Then
                    Accion = "bloquear"
                    Bloqueado = 1
                ElseIf myDataRow("BloqueadoAlumnoCurso") IsNot DBNull.Value AndAlso CStr(myDataRow("BloqueadoAlumnoCurso")) = "1" Then
                    Accion = "desbloquear"
                    Bloqueado = 0
                End If

                ' The update runs only when a known flag value produced an action and the user
                ' answers Yes.
                If Accion <> String.Empty AndAlso MsgBox("¿Confirma que desea " & Accion & " al alumno seleccionado en el curso?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmación") = MsgBoxResult.Yes Then
                    Execute("up_fx_AlumnoCursoBloqueo_Update", "@IdAlumnoCurso", myDataRow("IdAlumnoCurso"), "@Bloqueado", Bloqueado)
                    myDataRow("BloqueadoAlumnoCurso") = Bloqueado
                    myDataRow("sBloqueadoAlumnoCurso") = IIf(Bloqueado = 1, "Sí", "No")
                End If
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Closes this form.
    ''' </summary>
    Private Sub Salir(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Opens the inspection query form of the Telrivel application. It passes no course id, and the
    ''' cursor shows AppStarting while the form loads.
    ''' </summary>
    Private Sub InspeccionesCurso(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            Me.Cursor = Cursors.AppStarting

            MuestraFormulario(Aplicacion.Telrivel, "frmconsultainpeccion")

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub


    ''' <summary>
    ''' Picks the inspection form from the inem value that up_fx_inspecciones_inem returns for the
    ''' current course.
    ''' </summary>
    Private Sub InspeccionesInemCurso(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            Me.Cursor = Cursors.AppStarting

            Dim myDataTable As DataTable

            myDataTable = Recursos.Comun.Datos.Select("up_fx_inspecciones_inem", _
                                                       "@IdCurso", _
                                                       IdCurso)

            ' Only the first returned row is read. A value of 0 opens the query form; any other
            ' value opens the analysis form and passes that value to it. If the procedure returns
            ' no rows, Rows(0) throws and the exception is logged.
            If CInt(myDataTable.Rows(0).Item("inem")) = 0 Then
                MuestraFormulario(Aplicacion.Telrivel, "frmconsultainem")
            Else
                MuestraFormulario(Aplicacion.Telrivel, "frmanainspeccioninem", CInt(myDataTable.Rows(0).Item("inem")))
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the course companies form for IdCurso. No grid row is needed and nothing is saved
    ''' first.
    ''' </summary>
    Private Sub EmpresasCurso(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            MuestraFormulario(Aplicacion.Telrivel, "frmempresascurso", IdCurso)

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the company plan form for IdCurso, with no selection check and no save.
    ''' </summary>
    Private Sub EmpresasPlan(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            MuestraFormulario(Aplicacion.Telrivel, "frmempresaplan", IdCurso)

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the final status form for the student selected in uxgrdAlumnos, keyed by
    ''' IdAlumnoCurso. Changes are saved first and myCallFormHelperFrmFinAlu is passed along.
    ''' </summary>
    Private Sub EstadoFinalAlumno(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim myDataRow As DataRow

        Try
            Me.Cursor = Cursors.AppStarting

            myDataRow = ControlUX.CogeRegistroActual(uxgrdAlumnos)

            If myDataRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Atención")
            Else
                If PreguntaGuardar() Then

                    GuardarDatos()

                    MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmfinalu", myCallFormHelperFrmFinAlu, CInt(myDataRow("IdAlumnoCurso")))

                End If

            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the form that finishes all students of the course at once. It requires at least one
    ''' student row and a confirmed save, and passes IdCurso with myCallFormHelperFrmFinalizarTodos.
    ''' </summary>
    Private Sub EstadoFinalAlumnosTodos(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            If myDataTableAlumnos.Rows.Count = 0 Then
                MsgBox("No hay alumnos en el curso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Atención")
            Else
                If PreguntaGuardar() Then

                    GuardarDatos()

                    MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmfinalizartodos", myCallFormHelperFrmFinalizarTodos, IdCurso)

                End If

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the attached documents form for the selected student. It passes the student-course id
    ''' first and the student id second, without saving pending changes.
    ''' </summary>
    Private Sub DocumentosAdjuntos(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim myDataRow As DataRow
        Try
            'REM "seleccionamos el registro"
            myDataRow = ControlUX.CogeRegistroActual(uxgrdAlumnos)
            If myDataRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
            Else
                MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmDocumentosAdjuntos", CInt(myDataRow("idalumnocurso")), CInt(myDataRow("IdAlumno")))
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the student assignment form for the course row selected in uxgrdCurso, after a
    ''' confirmed save. The course id comes from the row, not from IdCurso.
    ''' </summary>
    Private Sub AlumnosCursoAsignacion(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim myDataRow As DataRow

        Try
            myDataRow = ControlUX.CogeRegistroActual(uxgrdCurso)

            If myDataRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
            Else
                If PreguntaGuardar() Then

                    GuardarDatos()

                    MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmasignaalumnocurso", myCallFormHelperFrmAsignaAlumnoCurso, CInt(myDataRow("IdCurso")))

                End If

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the student edit form for the selected student after a confirmed save.
    ''' </summary>
    Private Sub AlumnosModificar(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim myDataRow As DataRow

        Try

            myDataRow = ControlUX.CogeRegistroActual(uxgrdAlumnos)

            If myDataRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
            Else
                If PreguntaGuardar() Then

                    GuardarDatos()

                    MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "Frmalumnos", myCallFormHelperFrmAlumnos, CInt(myDataRow("IdAlumno")))
                    ' Pairs the helper passed to MuestraFormulario with the student id in
                    ' myListaIds. This runs only after the form call returns without an exception.
                    myListaIds.Add(myCallFormHelperFrmAlumnos, CInt(myDataRow("IdAlumno")))

                End If

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Removes every student selected in the grid from the course, after one confirmation for the
    ''' whole selection.
    ''' </summary>
    Private Sub AlumnosCursoEliminar(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim myDataRow As DataRow
        Dim listaRegistros As List(Of DataRow)

        Try
            listaRegistros = ControlUX.CogeListaRegistrosSeleccionados(uxgrdAlumnos)

            ' A null list and an empty list are treated alike and only show the "no student
            ' selected" message.
            If Not (listaRegistros Is Nothing) AndAlso listaRegistros.Count > 0 Then
                If MsgBox("¿Desea eliminar del curso a los alumnos seleccionados?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Atención") = MsgBoxResult.Yes Then

                    Cursor = Cursors.WaitCursor
                    For Each myDataRow In listaRegistros
                        ' Each row is deleted in the database before it is marked Deleted in the
                        ' table. If a call fails midway, earlier rows stay deleted in both places
                        ' and the exception is logged.
                        Execute("up_fx_AlumnosCurso_Delete", _
                                     "@IdAlumnoCurso", myDataRow("IdAlumnoCurso"))
                        myDataRow.Delete()
                    Next

                    ' AcceptChanges drops the rows marked Deleted from myDataTableAlumnos. They
                    ' vanish from the table and are no longer reported as pending changes.
                    myDataTableAlumnos.AcceptChanges()

                    Cursor = Cursors.Default
                End If
            Else
                MsgBox("No ha seleccionado ningún alumno.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Atención")
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the student-course edit form for the selected row. It passes IdAlumnoCurso and IdCurso
    ''' with no save step.
    ''' </summary>
    Private Sub AlumnoCursoModificar(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim myDataRow As DataRow

        Try

            myDataRow = ControlUX.CogeRegistroActual(uxgrdAlumnos)

            If myDataRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
            Else

                MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmasignaalumnocursomodi", myCallFormHelperFrmAsignaAlumnoCursoModi, CInt(myDataRow("IdAlumnoCurso")), IdCurso)

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the teacher assignment form after a confirmed save. No grid selection is checked, and
    ''' the course id is taken from iIdCurso.
    ''' </summary>
    Private Sub DocentesCursoAsignacion(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            If PreguntaGuardar() Then

                GuardarDatos()

                MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmasignadocentecurso", myCallFormHelperFrmAsignaDocenteCurso, iIdCurso)

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the teacher edit form for the teacher selected in uxgrdDocentes, after a confirmed
    ''' save.
    ''' </summary>
    Private Sub DocentesModificar(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim myDataRow As DataRow

        Try
            myDataRow = ControlUX.CogeRegistroActual(uxgrdDocentes)

            If myDataRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
            Else
                If PreguntaGuardar() Then

                    GuardarDatos()

                    MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmdocentesmodi", myCallFormHelperFrmDocentesModi, CInt(myDataRow("IdDocente")))
                    ' Pairs the helper with the teacher id in myListaIds, as AlumnosModificar does
                    ' for students.
                    myListaIds.Add(myCallFormHelperFrmDocentesModi, CInt(myDataRow("IdDocente")))

                End If

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Requires a current row in uxgrdCurso, but passes IdCurso, not that row's id, to the control
    ''' form along with its helper.
    ''' </summary>
    Private Sub AlumnosControlCCE(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim myDataRow As DataRow
        Try
            myDataRow = ControlUX.CogeRegistroActual(uxgrdCurso)
            If myDataRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
            Else
                MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmControlCPP", myCallFormHelperFrmControlCPP, IdCurso)
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub
End Class
