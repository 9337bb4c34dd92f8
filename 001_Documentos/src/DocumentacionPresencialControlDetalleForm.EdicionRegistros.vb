' Menu and toolbar handlers for a course detail form that open related windows for the course, its
' students, teachers and companies. Ids come from the current or selected rows of uxgrdAlumnos,
' uxgrdDocentes and uxgrdEmpresas, or from the form's IdCurso. Most handlers that open an editing
' window first run the same guard: when bCambiosRealizados is set, PreguntaGuardar("") asks
' whether to save and GuardarDatos runs on yes, and the window opens only if the flag is clear
' afterwards. Some windows are opened by name through MuestraFormulario, often with a
' myCallFormHelper object, and others are created here as MDI children of
' GLOBAL_FormularioPrincipalInstancia. Each handler catches any exception and passes it with the
' form to Log, so nothing propagates to the caller.
Imports Recursos.Comun
Imports Recursos.Comun.Compatibilidad
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.ControlErrores
Imports Recursos.Declaraciones

Partial Public Class DocumentacionPresencialControlDetalleForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

#Region "ContextMenu"
#Region "Inspecciones Inem"

    ''' <summary>
    ''' Looks up the course through up_fx_inspecciones_inem and branches on the inem column of the
    ''' first returned row. A value of 0 opens frmconsultainem with no argument, and any other value
    ''' opens frmanainspeccioninem with that value, so inem = 42 passes 42. Rows(0) is read
    ''' unconditionally, so an empty result raises an exception that ends up in Log.
    ''' </summary>
    Private Sub InspeccionesInemCurso(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Cursor = Cursors.AppStarting

            Dim dt As DataTable
            dt = Datos.Select("up_fx_inspecciones_inem", "@IdCurso", IdCurso)

            If CType(dt.Rows(0).Item("inem"), Integer) = 0 Then
                MuestraFormulario(Aplicacion.Telrivel, "frmconsultainem")
            Else
                MuestraFormulario(Aplicacion.Telrivel, "frmanainspeccioninem", CType(dt.Rows(0).Item("inem"), Integer))
            End If

            Cursor = Cursors.Default

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Empresas del Curso"

    ''' <summary>
    ''' Opens frmempresascurso for the course id. It needs no selected row and runs no
    ''' unsaved-changes check.
    ''' </summary>
    Private Sub EmpresasCurso(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            MuestraFormulario(Aplicacion.Telrivel, "frmempresascurso", IdCurso)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Empresas del Plan"

    ''' <summary>
    ''' Same shape as EmpresasCurso, but opens frmempresaplan for the course id.
    ''' </summary>
    Private Sub EmpresasPlan(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            MuestraFormulario(Aplicacion.Telrivel, "frmempresaplan", IdCurso)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "EstadoFinal"

    ''' <summary>
    ''' Opens frmAlumnosCursoEstadoFinalModi for students of the grid. The current row only acts as
    ''' a gate: with none, the user is asked to select one. The ids themselves come from
    ''' CreaListaEnteros over uxgrdAlumnos, not from that row alone.
    ''' </summary>
    Private Sub EstadoFinalAlumno(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim slIdAlumnoCurso As String = String.Empty
        Dim dataRowAlumnosCurso As DataRow
        Try
            Cursor = Cursors.AppStarting

            dataRowAlumnosCurso = CogeRegistroActual(uxgrdAlumnos)
            If dataRowAlumnosCurso Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Atención")
            Else
                ' Unsaved edits are resolved first, and GuardarDatos runs only on a yes answer.
                ' The flag is read again afterwards, so declining, or a save that leaves
                ' bCambiosRealizados set, keeps the window from opening.
                If bCambiosRealizados AndAlso PreguntaGuardar("") Then
                    GuardarDatos()
                End If

                If Not bCambiosRealizados Then

                    ' Collects IdAlumnoCurso values from the grid into one string using "," as the
                    ' separator. The form receives this string together with
                    ' myCallFormHelperFrmFinAlu.
                    slIdAlumnoCurso = CreaListaEnteros(uxgrdAlumnos, "IdAlumnoCurso", ",", True)

                    MuestraFormulario(Aplicacion.Telrivel, "frmAlumnosCursoEstadoFinalModi", myCallFormHelperFrmFinAlu, slIdAlumnoCurso)

                End If
            End If

            ' Reached on both branches, so the cursor is restored after the warning message as
            ' well as after opening the form.
            Cursor = Cursors.Default

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the same form as EstadoFinalAlumno but for the whole course, passing an empty id list,
    ''' IdCurso and the separate helper myCallFormHelperFrmFinalizarTodos. An empty student table
    ''' stops here before any save prompt.
    ''' </summary>
    Private Sub EstadoFinalAlumnosTodos(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            If myDataTableAlumnos.Rows.Count = 0 Then
                MsgBox("No hay alumnos en el curso.", MsgBoxStyle.Information, "Atención")
                Exit Sub
            End If


            If bCambiosRealizados AndAlso PreguntaGuardar("") Then
                GuardarDatos()
            End If

            If Not bCambiosRealizados Then

                MuestraFormulario(Aplicacion.Telrivel, "frmAlumnosCursoEstadoFinalModi", myCallFormHelperFrmFinalizarTodos, "", IdCurso)

            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Documentos Adjuntos"

    ''' <summary>
    ''' Needs a current student row and passes two ids from it, idalumnocurso and then IdAlumno, to
    ''' frmDocumentosAdjuntos. No save guard runs, so pending edits on this form are neither checked
    ''' nor saved.
    ''' </summary>
    Private Sub DocumentosAdjuntos(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim DataRowAlumnoCurso As DataRow
        Try

            DataRowAlumnoCurso = CogeRegistroActual(uxgrdAlumnos)
            If DataRowAlumnoCurso Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
            Else
                MuestraFormulario(Aplicacion.Telrivel, _
                                 "frmDocumentosAdjuntos", _
                                 CInt(DataRowAlumnoCurso("idalumnocurso")), _
                                 CInt(DataRowAlumnoCurso("IdAlumno"))
                )
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Alumnos Curso Asignacion"

    ''' <summary>
    ''' Opens frmasignaalumnocurso for the course behind the save guard. Its helper is distinct from
    ''' the one used to edit a single assignment.
    ''' </summary>
    Private Sub AlumnosCursoAsignacion(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If bCambiosRealizados AndAlso PreguntaGuardar("") Then
                GuardarDatos()
            End If

            If Not bCambiosRealizados Then

                MuestraFormulario(Aplicacion.Telrivel, "frmasignaalumnocurso", myCallFormHelperFrmAsignaAlumnoCurso, IdCurso)

            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Alumnos Modificacion o Creacion"

    ''' <summary>
    ''' IdAlumno is read before the save guard, so the id comes from the row that was current before
    ''' any save ran.
    ''' </summary>
    Private Sub AlumnosModificar(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iIdAlumno As Integer
        Dim DataRowAlumno As DataRow

        Try

            DataRowAlumno = CogeRegistroActual(uxgrdAlumnos)
            If DataRowAlumno Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
            Else
                iIdAlumno = CInt(DataRowAlumno("IdAlumno"))

                If bCambiosRealizados AndAlso PreguntaGuardar("") Then
                    GuardarDatos()
                End If

                If Not bCambiosRealizados Then

                    MuestraFormulario(Aplicacion.Telrivel, "Frmalumnos", myCallFormHelperFrmAlumnos, iIdAlumno)
                    ' Runs only when the form was actually opened, because it sits inside the flag
                    ' check. The helper and the student id are passed together to myListaIds.Add.
                    myListaIds.Add(myCallFormHelperFrmAlumnos, iIdAlumno)

                End If
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Alumnos Curso Eliminar"

    ''' <summary>
    ''' Removes the selected students from the course. A Nothing or empty selection gives the
    ''' no-selection message, and nothing is deleted until the user confirms.
    ''' </summary>
    Private Sub AlumnosCursoEliminar(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim alumnosSeleccionados As List(Of DataRow)
        Dim DataRowAlumnoCurso As DataRow

        Try

            alumnosSeleccionados = CogeListaRegistrosSeleccionados(uxgrdAlumnos)
            If Not alumnosSeleccionados Is Nothing AndAlso alumnosSeleccionados.Count > 0 Then

                If MsgBox("¿Desea eliminar del curso a los alumnos seleccionados?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Atención") = MsgBoxResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor

                    ' For each row, up_fx_AlumnosCurso_Delete runs before the DataRow is marked
                    ' deleted, so a row whose Execute call throws is not marked. If a call fails,
                    ' the loop stops there, and rows already handled stay deleted in the database
                    ' and marked Deleted in the table.
                    For Each DataRowAlumnoCurso In alumnosSeleccionados
                        Datos.Execute("up_fx_AlumnosCurso_Delete", _
                                      "@IdAlumnoCurso", DataRowAlumnoCurso.Item("IdAlumnoCurso"))

                        DataRowAlumnoCurso.Delete()
                    Next
                    ' Commits the deletions locally, removing the deleted rows from
                    ' myDataTableAlumnos instead of leaving them as pending deletions. It also
                    ' accepts any other pending edits in the same table, so those no longer count
                    ' as changes.
                    myDataTableAlumnos.AcceptChanges()

                    Me.Cursor = Cursors.Default
                End If
            Else
                MsgBox("No ha seleccionado ningún alumno.", MsgBoxStyle.Information, "Atención")
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Alumnos Curso Modificacion o Creacion"

    ''' <summary>
    ''' IdAlumnoCurso is read through IsNullOrNothing with 0 as the fallback argument, before the
    ''' save guard. frmasignaalumnocursomodi then receives that id followed by the course id.
    ''' </summary>
    Private Sub AlumnoCursoModificar(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim DataRowAlumnoCurso As DataRow
        Dim iIdAlumnoCurso As Integer

        Try
            DataRowAlumnoCurso = CogeRegistroActual(uxgrdAlumnos)
            If DataRowAlumnoCurso Is Nothing Then
                MsgBox("Por favor, seleccione un registro.", MsgBoxStyle.Information, "Modificación")
            Else

                iIdAlumnoCurso = CInt(IsNullOrNothing(DataRowAlumnoCurso("IdAlumnoCurso"), 0))

                If bCambiosRealizados AndAlso PreguntaGuardar("") Then
                    GuardarDatos()
                End If

                If Not bCambiosRealizados Then

                    MuestraFormulario(Aplicacion.Telrivel, "frmasignaalumnocursomodi", myCallFormHelperFrmAsignaAlumnoCursoModi, iIdAlumnoCurso, IdCurso)

                End If

            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Docentes Curso Asignacion"

    ''' <summary>
    ''' Opens the teacher assignment form behind the save guard, passing iIdCurso as its argument.
    ''' </summary>
    Private Sub DocentesCursoAsignacion(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If bCambiosRealizados AndAlso PreguntaGuardar("") Then
                GuardarDatos()
            End If

            If Not bCambiosRealizados Then

                MuestraFormulario(Aplicacion.Telrivel, "frmasignadocentecurso", myCallFormHelperFrmAsignaDocenteCurso, iIdCurso)

            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Docentes Modificacion o Creacion"

    ''' <summary>
    ''' Mirrors AlumnosModificar for teachers. IdDocente is read from the current uxgrdDocentes row
    ''' before the save guard, and after frmdocentesmodi opens, the helper and the id go to
    ''' myListaIds.Add.
    ''' </summary>
    Private Sub DocentesModificar(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iIdDocente As Integer
        Dim DataRowDocente As DataRow

        Try
            DataRowDocente = CogeRegistroActual(uxgrdDocentes)
            If DataRowDocente Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
            Else
                iIdDocente = CInt(DataRowDocente("IdDocente"))

                If bCambiosRealizados AndAlso PreguntaGuardar("") Then
                    GuardarDatos()
                End If

                If Not bCambiosRealizados Then

                    MuestraFormulario(Aplicacion.Telrivel, "frmdocentesmodi", _
                                      myCallFormHelperFrmDocentesModi, iIdDocente)
                    myListaIds.Add(myCallFormHelperFrmDocentesModi, iIdDocente)

                End If
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Alumnos Control CCE"
    ''' <summary>
    ''' Opens frmControlCPP with its helper and the course id. There is no save guard and no row
    ''' selection.
    ''' </summary>
    Private Sub AlumnosControlCCE(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            MuestraFormulario(Aplicacion.Telrivel, _
                             "frmControlCPP", myCallFormHelperFrmControlCPP, _
                             IdCurso
            )

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#End Region
#Region "Toolbar"

#Region "DocumentacionCurso"

    ''' <summary>
    ''' Creates the course documentation window directly instead of through MuestraFormulario. It
    ''' sets Id to the course, attaches the window as an MDI child of the main form instance and
    ''' shows it modelessly. Each call makes a new instance and overwrites the field, so the field
    ''' refers only to the most recently opened window.
    ''' </summary>
    Private Sub DocumentacionCurso(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Cursor = Cursors.WaitCursor

            If bCambiosRealizados AndAlso PreguntaGuardar("") Then
                GuardarDatos()
            End If

            If Not bCambiosRealizados Then

                myDocumentacionPresencialCursoModiForm = New DocumentacionPresencialCursoModiForm
                myDocumentacionPresencialCursoModiForm.Id = IdCurso
                myDocumentacionPresencialCursoModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                myDocumentacionPresencialCursoModiForm.Show()

            End If

            Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Documentacion Docente"

    ''' <summary>
    ''' The value given to the form's IdDocente property is the row's IdDocenteCurso column, read
    ''' with CType before the save guard. The form's Id gets the course id.
    ''' </summary>
    Private Sub DocumentacionDocente(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iIdDocenteCurso As Integer
        Dim DataRowDocente As DataRow

        Try
            Cursor = Cursors.WaitCursor

            DataRowDocente = CogeRegistroActual(uxgrdDocentes)

            If DataRowDocente Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
            Else

                iIdDocenteCurso = CType(DataRowDocente("IdDocenteCurso"), Integer)
                If bCambiosRealizados AndAlso PreguntaGuardar("") Then
                    GuardarDatos()
                End If

                If Not bCambiosRealizados Then

                    myDocumentacionPresencialDocenteModiForm = New DocumentacionPresencialDocenteModiForm

                    myDocumentacionPresencialDocenteModiForm.Id = IdCurso

                    myDocumentacionPresencialDocenteModiForm.IdDocente = iIdDocenteCurso

                    myDocumentacionPresencialDocenteModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia

                    myDocumentacionPresencialDocenteModiForm.Show()


                End If
            End If

            Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region
#Region "Documentacion Empresa"

    ''' <summary>
    ''' Single-company version of the same pattern. IdEmpresa from the current uxgrdEmpresas row is
    ''' set on the form's IdEmpresa property alongside the course Id.
    ''' </summary>
    Private Sub DocumentacionEmpresa(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iIdEmpresa As Integer
        Dim DataRowEmpresa As DataRow
        Try
            Cursor = Cursors.WaitCursor

            DataRowEmpresa = CogeRegistroActual(uxgrdEmpresas)

            If DataRowEmpresa Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
            Else
                iIdEmpresa = CInt(DataRowEmpresa("IdEmpresa"))

                If bCambiosRealizados AndAlso PreguntaGuardar("") Then
                    GuardarDatos()
                End If

                If Not bCambiosRealizados Then


                    myDocumentacionPresencialEmpresaModiForm = New DocumentacionPresencialEmpresaModiForm
                    myDocumentacionPresencialEmpresaModiForm.Id = IdCurso
                    myDocumentacionPresencialEmpresaModiForm.IdEmpresa = iIdEmpresa

                    myDocumentacionPresencialEmpresaModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                    myDocumentacionPresencialEmpresaModiForm.Show()


                End If
            End If

            Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region
#Region "Documentacion Todas las Empresas"

    ''' <summary>
    ''' Opens the same company documentation form for the whole course and leaves IdEmpresa unset.
    ''' The toolbar button's Text is copied into the form's Tag, and its ToolTipText becomes the
    ''' window caption. An empty myDataTableEmpresas shows a message and skips the save prompt, and
    ''' the cursor is still reset at the end.
    ''' </summary>
    Private Sub DocumentacionTodasEmpresas(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Cursor = Cursors.WaitCursor

            If myDataTableEmpresas.Rows.Count = 0 Then
                MsgBox("No hay empresas en el curso.", MsgBoxStyle.Information, "Atención")

            Else
                If bCambiosRealizados AndAlso PreguntaGuardar("") Then
                    GuardarDatos()
                End If

                If Not bCambiosRealizados Then
                    myDocumentacionPresencialEmpresaModiForm = New DocumentacionPresencialEmpresaModiForm
                    myDocumentacionPresencialEmpresaModiForm.Id = IdCurso

                    myDocumentacionPresencialEmpresaModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                    myDocumentacionPresencialEmpresaModiForm.Tag = uxToolStripButtonDocumentacionTodasEmpresas.Text
                    myDocumentacionPresencialEmpresaModiForm.Text = uxToolStripButtonDocumentacionTodasEmpresas.ToolTipText

                    myDocumentacionPresencialEmpresaModiForm.Show()
                End If
            End If

            Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Documentacion Alumno"
    ''' <summary>
    ''' Student counterpart of DocumentacionEmpresa. The current uxgrdAlumnos row supplies
    ''' IdAlumnoCurso, which is set on the form together with the course Id.
    ''' </summary>
    Private Sub DocumentacionAlumno(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iIdAlumnoCurso As Integer
        Dim DataRowAlumnoCurso As DataRow
        Try

            Cursor = Cursors.WaitCursor

            DataRowAlumnoCurso = CogeRegistroActual(uxgrdAlumnos)

            If DataRowAlumnoCurso Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
            Else
                iIdAlumnoCurso = CInt(DataRowAlumnoCurso("IdAlumnoCurso"))

                If bCambiosRealizados AndAlso PreguntaGuardar("") Then
                    GuardarDatos()
                End If

                If Not bCambiosRealizados Then

                    myDocumentacionPresencialAlumnoModiForm = New DocumentacionPresencialAlumnoModiForm
                    myDocumentacionPresencialAlumnoModiForm.Id = IdCurso
                    myDocumentacionPresencialAlumnoModiForm.IdAlumnoCurso = iIdAlumnoCurso

                    myDocumentacionPresencialAlumnoModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                    myDocumentacionPresencialAlumnoModiForm.Show()

                End If
            End If

            Cursor = Cursors.Default

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region
#Region "Documentacion Todos los Alumnos"

    ''' <summary>
    ''' Whole-course student variant, built like DocumentacionTodasEmpresas. It checks
    ''' myDataTableAlumnos for rows and leaves IdAlumnoCurso unset. The button's Text goes into Tag
    ''' and its ToolTipText into the caption.
    ''' </summary>
    Private Sub DocumentacionTodosAlumnos(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Cursor = Cursors.WaitCursor

            If myDataTableAlumnos.Rows.Count = 0 Then
                MsgBox("No hay alumnos en el curso.", MsgBoxStyle.Information, "Atención")

            Else
                If bCambiosRealizados AndAlso PreguntaGuardar("") Then
                    GuardarDatos()
                End If

                If Not bCambiosRealizados Then
                    myDocumentacionPresencialAlumnoModiForm = New DocumentacionPresencialAlumnoModiForm
                    myDocumentacionPresencialAlumnoModiForm.Id = IdCurso

                    myDocumentacionPresencialAlumnoModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                    myDocumentacionPresencialAlumnoModiForm.Tag = uxToolStripButtonDocumentacionTodosAlumnos.Text
                    myDocumentacionPresencialAlumnoModiForm.Text = uxToolStripButtonDocumentacionTodosAlumnos.ToolTipText

                    myDocumentacionPresencialAlumnoModiForm.Show()
                End If
            End If

            Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region
#End Region


End Class
