Imports Recursos.Comun
Partial Public Class DocumentacionPresencialControlDetalleForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

#Region "Declaraciones"

    '' Datatable para carga del Curso

    '' Datatable para carga de Alumnos, Docentes y Empresas del Curso

    '' Id del curso del que visualizar los datos

    '' Variables para el proceso de carga

    '' Indica si en la sesión de documentación de control se han realizado cambios que se deben guardar antes de salir

#End Region

#Region "Carga de datos"

    Private Sub CargaCursoDocumentosValor()
        Dim dRowCurso As DataRow
        Dim dRows As DataRowCollection
        Dim dRowsEntry As DataRow
        Try
            '' Indica que está en proceso de carga para evitar cambios de valor por eventos
            bCargando = True

            '' Código para el volcado de valores en documentación del curso 
            '' a partir de las columnas de documentación disponibles en la consulta y sus valores
            For Each dRowCurso In myDataTableCurso.Rows
                ' The same course query runs for every row of myDataTableCurso, and all of its
                ' entries are matched against each of those rows.
                dRows = Datos.Select("up_fx_DocumentacionCurso_Select", "@IdCurso", iIdCurso).Rows
                ' Columns from iColumnaCurso onward are documentation columns; the fixed course
                ' fields before that index are never overwritten here.
                For iCol As Integer = iColumnaCurso To myDataTableCurso.Columns.Count - 1
                    For Each dRowsEntry In dRows
                        ' The grid column is named "uxColumnCurso" plus the table column name, and
                        ' its Tag must hold the iddocumentacion. A table column with no grid
                        ' column keeps its loaded value.
                        If uxgrdCurso.Columns("uxColumnCurso" + myDataTableCurso.Columns(iCol).ColumnName) IsNot Nothing _
                            AndAlso CInt(uxgrdCurso.Columns("uxColumnCurso" + myDataTableCurso.Columns(iCol).ColumnName).Tag) = CInt(dRowsEntry.Item("iddocumentacion")) Then
                            dRowCurso(myDataTableCurso.Columns(iCol).ColumnName) = CInt(dRowsEntry.Item("recibido"))
                            ' Only the first entry with that iddocumentacion is applied; later
                            ' duplicates are ignored.
                            Exit For
                        End If
                    Next
                Next
            Next

            '' Indica que ha terminado el proceso de carga 
            bCargando = False
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            bCargando = False
        End Try

    End Sub

    Private Sub CargaAlumnosDocumentosValor()
        Dim dRowAlumno As DataRow
        Dim dRows As DataRowCollection
        Dim dRowsEntry As DataRow
        Try
            ' With no students there is nothing to match, so the query with an empty id list is
            ' never sent.
            If myDataTableAlumnos.Rows.Count = 0 Then Exit Sub

            '' Indica que está en proceso de carga para evitar cambios de valor por eventos
            bCargando = True

            '' Código para el volcado de valores en documentación del alumno
            '' a partir de las columnas de documentación disponibles en la consulta y sus valores
            Dim dTable As DataTable = Datos.Select("up_fx_DocumentacionAlumno_Select", "@CadenaIdsAlumnosCurso", ControlUX.CreaListaEnterosVisibles(uxgrdAlumnos, "idalumnocurso", ","), "@SoloDefinitivosEnIdPnl", IIf(IdPnl > 0, IdPnl, DBNull.Value))
            For Each dRowAlumno In myDataTableAlumnos.Rows
                ' CStr gives a bare number, so the filter reads like "IdAlumnoCurso = 57" and
                ' compares numerically. ToTable copies just that student's entries for the inner
                ' loops.
                dTable.DefaultView.RowFilter = "IdAlumnoCurso = " + CStr(dRowAlumno.Item("idalumnocurso"))
                dRows = dTable.DefaultView.ToTable().Rows
                For iCol As Integer = iColumnaAlumno To myDataTableAlumnos.Columns.Count - 1
                    For Each dRowsEntry In dRows
                        If uxgrdAlumnos.Columns("uxColumnAlumno" + myDataTableAlumnos.Columns(iCol).ColumnName) IsNot Nothing _
                            AndAlso CInt(uxgrdAlumnos.Columns("uxColumnAlumno" + myDataTableAlumnos.Columns(iCol).ColumnName).Tag) = CInt(dRowsEntry.Item("iddocumentacion")) Then
                            dRowAlumno(myDataTableAlumnos.Columns(iCol).ColumnName) = CInt(dRowsEntry.Item("recibido"))
                            Exit For
                        End If
                    Next
                Next
            Next

            '' Indica que ha terminado el proceso de carga 
            bCargando = False
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            bCargando = False
        End Try

    End Sub

    Private Sub CargaDocentesDocumentosValor()
        Dim dRowDocente As DataRow
        Dim dRows As DataRowCollection
        Dim dRowsEntry As DataRow
        Try
            ' With no teachers there is nothing to match, so the query with an empty id list is
            ' never sent.
            If myDataTableDocentes.Rows.Count = 0 Then Exit Sub

            '' Indica que está en proceso de carga para evitar cambios de valor por eventos
            bCargando = True

            '' Código para el volcado de valores en documentación del docente 
            '' a partir de las columnas de documentación disponibles en la consulta y sus valores
            Dim dTable As DataTable = Datos.Select("up_fx_DocumentacionDocente_Select", "@CadenaIdsDocenteCurso", ControlUX.CreaListaEnterosVisibles(uxgrdDocentes, "IdDocenteCurso", ","))
            For Each dRowDocente In myDataTableDocentes.Rows
                ' Restricts the result to this teacher's entries, as with the students.
                dTable.DefaultView.RowFilter = "IdDocenteCurso = " + CStr(dRowDocente.Item("iddocentecurso"))
                dRows = dTable.DefaultView.ToTable().Rows
                For iCol As Integer = iColumnaDocente To myDataTableDocentes.Columns.Count - 1
                    For Each dRowsEntry In dRows
                        If uxgrdDocentes.Columns("uxColumnDocente" + myDataTableDocentes.Columns(iCol).ColumnName) IsNot Nothing _
                            AndAlso CInt(uxgrdDocentes.Columns("uxColumnDocente" + myDataTableDocentes.Columns(iCol).ColumnName).Tag) = CInt(dRowsEntry.Item("iddocumentacion")) Then
                            dRowDocente(myDataTableDocentes.Columns(iCol).ColumnName) = CInt(dRowsEntry.Item("recibido"))
                            Exit For
                        End If
                    Next
                Next
            Next

            '' Indica que ha terminado el proceso de carga 
            bCargando = False
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            bCargando = False
        End Try

    End Sub

    Private Sub CargaEmpresasDocumentosValor()
        Dim dRowEmpresa As DataRow
        Dim dRows As DataRowCollection
        Dim dRowsEntry As DataRow
        Dim dTable As New DataTable
        Try
            ' With no companies there is nothing to match, so the query with an empty id list is
            ' never sent.
            If myDataTableEmpresas.Rows.Count = 0 Then Exit Sub

            '' Indica que está en proceso de carga para evitar cambios de valor por eventos
            bCargando = True

            '' Código para el volcado de valores en documentación de las empresas 
            '' a partir de las columnas de documentación disponibles en la consulta y sus valores
            dTable = Datos.Select("up_fx_DocumentacionEmpresa_Select", "@CadenaIdsEmpresa", ControlUX.CreaListaEnterosVisibles(uxgrdEmpresas, "IdEmpresa", ","), "@IdCurso", iIdCurso)
            For Each dRowEmpresa In myDataTableEmpresas.Rows
                dTable.DefaultView.RowFilter = "IdEmpresa = " + CStr(dRowEmpresa.Item("IdEmpresa"))
                dRows = dTable.DefaultView.ToTable().Rows
                For iCol As Integer = iColumnaEmpresa To myDataTableEmpresas.Columns.Count - 1
                    For Each dRowsEntry In dRows
                        If uxgrdEmpresas.Columns("uxColumnEmpresa" + myDataTableEmpresas.Columns(iCol).ColumnName) IsNot Nothing _
                            AndAlso CInt(uxgrdEmpresas.Columns("uxColumnEmpresa" + myDataTableEmpresas.Columns(iCol).ColumnName).Tag) = CInt(dRowsEntry.Item("iddocumentacion")) Then
                            dRowEmpresa(myDataTableEmpresas.Columns(iCol).ColumnName) = CInt(dRowsEntry.Item("recibido"))
                            Exit For
                        End If
                    Next
                Next
            Next

            '' Indica que ha terminado el proceso de carga 
            bCargando = False
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
            bCargando = False
        End Try

    End Sub

    Private Sub CargaDatosInspeccionInem()
        Dim dTable As New DataTable
        Dim dRow As DataRow
        Try
            '' Obtiene los datos de la inspección del curso
            dTable = Datos.Select("up_fx_InspeccionesInem_Select_Corto", "@IdCUrso", CLng(IdCurso))
            uxlblInspeccionInem.Text = String.Empty
            If dTable.Rows.Count > 0 Then
                '' Carga los datos de las inspecciones del curso
                For Each dRow In dTable.Rows
                    With dRow
                        ' Chr(13) goes only between entries, never before the first one. Each
                        ' entry looks like "Inspección INEM: 05/03/2020. Alumnos en Aula: 12.
                        ' Alumnos Parte: 11".
                        uxlblInspeccionInem.Text = uxlblInspeccionInem.Text & IIf(uxlblInspeccionInem.Text.Length > 0, Chr(13), String.Empty) & _
                                                   "Inspección INEM: " & Format(.Item("Fecha"), "dd/MM/yyyy") & _
                                                   ". Alumnos en Aula: " & .Item("AlumnosAula") & _
                                                   ". Alumnos Parte: " & .Item("AlumnosParte")
                    End With
                Next
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub CargaDatosInspeccionTelrivel()
        Dim dTable As New DataTable
        Dim dRow As DataRow
        Try
            '' Obtiene los datos de la inspección del curso
            dTable = Datos.Select("up_fx_Inspecciones_Select_Corto", "@IdCurso", CLng(IdCurso))
            If dTable.Rows.Count > 0 Then
                '' Carga los datos de las inspecciones del curso
                For Each dRow In dTable.Rows
                    With dRow
                        ' Appends to the same label as the INEM inspections, so this must run
                        ' after CargaDatosInspeccionInem.
                        uxlblInspeccionInem.Text = uxlblInspeccionInem.Text & IIf(uxlblInspeccionInem.Text.Length > 0, Chr(13), String.Empty) & _
                                                   "Inspección de Telrivel: " & Format(.Item("Fecha"), "dd/MM/yyyy") & _
                                                   ". Observaciones: " & .Item("Observaciones") & _
                                                   ". INP. por " & .Item("NombrePer")
                    End With
                Next
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

