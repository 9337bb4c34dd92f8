' Keeps four document-tracking grids (uxgrdCurso, uxgrdAlumnos, uxgrdDocentes, uxgrdEmpresas)
' coloured, editable and in step with child forms and barcode scans. Each grid is repainted from
' its row values after it is sorted, after a detail form raises FinGuardado, or after an external
' process helper reports ProcesoCerrado. The process handlers first marshal the row load, then the
' document pivot, then the paint onto the grid's UI thread, in that order. Double-clicking a
' document cell cycles its value. An 18-digit barcode either marks a document as received in the
' current course or saves and reloads the form for another course. Edited cells get a Tag of 1,
' and bCambiosRealizados is raised when a user edits.
Imports Recursos.Comun

Partial Public Class CursosAlumnosDocentesEmpresasForm
    Inherits ControlUX.GalvaraFormBusqueda

#Region " Métodos "

    ''' <summary>
    ''' Sets the status cell ForeColor of each course row by three rules tried in turn, then shades
    ''' each tagged document column from iColumnaCurso onwards. A row that matches none of the rules
    ''' keeps whatever ForeColor it already had. If a cell cannot be converted, for example a DBNull
    ''' passed to CInt, the exception is logged and the loop stops, so later rows are left
    ''' unpainted.
    ''' </summary>
    Private Sub PintaGridCursos()
        Try
            Dim f As Boolean
            Dim f2 As Boolean

            For Each object_row As DataGridViewRow In uxgrdCurso.Rows
                With object_row
                    ' Red needs all three: no FechaSalidaS20 value (IsNull turns a null into an
                    ' empty string), EnvioAnexo1 equal to 0 and numregistros20 equal to 0. And and
                    ' Or here do not short-circuit, so every cell named is converted on every row.
                    f = CStr(Datos.IsNull(.Cells.Item(uxColumnFechaSalidaS20.Index).Value, String.Empty)) = String.Empty And _
                        CInt(.Cells.Item(uxColumnEnvioAnexo1.Index).Value) = 0 And _
                        CInt(.Cells.Item(uxColumnnumregistros20.Index).Value) = 0
                    If f Then
                        .Cells.Item(uxColumnEstado.Index).Style.ForeColor = Color.Red
                    Else
                        ' VB binds And tighter than Or, so the bracket reads EnvioAnexo1 = 1 Or
                        ' (EnvioAnexo1 = 0 And TipoPlan = 2). Example: a date present, EnvioAnexo1
                        ' 0, TipoPlan 2 and numregistros20 1 gives Tomato.
                        f2 = CStr(Datos.IsNull(.Cells.Item(uxColumnFechaSalidaS20.Index).Value, String.Empty)) <> String.Empty And _
                                     (CInt(.Cells.Item(uxColumnEnvioAnexo1.Index).Value) = 1 Or _
                                     CInt(.Cells.Item(uxColumnEnvioAnexo1.Index).Value) = 0 And _
                                     CInt(.Cells.Item(uxColumnTipoPlan.Index).Value) = 2) And _
                                     CInt(.Cells.Item(uxColumnnumregistros20.Index).Value) = 1
                        If f2 Then
                            .Cells.Item(uxColumnEstado.Index).Style.ForeColor = Color.Tomato
                        Else
                            ' The top-level Or splits this into a date present, Or (the same
                            ' bracket And numregistros20 = 1). Example: a date present with
                            ' numregistros20 0 fails Tomato but passes here, so it turns
                            ' DarkGreen. No date, EnvioAnexo1 0, TipoPlan 1 and numregistros20 1
                            ' fails all three rules and is left as it was.
                            f = CStr(Datos.IsNull(.Cells.Item(uxColumnFechaSalidaS20.Index).Value, String.Empty)) <> String.Empty Or _
                                         (CInt(.Cells.Item(uxColumnEnvioAnexo1.Index).Value) = 1 Or _
                                         CInt(.Cells.Item(uxColumnEnvioAnexo1.Index).Value) = 0 And _
                                         CInt(.Cells.Item(uxColumnTipoPlan.Index).Value) = 2) And _
                                         CInt(.Cells.Item(uxColumnnumregistros20.Index).Value) = 1
                            If f Then
                                .Cells.Item(uxColumnEstado.Index).Style.ForeColor = Color.DarkGreen
                            End If
                        End If
                    End If

                    For i As Int32 = iColumnaCurso To uxgrdCurso.ColumnCount - 1
                        ' Columns whose Tag is the string "0" are skipped, so only document
                        ' columns receive a background colour.
                        f = CStr(uxgrdCurso.Columns(i).Tag) <> "0"
                        If f Then
                            ' A null or Nothing cell is read as "No". Missing, empty and "No"
                            ' cells are therefore LightSalmon, and any other value, such as "Sí"
                            ' or "N.r.", is LightGreen.
                            f2 = CStr(Datos.IsNullOrNothing(.Cells.Item(uxgrdCurso.Columns.Item(i).Index).Value, "No")) = "No" Or _
                                CStr(Datos.IsNullOrNothing(.Cells.Item(uxgrdCurso.Columns.Item(i).Index).Value, "No")) = String.Empty
                            If f2 Then
                                .Cells.Item(uxgrdCurso.Columns.Item(i).Index).Style.BackColor = Color.LightSalmon
                            Else
                                .Cells.Item(uxgrdCurso.Columns.Item(i).Index).Style.BackColor = Color.LightGreen
                            End If
                        End If
                    Next
                End With
            Next
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

#Region " Set / Get "

#End Region

    ''' <summary>
    ''' Sorting reorders the rows, so each grid's colouring is recomputed from the values now in
    ''' each row after every sort.
    ''' </summary>
    Private Sub uxgrdDocentes_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrdDocentes.Sorted
        PintaGridDocentes()
    End Sub

    Private Sub uxgrdEmpresas_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrdEmpresas.Sorted
        PintaGridEmpresas()
    End Sub

    Private Sub uxgrdAlumnos_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrdAlumnos.Sorted
        PintaGridAlumnos()
    End Sub

    Private Sub uxgrdCurso_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrdCurso.Sorted
        PintaGridCursos()
    End Sub

    Private Sub myDocumentacionPresencialAlumnoModiForm_FinGuardado(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myDocumentacionPresencialAlumnoModiForm.FinGuardado
        ' The saved document values are reloaded before repainting, so the colours follow what was
        ' just stored. The other FinGuardado handlers keep the same load-then-paint order for
        ' their own grid.
        CargaAlumnosDocumentosValor()
        PintaGridAlumnos()
    End Sub

    Private Sub myDocumentacionPresencialCursoModiForm_FinGuardado(ByVal sender As Object, ByVal e As System.EventArgs) Handles myDocumentacionPresencialCursoModiForm.FinGuardado
        CargaCursoDocumentosValor()
        PintaGridCursos()
    End Sub

    Private Sub myDocumentacionPresencialDocenteModiForm_FinGuardado(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myDocumentacionPresencialDocenteModiForm.FinGuardado
        CargaDocentesDocumentosValor()
        PintaGridDocentes()
    End Sub

    Private Sub myDocumentacionPresencialEmpresaModiForm_FinGuardado(ByVal sender As Object, ByVal e As System.EventArgs) Handles myDocumentacionPresencialEmpresaModiForm.FinGuardado
        CargaEmpresasDocumentosValor()
        PintaGridEmpresas()
    End Sub

    Private Sub myDocumentacionFechaSolicitanteModiForm_FinGuardado(ByVal sender As Object, ByVal e As System.EventArgs) Handles myDocumentacionFechaSolicitanteModiForm.FinGuardado
        Try
            ' A date change on the course can alter the fields that the course status rules read,
            ' so the course row is reloaded before its document values and its colours.
            CargaCurso()
            CargaCursoDocumentosValor()
            PintaGridCursos()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub myProcessFrmAsignaAlumnoCurso_Exited(ByVal sender As Object, ByVal e As System.EventArgs) Handles myCallFormHelperFrmAsignaAlumnoCurso.ProcesoCerrado
        ' ProcesoCerrado may be raised off the UI thread. Invoke runs each step synchronously on
        ' the grid's thread, which keeps the order rows, then pivot, then paint that the colouring
        ' depends on.
        If uxgrdAlumnos.InvokeRequired Then
            uxgrdAlumnos.Invoke(New CargaAlumnosDelegate(AddressOf CargaAlumnos))
            uxgrdAlumnos.Invoke(New CargaDocumentacionAlumnosPivotDelegate(AddressOf CargaDocumentacionAlumnosPivot))
            uxgrdAlumnos.Invoke(New PintaGridAlumnosDelegate(AddressOf PintaGridAlumnos))
        Else
            CargaAlumnos()
            CargaDocumentacionAlumnosPivot()
            PintaGridAlumnos()
        End If
    End Sub

    Private Sub myProcessFrmAlumnos_Exited(ByVal sender As Object, ByVal e As System.EventArgs) Handles myCallFormHelperFrmAlumnos.ProcesoCerrado
        If uxgrdAlumnos.InvokeRequired Then
            uxgrdAlumnos.Invoke(New CargaAlumnosDelegate(AddressOf CargaAlumnos))
            uxgrdAlumnos.Invoke(New CargaDocumentacionAlumnosPivotDelegate(AddressOf CargaDocumentacionAlumnosPivot))
            uxgrdAlumnos.Invoke(New PintaGridAlumnosDelegate(AddressOf PintaGridAlumnos))
        Else
            CargaAlumnos()
            CargaDocumentacionAlumnosPivot()
            PintaGridAlumnos()
        End If

        ' Selection runs only after the reload, so it targets the fresh rows rather than the ones
        ' that were just replaced.
        If uxgrdAlumnos.InvokeRequired Then
            uxgrdAlumnos.Invoke(New MethodInvoker(AddressOf SeleccionaAlumnoGuardado))
        Else
            SeleccionaAlumnoGuardado()
        End If
    End Sub

    Private Sub SeleccionaAlumnoGuardado()
        ' Selects the row whose IdAlumno matches the id held in myListaIds under this process
        ' helper. The entry is then removed so that a later close of the same helper cannot reuse
        ' it.
        ControlUX.SeleccionaRegistro(uxgrdAlumnos, uxColumnIdAlumno.Name, myListaIds.Item(myCallFormHelperFrmAlumnos))
        myListaIds.Remove(myCallFormHelperFrmAlumnos)
    End Sub

    Private Sub myProcessFrmAsignaDocenteCurso_Exited(ByVal sender As Object, ByVal e As System.EventArgs) Handles myCallFormHelperFrmAsignaDocenteCurso.ProcesoCerrado
        ' The teacher grid is refreshed in the same order as the student grid: rows, pivot, paint,
        ' going through Invoke when called off the UI thread.
        If uxgrdDocentes.InvokeRequired Then
            uxgrdDocentes.Invoke(New CargaDocentesDelegate(AddressOf CargaDocentes))
            uxgrdDocentes.Invoke(New CargaDocumentacionDocentesPivotDelegate(AddressOf CargaDocumentacionDocentesPivot))
            uxgrdDocentes.Invoke(New PintaGridDocentesDelegate(AddressOf PintaGridDocentes))
        Else
            CargaDocentes()
            CargaDocumentacionDocentesPivot()
            PintaGridDocentes()
        End If
    End Sub

    Private Sub myProcessFrmDocentesModi_Exited(ByVal sender As Object, ByVal e As System.EventArgs) Handles myCallFormHelperFrmDocentesModi.ProcesoCerrado
        If uxgrdDocentes.InvokeRequired Then
            uxgrdDocentes.Invoke(New CargaDocentesDelegate(AddressOf CargaDocentes))
            uxgrdDocentes.Invoke(New CargaDocumentacionDocentesPivotDelegate(AddressOf CargaDocumentacionDocentesPivot))
            uxgrdDocentes.Invoke(New PintaGridDocentesDelegate(AddressOf PintaGridDocentes))
        Else
            CargaDocentes()
            CargaDocumentacionDocentesPivot()
            PintaGridDocentes()
        End If
        ' As with students, the saved teacher row is selected only once the teacher grid has been
        ' rebuilt.
        If uxgrdDocentes.InvokeRequired Then
            uxgrdDocentes.Invoke(New MethodInvoker(AddressOf SeleccionaDocenteGuardado))
        Else
            SeleccionaDocenteGuardado()
        End If
    End Sub

    Private Sub SeleccionaDocenteGuardado()
        ' Uses the id kept under the teacher-edit helper, selecting by the IdDocente column, then
        ' drops that entry.
        ControlUX.SeleccionaRegistro(uxgrdDocentes, uxColumnIdDocente.Name, myListaIds.Item(myCallFormHelperFrmDocentesModi))
        myListaIds.Remove(myCallFormHelperFrmDocentesModi)
    End Sub

    Private Sub myProcessFrmControlCPP_Exited(ByVal sender As Object, ByVal e As System.EventArgs) Handles myCallFormHelperFrmControlCPP.ProcesoCerrado
        ' Only the student grid is refreshed when this process closes; the course, teacher and
        ' company grids are untouched.
        If uxgrdAlumnos.InvokeRequired Then
            uxgrdAlumnos.Invoke(New CargaAlumnosDelegate(AddressOf CargaAlumnos))
            uxgrdAlumnos.Invoke(New CargaDocumentacionAlumnosPivotDelegate(AddressOf CargaDocumentacionAlumnosPivot))
            uxgrdAlumnos.Invoke(New PintaGridAlumnosDelegate(AddressOf PintaGridAlumnos))
        Else
            CargaAlumnos()
            CargaDocumentacionAlumnosPivot()
            PintaGridAlumnos()
        End If
    End Sub

    Private Sub myProcessFrmFinAlu_Exited(ByVal sender As Object, ByVal e As System.EventArgs) Handles myCallFormHelperFrmFinAlu.ProcesoCerrado
        ' Same student-only refresh as the other student processes, without reselecting a row.
        If uxgrdAlumnos.InvokeRequired Then
            uxgrdAlumnos.Invoke(New CargaAlumnosDelegate(AddressOf CargaAlumnos))
            uxgrdAlumnos.Invoke(New CargaDocumentacionAlumnosPivotDelegate(AddressOf CargaDocumentacionAlumnosPivot))
            uxgrdAlumnos.Invoke(New PintaGridAlumnosDelegate(AddressOf PintaGridAlumnos))
        Else
            CargaAlumnos()
            CargaDocumentacionAlumnosPivot()
            PintaGridAlumnos()
        End If
    End Sub

    Private Sub myProcessFrmFinalizarTodos_Exited(ByVal sender As Object, ByVal e As System.EventArgs) Handles myCallFormHelperFrmFinalizarTodos.ProcesoCerrado
        ' Again a student-only refresh in rows, pivot, paint order.
        If uxgrdAlumnos.InvokeRequired Then
            uxgrdAlumnos.Invoke(New CargaAlumnosDelegate(AddressOf CargaAlumnos))
            uxgrdAlumnos.Invoke(New CargaDocumentacionAlumnosPivotDelegate(AddressOf CargaDocumentacionAlumnosPivot))
            uxgrdAlumnos.Invoke(New PintaGridAlumnosDelegate(AddressOf PintaGridAlumnos))
        Else
            CargaAlumnos()
            CargaDocumentacionAlumnosPivot()
            PintaGridAlumnos()
        End If
    End Sub

    Private Sub uxgrdCurso_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdCurso.CellDoubleClick
        ' All four grids share EditarDocumentacion, so the cycle of values and the change flag
        ' behave the same in each.
        EditarDocumentacion(uxgrdCurso, e)
    End Sub

    Private Sub uxgrdAlumnos_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdAlumnos.CellDoubleClick
        EditarDocumentacion(uxgrdAlumnos, e)
    End Sub

    Private Sub uxgrdDocentes_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdDocentes.CellDoubleClick
        EditarDocumentacion(uxgrdDocentes, e)
    End Sub

    Private Sub uxgrdEmpresas_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdEmpresas.CellDoubleClick
        EditarDocumentacion(uxgrdEmpresas, e)
    End Sub

    ''' <summary>
    ''' Reacts only to cells in a real row and column whose column Tag is a non-zero number, that is
    ''' a document column; header cells report an index of -1. The value cycles No to Sí to N.r. and
    ''' back to No. For example, a "Sí" cell becomes "N.r." and stays green, while an "N.r." cell
    ''' returns to "No" and turns salmon. Cell Tag 1 is the same edited marker that
    ''' ActualizaDocumentacionRecibida sets.
    ''' </summary>
    Private Sub EditarDocumentacion(ByRef dataGridView As DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If e.ColumnIndex <> -1 AndAlso _
            e.RowIndex <> -1 AndAlso _
            IsNumeric(dataGridView.Columns(e.ColumnIndex).Tag) AndAlso _
            CInt(dataGridView.Columns(e.ColumnIndex).Tag) <> 0 Then

            Dim valor As String = Datos.CogeTextoSinNulos(dataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            ' A value other than the three known strings is left unchanged, yet bCambiosRealizados
            ' is still set below.
            If valor = "No" Then
                dataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Sí"
                dataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Color.LightGreen
                dataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = 1
            ElseIf valor = "Sí" Then
                dataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "N.r."
                dataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Color.LightGreen
                dataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = 1
            ElseIf valor = "N.r." Then
                dataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "No"
                dataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Color.LightSalmon
                dataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = 1
            End If

            bCambiosRealizados = True
        End If
    End Sub

#Region " CodigoBarras "

    Private Sub uxtxtCodigoBarras_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxtxtCodigoBarras.KeyDownTextBox
        Try
            Dim iIdAlumnoCurso As Int32
            Dim iIdCurso As Int32
            Dim iIdDocente As Int32
            Dim iIdEmpresa As Int32
            Dim iIdDocumentacion As Int32

            ' Only Enter starts processing; any other key just lets the text build up in the
            ' field.
            If e.KeyCode = Keys.Enter Then
                ' The code must be 18 numeric characters: 6 for the course id, 4 for the document
                ' id, 1 for the type and 7 for the owner id.
                If IsNumeric(uxtxtCodigoBarras.Valor) AndAlso uxtxtCodigoBarras.Valor.Length = 18 Then
                    uxErrorProvider.SetError(uxtxtCodigoBarras.TextBox, String.Empty)

                    ' Example "000123004520000456" gives course 123 and document 45, then type 2,
                    ' and student-course id 456 from the last seven digits.
                    iIdCurso = CType(uxtxtCodigoBarras.Valor.Substring(0, 6), Int32)
                    iIdDocumentacion = CType(uxtxtCodigoBarras.Valor.Substring(6, 4), Int32)

                    ' Type 1 is a course document with no owner. Types 2, 3 and 4 put the last
                    ' seven digits into the student-course, teacher or company id. Any other type
                    ' leaves all three at 0, their value from Dim, so it ends up in the course
                    ' branch.
                    Select Case CType(uxtxtCodigoBarras.Valor.Substring(10, 1), Int32) ' Tipo
                        Case 1
                            iIdAlumnoCurso = 0
                            iIdDocente = 0
                            iIdEmpresa = 0
                        Case 2
                            iIdAlumnoCurso = CType(uxtxtCodigoBarras.Valor.Substring(11, 7), Int32)
                            iIdDocente = 0
                            iIdEmpresa = 0
                        Case 3
                            iIdAlumnoCurso = 0
                            iIdDocente = CType(uxtxtCodigoBarras.Valor.Substring(11, 7), Int32)
                            iIdEmpresa = 0
                        Case 4
                            iIdAlumnoCurso = 0
                            iIdDocente = 0
                            iIdEmpresa = CType(uxtxtCodigoBarras.Valor.Substring(11, 7), Int32)
                    End Select

                    ' The local iIdCurso shadows the field, so Me is needed to compare the scanned
                    ' course with the one the form currently shows.
                    If iIdCurso <> Me.iIdCurso Then
                        ControlUX.LlamaAtencion(uxtxtCodigoBarras, 300, 6, Color.Orange, 3)
                        If MsgBox("El código de barras introducido es de documentación perteneciente a otro curso." & _
                                  vbCrLf & "¿Desea guardar los actuales cambios y cargar los datos relativos a dicho curso?", _
                                  MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Atención") = MsgBoxResult.Yes Then
                            ' The scanned ids are stored on the form before saving so that the
                            ' reload below works with the new course. The scanned document itself
                            ' is not marked as received on this path, and answering No leaves the
                            ' form unchanged.
                            Me.iIdCurso = iIdCurso
                            Me.iIdAlumnoCurso = iIdAlumnoCurso
                            Me.iIdDocenteCurso = iIdDocente
                            Me.iIdEmpresa = iIdEmpresa
                            Me.iIdDocumentacion = iIdDocumentacion
                            Guardar(sender, e)

                            ' In ConDatos mode the full search runs and all four grids are
                            ' repainted. Otherwise only the course is loaded, the other three
                            ' tables are emptied, and just the grid for the scanned owner is
                            ' filled. For example, a student code leaves the teacher and company
                            ' grids empty.
                            If iModoApertura = ModoAperturaFormulario.ConDatos Then
                                Busqueda()
                                PintaGridCursos()
                                PintaGridAlumnos()
                                PintaGridDocentes()
                                PintaGridEmpresas()

                            Else
                                CargaCurso()
                                CargaCursoDocumentosValor()
                                PintaGridCursos()
                                LimpiaDataTable(uxgrdAlumnos)
                                LimpiaDataTable(uxgrdDocentes)
                                LimpiaDataTable(uxgrdEmpresas)

                                If Me.iIdAlumnoCurso <> 0 Then
                                    CargaAlumnos()
                                    CargaDocumentacionAlumnosPivot()
                                    PintaGridAlumnos()
                                ElseIf iIdDocenteCurso <> 0 Then
                                    CargaDocentes()
                                    CargaDocumentacionDocentesPivot()
                                    PintaGridDocentes()
                                ElseIf Me.iIdEmpresa <> 0 Then
                                    CargaEmpresas()
                                    CargaDocumentacionEmpresasPivot()
                                    PintaGridEmpresas()
                                End If

                                CargaDatosInspeccionInem()
                                CargaDatosInspeccionTelrivel()
                            End If

                        End If
                    Else
                        ' Within the same course the ids are stored first, and the matching grid
                        ' is then updated in place.
                        Me.iIdCurso = iIdCurso
                        Me.iIdAlumnoCurso = iIdAlumnoCurso
                        Me.iIdDocenteCurso = iIdDocente
                        Me.iIdEmpresa = iIdEmpresa
                        Me.iIdDocumentacion = iIdDocumentacion

                        If iIdAlumnoCurso <> 0 Then
                            ' If the owner row or the document column is not in the grid, the
                            ' function returns False and the grid is reloaded from stored data and
                            ' repainted. The grid flashes green either way.
                            If Not ActualizaDocumentacionRecibida(uxgrdAlumnos, uxColumnIdAlumnoCurso, iIdAlumnoCurso, iIdDocumentacion) Then
                                CargaAlumnos()
                                CargaDocumentacionAlumnosPivot()
                                PintaGridAlumnos()
                            End If
                            ControlUX.LlamaAtencion(uxgrdAlumnos, 300, 2, Color.LightGreen, 3)
                        ElseIf iIdDocente <> 0 Then
                            ' Me.iIdDocenteCurso was set from iIdDocente just above, so both hold
                            ' the scanned teacher id.
                            If Not ActualizaDocumentacionRecibida(uxgrdDocentes, uxColumnIdDocenteCurso, iIdDocenteCurso, iIdDocumentacion) Then
                                CargaDocentes()
                                CargaDocumentacionDocentesPivot()
                                PintaGridDocentes()
                            End If
                            ControlUX.LlamaAtencion(uxgrdDocentes, 300, 2, Color.LightGreen, 3)
                        ElseIf iIdEmpresa <> 0 Then
                            If Not ActualizaDocumentacionRecibida(uxgrdEmpresas, uxColumnIdEmpresa, iIdEmpresa, iIdDocumentacion) Then
                                CargaEmpresas()
                                CargaDocumentacionEmpresasPivot()
                                PintaGridEmpresas()
                            End If
                            ControlUX.LlamaAtencion(uxgrdEmpresas, 300, 2, Color.LightGreen, 3)
                        Else 'curso
                            If iIdCurso <> 0 Then
                                ' A course-only code marks the document on the course row. The
                                ' result is ignored, so nothing is reloaded when the row or column
                                ' is not found.
                                ActualizaDocumentacionRecibida(uxgrdCurso, uxColumnIdCurso, Me.iIdCurso, iIdDocumentacion)
                                ControlUX.LlamaAtencion(uxgrdCurso, 300, 2, Color.LightGreen, 3)
                            End If
                        End If
                    End If
                Else
                    ' A wrong code flashes the field red and shows an error; the next valid scan
                    ' clears the error before decoding.
                    ControlUX.LlamaAtencion(uxtxtCodigoBarras, 100, 15, Color.Red, 3)
                    uxErrorProvider.SetError(uxtxtCodigoBarras.TextBox, "El código de barras introducido no es correcto")
                End If
                ' The field is emptied after every Enter, whether the code was valid, rejected or
                ' declined, so the next code starts fresh.
                uxtxtCodigoBarras.Valor = String.Empty
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the grid's bound DataTable and removes its document columns, found by a numeric
    ''' non-zero Tag and matched by DataPropertyName, leaving only the base columns until the next
    ''' load. The DataSource must be a DataTable; any other source makes the cast fail, and the
    ''' failure is logged.
    ''' </summary>
    Private Sub LimpiaDataTable(ByRef dataGridView As DataGridView)
        Try
            Dim datatable As DataTable = CType(dataGridView.DataSource, DataTable)
            datatable.Rows.Clear()

            For Each dataGridViewColumn As DataGridViewColumn In dataGridView.Columns
                If IsNumeric(dataGridViewColumn.Tag) AndAlso CInt(dataGridViewColumn.Tag) <> 0 Then
                    datatable.Columns.Remove(dataGridViewColumn.DataPropertyName)
                End If
            Next
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the first row whose id column equals idRegistro. In that row it takes the first column
    ''' whose Tag equals idDocumentacion and sets that cell to "Sí", green, with Tag 1. It returns
    ''' True only when a cell was set. A missing row or column returns False, and so does an
    ''' exception, because the function then ends without Return and VB gives the Boolean default.
    ''' </summary>
    Private Function ActualizaDocumentacionRecibida(ByRef dataGridView As DataGridView, ByVal dataGridViewColumn As DataGridViewColumn, _
                                         ByVal idRegistro As Int32, ByVal idDocumentacion As Int32) As Boolean
        Try
            Dim bCambiaValor As Boolean

            For Each dataGridViewRow As DataGridViewRow In dataGridView.Rows
                If CInt(dataGridViewRow.Cells(dataGridViewColumn.Index).Value) = idRegistro Then
                    For Each colum_documentacion As DataGridViewColumn In dataGridView.Columns
                        ' CInt of a Nothing Tag is 0, so an untagged column can only match a
                        ' document id of 0.
                        If CInt(colum_documentacion.Tag) = idDocumentacion Then
                            With dataGridViewRow
                                .Cells(colum_documentacion.Index).Value = "Sí"
                                .Cells(colum_documentacion.Index).Style.BackColor = Color.LightGreen
                                .Cells(colum_documentacion.Index).Tag = 1
                                bCambiaValor = True
                            End With
                            Exit For
                        End If
                    Next
                    ' The search stops at the first row with a matching id, even when no document
                    ' column in it matched.
                    Exit For
                End If
            Next

            Return bCambiaValor
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Function

#End Region

    Private Sub uxgrdCurso_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uxgrdCurso.KeyPress
        ' All four grids route their KeyPress to GridKeyPress, so key handling is the same in
        ' every grid.
        GridKeyPress(e)
    End Sub

    Private Sub uxgrdAlumnos_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uxgrdAlumnos.KeyPress
        GridKeyPress(e)
    End Sub

    Private Sub uxgrdDocentes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uxgrdDocentes.KeyPress
        GridKeyPress(e)
    End Sub

    Private Sub uxgrdEmpresas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uxgrdEmpresas.KeyPress
        GridKeyPress(e)
    End Sub

End Class
