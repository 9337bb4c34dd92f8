' Handles the toolbar actions of a course search form built on GalvaraFormBusqueda: opening
' related forms for the selected grid row, exporting documentation status to Excel, and resetting
' a course's documentation. Both Excel exports follow the same path: they trim the selected rows
' to fixed columns, fetch a pivot of documentation values, merge it in by id, and use the pivot's
' first row as the new column headings. The grid refresh overrides keep myDataTable in step with
' uxgrdCursos. Row colouring is repainted after every add, remove, sort and finished background
' search.
Imports Recursos
Imports BrataFen.ComunFG.Datos
Imports Recursos.Comun.Conexion

Partial Public Class DocumentacionPresencialControlForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

#Region "Atributos"
#End Region

#Region "Eventos"

    ''' <summary>
    ''' Opens the course/student/teacher/company view for the current row, but only after the modal
    ''' password dialog reports ContrasenaCorrecta.
    ''' </summary>
    Private Sub VerDocumentacionBeta(sender As Object, e As EventArgs)
        Try
            Dim contrasenaForm As New ContrasenaForm
            contrasenaForm.Contrasena = "CONTRASENA_PLACEHOLDER"
            contrasenaForm.ShowDialog()
            If contrasenaForm.ContrasenaCorrecta Then
                ' The form is created before the selection check, so with no current row the new
                ' instance is left unshown in the class-level field.
                myCursosAlumnosDocentesEmpresasForm = New CursosAlumnosDocentesEmpresasForm
                Dim row As DataRow = Recursos.Comun.ControlUX.CogeRegistroActual(uxgrdCursos)
                If row Is Nothing Then
                    MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                    Exit Sub
                End If
                ' NombreIdRegistro names the id column of the grid rows, so the child form
                ' receives the selected course's id.
                myCursosAlumnosDocentesEmpresasForm.IdCurso = row.Item(NombreIdRegistro)
                myCursosAlumnosDocentesEmpresasForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                myCursosAlumnosDocentesEmpresasForm.Show()
            End If
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Exports one row per selected course to Excel, with fixed course columns followed by one
    ''' column per documentation item.
    ''' </summary>
    Private Sub ExcelDocumentacionCurso(sender As Object, e As EventArgs)

        Dim idCursos As New List(Of Integer)

        Try
            ' Returns Nothing when no rows are selected, which is the only empty case handled
            ' before the export work starts.
            Dim sqlDataTableCursos As DataTable = Recursos.Comun.ControlUX.CogeDataTableRegistrosSeleccionados(uxgrdCursos)
            If sqlDataTableCursos Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Excel documentación")
                Exit Sub
            End If

            ' Cogemos la cadena con los Ids de los cursos
            Dim cadenaIdsCursos As String = Recursos.Comun.Datos.CreaListaValores(sqlDataTableCursos, "IdCurso", ","c)

            ' Walks the columns from last to first so RemoveAt does not shift columns still to be
            ' visited. Going forward, removing column 3 would move column 4 into slot 3 and skip
            ' it.
            For k As Integer = sqlDataTableCursos.Columns.Count - 1 To 0 Step -1
                Select Case sqlDataTableCursos.Columns.Item(k).ColumnName

                    ' IdCurso keeps its name because it is the join key for the pivot merge and is
                    ' removed only at the end.
                    Case "IdCurso"
                        ' No borrar

                    Case "nombreaño"
                        sqlDataTableCursos.Columns(k).ColumnName = "Año"

                    Case "codplan"
                        sqlDataTableCursos.Columns(k).ColumnName = "C. Plan"

                    Case "codigo"
                        sqlDataTableCursos.Columns(k).ColumnName = "C. Acción"

                    Case "codcurso"
                        sqlDataTableCursos.Columns(k).ColumnName = "C. Curso"

                    Case "denominacion"
                        sqlDataTableCursos.Columns(k).ColumnName = "Denominación"

                    Case "nombrecom"
                        sqlDataTableCursos.Columns(k).ColumnName = "Centro"

                    Case "fechainicio"
                        sqlDataTableCursos.Columns(k).ColumnName = "Fecha de inicio"

                    Case "fechafin"
                        sqlDataTableCursos.Columns(k).ColumnName = "Fecha de fin"

                    Case "nestado"
                        sqlDataTableCursos.Columns(k).ColumnName = "Estado"

                    ' Any column not listed above is dropped, so the export shows only the ten
                    ' columns kept here.
                    Case Else
                        sqlDataTableCursos.Columns.RemoveAt(k)

                End Select
            Next

            ' Puts the ten kept columns at ordinals 0 to 9, so the pivot columns merged next start
            ' at index 10. The loop below relies on that. If any of these names is missing,
            ' Columns returns Nothing and the exception is logged.
            With sqlDataTableCursos
                .Columns("IdCurso").SetOrdinal(0)
                .Columns("Año").SetOrdinal(1)
                .Columns("C. Plan").SetOrdinal(2)
                .Columns("C. Acción").SetOrdinal(3)
                .Columns("C. Curso").SetOrdinal(4)
                .Columns("Denominación").SetOrdinal(5)
                .Columns("Centro").SetOrdinal(6)
                .Columns("Fecha de inicio").SetOrdinal(7)
                .Columns("Fecha de fin").SetOrdinal(8)
                .Columns("Estado").SetOrdinal(9)
            End With

            ' Obtenemos los datos para completar las columnas vacías
            Dim sqlDataTableDatos As DataTable
            Dim gestorParam As New Recursos.Comun.Datos.GestorParametros
            gestorParam.Add("@CadenaIdsCurso", cadenaIdsCursos)
            gestorParam.Add("@ObtenerCabeceras", 1)
            gestorParam.Add("@DevolverNombre", 1)
            ' The connection timeout is raised to 3 * 60 = 180 for the pivot call and set back to
            ' 0 straight after, so only this query uses the longer value.
            Recursos.Comun.Conexion.TiempoEspera = 3 * 60
            sqlDataTableDatos = Recursos.Comun.Datos.Select("up_fx_DocumentacionRegistro_Select_Pivot_Curso", gestorParam)
            Recursos.Comun.Conexion.TiempoEspera = 0

            ' Adds the pivot's columns to the course table, matching course IdCurso to pivot Id.
            Comun.ControlUX.UnirColumnasTablas(sqlDataTableCursos, sqlDataTableDatos, "IdCurso", "Id", "0", True)

            ' Cogemos la primera fila
            Dim drDatos As DataRow = sqlDataTableCursos.Rows(0)
            ' Uses While rather than For because the column count shrinks when duplicates are
            ' merged. i only advances when a column is kept.
            Dim i As Integer = 10
            While i < sqlDataTableCursos.Columns.Count
                Dim nombreSub As String = drDatos.Item(i).ToString

                ' Compruebo si aún no está creada la columna
                If sqlDataTableCursos.Columns.Contains(nombreSub) Then
                    ' Si existe, copiamos las filas
                    For Each drActual As DataRow In sqlDataTableCursos.Rows
                        ' Only empty cells of the existing column are filled, so a value already
                        ' present in the first column with that heading is kept.
                        If Comun.Datos.IsNullOrNothingOrEmpty(drActual(nombreSub)) Then drActual(nombreSub) = drActual(i)
                    Next
                    ' Borramos la columna
                    sqlDataTableCursos.Columns.RemoveAt(i)
                Else
                    sqlDataTableCursos.Columns(i).ColumnName = nombreSub
                    i += 1
                End If
            End While

            ' Borramos la primera fila
            sqlDataTableCursos.Rows(0).Delete()
            ' Borramos la columna de ID
            sqlDataTableCursos.Columns.Remove("IdCurso")

            If sqlDataTableCursos.Rows.Count > 0 Then
                ' VB array bounds are upper indexes, so Count - 1 gives exactly one title per
                ' column.
                Dim titulos(sqlDataTableCursos.Columns.Count - 1) As String
                For j As Integer = 0 To sqlDataTableCursos.Columns.Count - 1
                    titulos(j) = sqlDataTableCursos.Columns(j).ColumnName
                Next

                Recursos.Comun.Office.ExportaAExcel(sqlDataTableCursos, titulos, "Documentación del curso", "DocumentacionCurso" & Recursos.Comun.Office.GeneraNombreArchivo, False)
            Else
                MsgBox("No hay ningún curso seleccionado.", MsgBoxStyle.Information, "Excel documentación")
            End If

        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Same export as the course version but at teacher level: one row per teacher-course link,
    ''' found through the selected courses.
    ''' </summary>
    Private Sub ExcelDocumentacionDocente(sender As Object, e As EventArgs)
        Dim infoRangoExcelColeccion As New Recursos.Comun.Office.InfoRangoExcelColeccion
        Try
            Dim sqlDataTableCursos As DataTable = Recursos.Comun.ControlUX.CogeDataTableRegistrosSeleccionados(uxgrdCursos)
            If sqlDataTableCursos Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Excel documentación")
                Exit Sub
            End If

            ' Cogemos la cadena con los Ids de los cursos
            Dim cadenaIdsCursos As String = Recursos.Comun.Datos.CreaListaValores(sqlDataTableCursos, "IdCurso", ","c)

            Recursos.Comun.Conexion.TiempoEspera = 3 * 60
            ' Fetches the teachers of every selected course, using the same 180 timeout window as
            ' the pivot query.
            Dim sqlDataTableDocentes As DataTable = Recursos.Comun.Datos.Select("up_fx_DocentesCurso_Select", "@CadenaIdsCursos", cadenaIdsCursos)
            Recursos.Comun.Conexion.TiempoEspera = 0

            For i As Integer = sqlDataTableDocentes.Columns.Count - 1 To 0 Step -1
                Select Case sqlDataTableDocentes.Columns.Item(i).ColumnName

                    ' IdDocenteCurso is kept as the join key for the pivot and removed before
                    ' export.
                    Case "IdDocenteCurso"
                        ' No borrar

                    Case "Año"
                        ' Renaming to the same name does nothing; listing Año and Centro here only
                        ' keeps them out of Case Else.
                        sqlDataTableDocentes.Columns(i).ColumnName = "Año"

                    Case "CodigoPlan"
                        sqlDataTableDocentes.Columns(i).ColumnName = "C. Plan"

                    Case "CodigoAccion"
                        sqlDataTableDocentes.Columns(i).ColumnName = "C. Acción"

                    Case "CodigoCurso"
                        sqlDataTableDocentes.Columns(i).ColumnName = "C. Curso"

                    Case "DenominacionAccion"
                        sqlDataTableDocentes.Columns(i).ColumnName = "Denominación"

                    Case "Centro"
                        sqlDataTableDocentes.Columns(i).ColumnName = "Centro"

                    Case "FechaInicio"
                        sqlDataTableDocentes.Columns(i).ColumnName = "Fecha de inicio"

                    Case "FechaFin"
                        sqlDataTableDocentes.Columns(i).ColumnName = "Fecha de fin"

                    Case "EstadoCursoTexto"
                        sqlDataTableDocentes.Columns(i).ColumnName = "Estado"

                    Case "NombreApellidosDocente"
                        sqlDataTableDocentes.Columns(i).ColumnName = "Nombre del docente"

                    Case "CifNif"
                        sqlDataTableDocentes.Columns(i).ColumnName = "DNI del docente"

                    Case Else
                        sqlDataTableDocentes.Columns.RemoveAt(i)

                End Select
            Next

            ' Fixes the twelve kept columns at ordinals 0 to 11, so the merged pivot columns begin
            ' at index 12.
            With sqlDataTableDocentes
                .Columns("IdDocenteCurso").SetOrdinal(0)
                .Columns("Año").SetOrdinal(1)
                .Columns("C. Plan").SetOrdinal(2)
                .Columns("C. Acción").SetOrdinal(3)
                .Columns("C. Curso").SetOrdinal(4)
                .Columns("Denominación").SetOrdinal(5)
                .Columns("Centro").SetOrdinal(6)
                .Columns("Fecha de inicio").SetOrdinal(7)
                .Columns("Fecha de fin").SetOrdinal(8)
                .Columns("Estado").SetOrdinal(9)
                .Columns("Nombre del docente").SetOrdinal(10)
                .Columns("DNI del docente").SetOrdinal(11)
            End With

            ' Cogemos la cadena con los Ids de los docentes del curso
            Dim cadenaIdsDocentesCurso As String = Recursos.Comun.Datos.CogeCadenaValores(sqlDataTableDocentes, "IdDocenteCurso", ","c)

            ' Obtenemos los datos para completar las columnas vacías
            Dim sqlDataTableDatos As DataTable
            Dim gestorParam As New Recursos.Comun.Datos.GestorParametros
            gestorParam.Add("@CadenaIdsDocentesCurso", cadenaIdsDocentesCurso)
            gestorParam.Add("@ObtenerCabeceras", 1)
            gestorParam.Add("@DevolverNombre", 1)
            Recursos.Comun.Conexion.TiempoEspera = 3 * 60
            sqlDataTableDatos = Recursos.Comun.Datos.Select("up_fx_DocumentacionRegistro_Select_Pivot_DocentesCurso", gestorParam)
            Recursos.Comun.Conexion.TiempoEspera = 0

            Comun.ControlUX.UnirColumnasTablas(sqlDataTableDocentes, sqlDataTableDatos, "IdDocenteCurso", "Id", "0", True)

            ' Cogemos la primera fila
            Dim drDatos As DataRow = sqlDataTableDocentes.Rows(0)
            ' Each pivot column takes its heading from row 0, or keeps its current name where that
            ' cell is null. Unlike the course export, columns with the same heading are not merged
            ' here.
            For i As Integer = 12 To sqlDataTableDocentes.Columns.Count - 1
                sqlDataTableDocentes.Columns(i).ColumnName = Comun.Datos.IsNullOrNothing(drDatos.Item(i), sqlDataTableDocentes.Columns(i).ColumnName)
            Next

            ' Borramos la primera fila
            sqlDataTableDocentes.Rows(0).Delete()
            ' Borramos la columna de ID
            sqlDataTableDocentes.Columns.Remove("IdDocenteCurso")

            If sqlDataTableDocentes.Rows.Count > 0 Then
                Dim titulos(sqlDataTableDocentes.Columns.Count - 1) As String
                For j As Integer = 0 To sqlDataTableDocentes.Columns.Count - 1
                    titulos(j) = sqlDataTableDocentes.Columns(j).ColumnName
                Next

                Recursos.Comun.Office.ExportaAExcel(sqlDataTableDocentes, titulos, "Documentación del docente", "DocumentacionDocente" & Recursos.Comun.Office.GeneraNombreArchivo, False)

            Else
                MsgBox("No hay ningún docente seleccionado.", MsgBoxStyle.Information, "Excel documentación")
            End If

        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the certification-state editor modally for the current course, then reloads that
    ''' course's row.
    ''' </summary>
    Private Sub EstadoCertificacionCurso(sender As Object, e As EventArgs)
        Dim cursosModificarEstadoCertificacionForm As New GeneralFG.CursosEstadoCertificacionModiForm
        Try
            Dim row As DataRow = Recursos.Comun.ControlUX.CogeRegistroActual(uxgrdCursos)
            If row Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                Exit Sub
            End If

            ' Parámetros
            cursosModificarEstadoCertificacionForm.Id = row.Item(NombreIdRegistro)
            ' ShowDialog blocks, so the refresh below runs only after the editor closes, whatever
            ' the user did in it.
            cursosModificarEstadoCertificacionForm.ShowDialog()

            ' Actualización del grid
            ActualizaGrid(CInt(row.Item(NombreIdRegistro)))

        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub ObtenerDocumentacion(sender As Object, e As EventArgs)
        Try
            Dim informesImportacionForm As New General.InformesImportacionForm
            informesImportacionForm.Text = "Importar documentación"
            ' The value comes with its own label in the existing comment; the import form uses it
            ' as its origin setting.
            informesImportacionForm.IdOrigenImpresion = 95 ' Importar documentación
            informesImportacionForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
            informesImportacionForm.Show()
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the documentation of one course after a Yes/No confirmation. The course id is given
    ''' as a fixed argument, not taken from the grid.
    ''' </summary>
    Private Sub Reiniciar(sender As Object, e As EventArgs)
        Try
            If MsgBox("Atención: Se van a borrar los datos de documentación del curso F2011 - 1310 - 77 - 001. ¿Desea continuar?", MsgBoxStyle.YesNo, "Pregunta") = vbYes Then
                Cursor = Cursors.WaitCursor
                Dim gestorParam As New Recursos.Comun.Datos.GestorParametros
                gestorParam.Add("@IdCurso", 101068)
                ' The update is sent @Recibido 0 and @BorrarArchivosAsignados 1, together with the
                ' current identity for the change record.
                gestorParam.Add("@Recibido", 0)
                gestorParam.Add("@BorrarArchivosAsignados", 1)
                gestorParam.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                Recursos.Comun.Datos.Execute("up_fx_DocumentacionRegistro_Update_TodaDocumentacionPorCurso", gestorParam)
                Cursor = Cursors.Default
                ' MENSAJE DE INFORMACION: Todo correcto
                MsgBox("Documentación borrada correctamente.", MsgBoxStyle.Information, "Reiniciar documentación")
            End If

        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Passes every grid course id as a comma-separated list to the owner-selection form, which
    ''' opens non-modally inside the main MDI window.
    ''' </summary>
    Private Sub CombinarPdf(sender As Object, e As EventArgs)
        Dim f As New DocumentacionSeleccionaPropietariosModiForm
        Try
            With f
                .CadenaIdsCursos = Recursos.Comun.ControlUX.CreaListaEnteros(uxgrdCursos, "IdCurso", ",")
                .MdiParent = GLOBAL_FormularioPrincipalInstancia
                .Show()
            End With
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the planning form for the selected course's training action, either editing the plan
    ''' that exists or preparing a new one.
    ''' </summary>
    Private Sub PlanificacionCompleta(sender As Object, e As EventArgs)
        Dim gestorParametros As New Recursos.Comun.Datos.GestorParametros
        Dim f As New GeneralFG.PlanificacionesConvocatoriasCursosModiForm
        Try

            Dim drCurso As DataRow = Recursos.Comun.ControlUX.CogeRegistroActual(uxgrdCursos)
            If drCurso Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information)
                Exit Sub
            End If

            ' Plans are looked up by owner: the action id of the row plus the AccionesFormativas
            ' owner type.
            gestorParametros.Add("@IdPropietario", drCurso("IdAccion"))
            gestorParametros.Add("@IdTipoPropietario", BrataFen.ComunFG.Datos.TiposPropietariosPlanificaciones.AccionesFormativas)
            Dim drPlanificacion As DataRow = Recursos.Comun.Datos.SelectRegistro("up_fx_pc_Planificaciones_Select", gestorParametros)

            With f
                ' If a plan exists, only its Id is set. Otherwise the form gets the owner id and
                ' type, so a save creates a plan for this action.
                If Not drPlanificacion Is Nothing Then
                    ' Se está modificando
                    .Id = drPlanificacion("IdPlanificacion")
                Else
                    ' Se está insertando
                    .IdPropietario = drCurso("IdAccion")
                    .IdTipoPropietario = BrataFen.ComunFG.Datos.TiposPropietariosPlanificaciones.AccionesFormativas
                End If
                .MdiParent = GLOBAL_FormularioPrincipalInstancia
                .Show()
            End With

        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the call-schedule form for the selected course's call, if the course has one.
    ''' </summary>
    Private Sub PlanificacionConvocatoria(sender As Object, e As EventArgs)
        Dim f As New GeneralFG.ConvocatoriasCursosHorariosModiForm
        Dim gestorParametros As Recursos.Comun.Datos.GestorParametros
        Try

            Dim drCurso As DataRow = Recursos.Comun.ControlUX.CogeRegistroActual(uxgrdCursos)
            If drCurso Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information)
                Exit Sub
            End If

            gestorParametros = New Recursos.Comun.Datos.GestorParametros
            gestorParametros.Add("@IdCurso", drCurso("IdCurso"))
            Dim drCursoAccion As DataRow = Recursos.Comun.Datos.SelectRegistro("up_fx_CursosDeAccion_Select_IdConvocatoria", gestorParametros)

            ' IsNullOrNothing turns a null IdConvocatoria into 0 before CInt, so a missing row, a
            ' null value and 0 all lead to the message below.
            If Not drCursoAccion Is Nothing AndAlso CInt(Recursos.Comun.Datos.IsNullOrNothing(drCursoAccion("IdConvocatoria"), 0)) > 0 Then
                ' Se está modificando
                With f
                    .Id = drCursoAccion("IdConvocatoria")
                    .MdiParent = GLOBAL_FormularioPrincipalInstancia
                    .Show()
                End With
            Else
                MsgBox("El curso no tiene asignada una convocatoria.", MsgBoxStyle.Information)
            End If

        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

#Region "Métodos Sobreescritos"

    ''' <summary>
    ''' Refreshes a single course row after an edit: it is appended if myDataTable lacks that id,
    ''' otherwise its values are replaced in place.
    ''' </summary>
    Public Overrides Sub ActualizaGrid(ByRef id As Integer)
        ' Looks up the row whose NombreIdRegistro column equals id; Nothing means the course is
        ' not loaded yet.
        Dim drDocumentacionSubNivel As DataRow = Recursos.Comun.Datos.CompruebaValorRegistro(myDataTable, NombreIdRegistro, id)
        If drDocumentacionSubNivel Is Nothing Then
            Cursor = Cursors.WaitCursor
            ' Reloads just this record through ProcSelect filtered by NombreId, formatted to the
            ' grid's columns.
            Dim sqlDataTable As DataTable = Recursos.Comun.Datos.Select(ProcSelect, NombreId, id)
            Recursos.Comun.ControlUX.FormateaDataTable(sqlDataTable, uxgrdCursos)
            ' An empty table is replaced outright by the fetched one. Otherwise the fetched row is
            ' imported into the existing table.
            If myDataTable.Rows.Count = 0 Then
                myDataTable = sqlDataTable
            Else
                myDataTable.ImportRow(sqlDataTable.Rows(0))
            End If
            ActualizaContador()
            Cursor = Cursors.Default
        Else
            Cursor = Cursors.WaitCursor
            Dim sqlDataTable As DataTable = Recursos.Comun.Datos.Select(ProcSelect, NombreId, drDocumentacionSubNivel(NombreIdRegistro))
            Recursos.Comun.ControlUX.FormateaDataTable(sqlDataTable, uxgrdCursos)
            ' Copying the whole ItemArray updates every column of the existing row in place,
            ' keeping its position in the table.
            drDocumentacionSubNivel.ItemArray = sqlDataTable.Rows(0).ItemArray
            Cursor = Cursors.Default
        End If
    End Sub

    Public Overrides Sub ActualizaContador()
        ' Counts all rows in myDataTable, including rows appended by ActualizaGrid.
        uxToolStripStatusLabelRegistros.Text = "Mostrando " & myDataTable.Rows.Count & " registro(s)"
    End Sub

    '' Respuestas de los threads
    Public Overrides Sub ThreadConsulta_FinBusqueda(ByVal sender As Object, ByVal e As System.EventArgs) Handles myThreadConsulta.FinBusqueda
        Try
            ' Takes the background search result as the new grid data, then recolours pending rows
            ' and restores the cursor.
            myDataTable = myThreadConsulta.DataTable
            PintaGrid()
            Cursor = Cursors.Default
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Colours red every grid row whose uxColumnPendiente cell reads "Sí". Other rows are not
    ''' restyled here.
    ''' </summary>
    Private Sub PintaGrid()
        Try
            ' Runs over the whole grid on each call, since it is triggered by adds, removals,
            ' sorts and the end of a search.
            For Each row As DataGridViewRow In uxgrdCursos.Rows
                If CStr(row.Cells("uxColumnPendiente").Value) = "Sí" Then
                    row.DefaultCellStyle.ForeColor = Color.Red
                End If
            Next
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxgrdCursos_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles uxgrdCursos.RowsAdded
        PintaGrid()
    End Sub

    Private Sub uxgrdCursos_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles uxgrdCursos.RowsRemoved
        PintaGrid()
    End Sub

    Private Sub uxgrdCursos_Sorted(sender As Object, e As EventArgs) Handles uxgrdCursos.Sorted
        PintaGrid()
    End Sub

#End Region

End Class