#Region "Menú"

    Private Sub FechasSolicitantes(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor

            '' Si hay cambios, pregunta para realizar el guardado antes de realizar la operación
            If bCambiosRealizados AndAlso PreguntaGuardar("") Then
                GuardarDatos()
            End If

            '' Si no contiene cambios, realiza la operación; si los hubiera no haría el guardado previo
            If Not bCambiosRealizados Then
                myDocumentacionFechaSolicitanteModiForm = New DocumentacionFechaSolicitanteModiForm()
                myDocumentacionFechaSolicitanteModiForm.Id = IdCurso

                ' Opened as an MDI child of the main window, not as a dialog, so this method
                ' returns at once.
                myDocumentacionFechaSolicitanteModiForm.MdiParent = Recursos.Declaraciones.GLOBAL_FormularioPrincipalInstancia
                myDocumentacionFechaSolicitanteModiForm.Show()
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    Private Sub EnviosDocumentacion(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim f As New DocumentacionEnvioCursoPresencialForm
            f.IdCurso = IdCurso
            f.MdiParent = Recursos.Declaraciones.GLOBAL_FormularioPrincipalInstancia
            f.Show()

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    Private Sub EnviosDocumentacionAlumnos(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dRow As DataRow
        Dim f As DocumentacionEnvioAlumnoCursoForm
        Try

            f = New DocumentacionEnvioAlumnoCursoForm()
            ' Nothing means no row is selected; the empty form created above is then never shown.
            dRow = Recursos.Comun.ControlUX.CogeRegistroActual(uxgrdAlumnos)
            If dRow Is Nothing Then
                MsgBox("Seleccione un registro.", vbInformation, "Modificación")
                Exit Sub
            Else
                Me.Cursor = Cursors.AppStarting

                f.IdAlumnoCurso = dRow!IdAlumnoCurso
                f.NombreCompletoAlumno = dRow!NombreCompletoAlumno
                f.MdiParent = Recursos.Declaraciones.GLOBAL_FormularioPrincipalInstancia
                f.Show()

                Me.Cursor = Cursors.Default
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub BloqueoTodosAlumnos(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dRowAlumno As DataRow
        Try
            '' Comprobación de documentación del alumno a bloquear
            If myDataTableAlumnos.Rows.Count = 0 Then
                MsgBox("Seleccione un registro.", vbInformation, "Modificación")
                Exit Sub
            End If

            '' Si hay cambios, pregunta para realizar el guardado antes de realizar la operación
            If bCambiosRealizados AndAlso PreguntaGuardar("Esta acción requiere que se guarden los datos previamente. ¿Confirma que desea guardar los datos y bloquear a todos los alumnos de este curso?") Then
                GuardarDatos()
            End If

            '' Si no contiene cambios, realiza la operación; si los hubiera no haría el guardado previo
            If Not bCambiosRealizados Then
                '' Recorreo todos los alumnos asignados al curso
                For Each dRowAlumno In myDataTableAlumnos.Rows
                    '' Si no están bloqueados se bloquean al alumno
                    If dRowAlumno!BloqueadoAlumno IsNot DBNull.Value AndAlso CStr(dRowAlumno!BloqueadoAlumno) = "0" Then
                        Datos.Execute("up_fx_Alumnos_Update_BloquearDesbloquear", "@IdAlumno", dRowAlumno!IdAlumno, "@Bloqueado", 1)
                    End If
                Next
                ' The grid is reloaded once after all updates rather than editing each row in
                ' place.
                ActualizarGridAlumnos()
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub BloqueoAlumno(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dRowAlumno As DataRow
        Dim sConfirmacion As String
        Dim iBloqueado As Integer
        Try
            '' Inicializa variables
            sConfirmacion = String.Empty

            '' Comprobación de documentación del alumno a bloquear
            dRowAlumno = ControlUX.CogeRegistroActual(uxgrdAlumnos)
            If dRowAlumno Is Nothing Then
                MsgBox("Seleccione un registro.", vbInformation, "Modificación")
                Exit Sub
            Else
                ' Toggles the student's lock, keyed on IdAlumno: "0" sends 1, and "1" sends 0.
                If dRowAlumno!BloqueadoAlumno IsNot DBNull.Value AndAlso CStr(dRowAlumno!BloqueadoAlumno) = "0" Then
                    sConfirmacion = "bloquear"
                    iBloqueado = 1
                ElseIf dRowAlumno!BloqueadoAlumno IsNot DBNull.Value AndAlso CStr(dRowAlumno!BloqueadoAlumno) = "1" Then
                    sConfirmacion = "desbloquear"
                    iBloqueado = 0
                End If

                '' Dialogo de confirmación
                If sConfirmacion <> String.Empty AndAlso MsgBox("¿Confirma que desea " + sConfirmacion + " al alumno seleccionado?", vbQuestion + vbYesNo, "Confirmación") = MsgBoxResult.Yes Then
                    Datos.Execute("up_fx_Alumnos_Update_BloquearDesbloquear", "@IdAlumno", dRowAlumno!IdAlumno, "@Bloqueado", iBloqueado)
                    ' The numeric flag and its "Sí"/"No" display text are updated together in the
                    ' local row, so the grid matches the database without a reload.
                    dRowAlumno!BloqueadoAlumno = iBloqueado
                    dRowAlumno!sBloqueadoAlumno = IIf(iBloqueado = 1, "Sí", "No")
                End If
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub BloqueoAlumnoCurso(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dRowAlumno As DataRow
        Dim sConfirmacion As String = String.Empty
        Dim iBloqueado As Integer
        Try
            '' Comprobación de documentación del alumno a bloquear
            dRowAlumno = ControlUX.CogeRegistroActual(uxgrdAlumnos)
            If dRowAlumno Is Nothing Then
                MsgBox("Seleccione un registro.", vbInformation, "Atención")
                Exit Sub
            Else
                ' Same toggle as BloqueoAlumno, but on the enrolment, keyed on IdAlumnoCurso, with
                ' its own BloqueadoAlumnoCurso columns.
                If dRowAlumno!BloqueadoAlumnoCurso IsNot DBNull.Value AndAlso CStr(dRowAlumno!BloqueadoAlumnoCurso) = "0" Then
                    sConfirmacion = "bloquear"
                    iBloqueado = 1
                ElseIf dRowAlumno!BloqueadoAlumnoCurso IsNot DBNull.Value AndAlso CStr(dRowAlumno!BloqueadoAlumnoCurso) = "1" Then
                    sConfirmacion = "desbloquear"
                    iBloqueado = 0
                End If

                '' Dialogo de confirmación
                If sConfirmacion <> String.Empty AndAlso MsgBox("¿Confirma que desea " + sConfirmacion + " al alumno seleccionado en el curso?", vbQuestion + vbYesNo, "Confirmación") = MsgBoxResult.Yes Then
                    Datos.Execute("up_fx_AlumnoCursoBloqueo_Update", "@IdAlumnoCurso", dRowAlumno!IdAlumnoCurso, "@Bloqueado", iBloqueado)
                    ' The numeric flag and its "Sí"/"No" display text are updated together in the
                    ' local row, so no reload is needed.
                    dRowAlumno!BloqueadoAlumnoCurso = iBloqueado
                    dRowAlumno!sBloqueadoAlumnoCurso = IIf(iBloqueado = 1, "Sí", "No")
                End If
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub Salir(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub InspeccionesCurso(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Me.Cursor = Cursors.AppStarting
            ' Opens a form of another application by its name string; this form passes no course
            ' id to it.
            Recursos.Comun.Compatibilidad.MuestraFormulario(Recursos.Comun.Compatibilidad.Aplicacion.Telrivel, "frmconsultainpeccion")
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

#Region "Propiedades"

    ''' <summary>
    ''' Order matters. Each table is loaded before the step that reads it, the course values need
    ''' myDataTableCurso from CargaCurso, and INEM text goes on the label before Telrivel text.
    ''' </summary>
    Private Sub Busqueda()
        '' Carga Curso 
        CargaCurso()
        CargaCursoDocumentosValor()
        CargaDatosInspeccionInem()
        CargaDatosInspeccionTelrivel()

        '' Carga Alumnos 
        CargaAlumnos()
        CargaDocumentacionAlumnosPivot()

        '' Carga Docentes
        CargaDocentes()
        CargaDocumentacionDocentesPivot()

        '' Cargar Empresas
        CargaEmpresas()
        CargaDocumentacionEmpresasPivot()
    End Sub

#End Region


End Class
