' Handles the toolbar actions of a form with course, student, teacher and company grids: it opens
' documentation editors, bulk-marks grid cells, shows scanned files and saves. Each documentation
' action first checks that the rows it needs are selected. It then calls PreguntaGuardar, and only
' if that returns True does it call GuardarDatos and open a new MDI child form under
' GLOBAL_FormularioPrincipalInstancia, passing ids read from the selected rows or from the form.
' MarcarTodoComo sets bCambiosRealizados, which PreguntaGuardar reads to decide whether to ask
' before saving. Every action shows the wait cursor while it runs, and the documentation actions
' restore it in Finally.
Imports Recursos
Imports Recursos.Comun

Partial Public Class CursosAlumnosDocentesEmpresasForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda


    ''' <summary>
    ''' Opens the course documentation editor for the current row of uxgrdCurso, passing that row's
    ''' idcurso as the editor's Id.
    ''' </summary>
    Private Sub DocumentacionCurso(sender As Object, e As EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim drCurso = ControlUX.CogeRegistroActual(uxgrdCurso)
            If drCurso Is Nothing Then
                ' The Return below still runs the Finally block, so the wait cursor is reset even
                ' when nothing is selected.
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                Return
            End If


            ' PreguntaGuardar returns True when there are no pending changes, so GuardarDatos runs
            ' in that case too. If the user answers No, nothing is saved and no editor opens.
            If PreguntaGuardar Then
                GuardarDatos()
                ' Each call creates a fresh form and overwrites the field, so repeated clicks open
                ' several editors.
                myDocumentacionPresencialCursoModiForm = New DocumentacionPresencialCursoModiForm
                myDocumentacionPresencialCursoModiForm.Id = drCurso("idcurso")
                myDocumentacionPresencialCursoModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                myDocumentacionPresencialCursoModiForm.Show()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Needs both a selected course and a selected teacher. The teacher's IdDocenteCurso value is
    ''' passed as IdDocente.
    ''' </summary>
    Private Sub DocumentacionDocente(sender As Object, e As EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim drCurso = ControlUX.CogeRegistroActual(uxgrdCurso)
            If drCurso Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                Return
            End If
            Dim drDocente = ControlUX.CogeRegistroActual(uxgrdDocentes)
            If drDocente Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                Return
            End If

            If PreguntaGuardar Then
                GuardarDatos()
                myDocumentacionPresencialDocenteModiForm = New DocumentacionPresencialDocenteModiForm
                myDocumentacionPresencialDocenteModiForm.Id = drCurso("IdCurso")
                myDocumentacionPresencialDocenteModiForm.IdDocente = drDocente("IdDocenteCurso")
                myDocumentacionPresencialDocenteModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                myDocumentacionPresencialDocenteModiForm.Show()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Needs both a selected course and a selected company. The company's IdEmpresa and the
    ''' course's IdCurso go to the company documentation editor.
    ''' </summary>
    Private Sub DocumentacionEmpresa(sender As Object, e As EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim drCurso = ControlUX.CogeRegistroActual(uxgrdCurso)
            If drCurso Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                Return
            End If
            Dim drempresa = ControlUX.CogeRegistroActual(uxgrdEmpresas)
            If drempresa Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                Return
            End If

            If PreguntaGuardar Then
                GuardarDatos()
                myDocumentacionPresencialEmpresaModiForm = New DocumentacionPresencialEmpresaModiForm
                myDocumentacionPresencialEmpresaModiForm.Id = drCurso("IdCurso")
                myDocumentacionPresencialEmpresaModiForm.IdEmpresa = drempresa("IdEmpresa")
                myDocumentacionPresencialEmpresaModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                myDocumentacionPresencialEmpresaModiForm.Show()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same editor as DocumentacionEmpresa, but leaves IdEmpresa unset and copies the
    ''' button's Text into Tag and its ToolTipText into the window title. The empty-table check runs
    ''' before the course-selection check, so an empty company list is reported first.
    ''' </summary>
    Private Sub DocumentacionTodasEmpresas(sender As Object, e As EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            If myDataTableEmpresas.Rows.Count = 0 Then
                MsgBox("No hay empresas en el curso.", MsgBoxStyle.Information, "Atención")
                Return
            End If
            Dim drCurso = ControlUX.CogeRegistroActual(uxgrdCurso)
            If drCurso Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                Return
            End If

            If PreguntaGuardar Then
                GuardarDatos()
                myDocumentacionPresencialEmpresaModiForm = New DocumentacionPresencialEmpresaModiForm
                myDocumentacionPresencialEmpresaModiForm.Id = drCurso("IdCurso")
                myDocumentacionPresencialEmpresaModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                myDocumentacionPresencialEmpresaModiForm.Tag = uxToolStripButtonDocumentacionTodasEmpresas.Text
                myDocumentacionPresencialEmpresaModiForm.Text = uxToolStripButtonDocumentacionTodasEmpresas.ToolTipText
                myDocumentacionPresencialEmpresaModiForm.Show()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Takes the course id from the form's IdCurso member rather than from the uxgrdCurso row, so
    ''' only a student row has to be selected. The row's IdAlumnoCurso identifies the student.
    ''' </summary>
    Private Sub DocumentacionAlumno(sender As Object, e As EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim drAlumno = ControlUX.CogeRegistroActual(uxgrdAlumnos)
            If drAlumno Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                Return
            End If

            If PreguntaGuardar Then
                GuardarDatos()
                myDocumentacionPresencialAlumnoModiForm = New DocumentacionPresencialAlumnoModiForm
                myDocumentacionPresencialAlumnoModiForm.Id = IdCurso
                myDocumentacionPresencialAlumnoModiForm.IdAlumnoCurso = drAlumno("IdAlumnoCurso")
                myDocumentacionPresencialAlumnoModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                myDocumentacionPresencialAlumnoModiForm.Show()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Requires no grid selection at all, only that myDataTableAlumnos has rows. It uses iIdCurso
    ''' for the course and the button's Text and ToolTipText for Tag and title, and leaves
    ''' IdAlumnoCurso unset.
    ''' </summary>
    Private Sub DocumentacionTodosAlumnos(sender As Object, e As EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            If myDataTableAlumnos.Rows.Count = 0 Then
                MsgBox("No hay alumnos en el curso.", MsgBoxStyle.Information, "Atención")
                Return
            End If

            If PreguntaGuardar Then
                GuardarDatos()
                myDocumentacionPresencialAlumnoModiForm = New DocumentacionPresencialAlumnoModiForm
                myDocumentacionPresencialAlumnoModiForm.Id = iIdCurso
                myDocumentacionPresencialAlumnoModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                myDocumentacionPresencialAlumnoModiForm.Tag = uxToolStripButtonDocumentacionTodosAlumnos.Text
                myDocumentacionPresencialAlumnoModiForm.Text = uxToolStripButtonDocumentacionTodosAlumnos.ToolTipText
                myDocumentacionPresencialAlumnoModiForm.Show()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Marks every marker cell of one grid with the same value, choosing the grid and value from
    ''' the clicked button's Name.
    ''' </summary>
    Private Sub MarcarTodoComo(sender As Object, e As EventArgs)
        ' Starts as an empty grid, so a Name that matches no Case makes the loops below do nothing
        ' while bCambiosRealizados is still set.
        Dim dgv As New DataGridView
        Dim textoMarca As String = String.Empty
        Dim colorFondo As Drawing.Color
        Try
            Dim tsb = TryCast(sender, ToolStripButton)
            ' When the sender is not itself a ToolStripButton, its Tag must hold one. Otherwise
            ' the DirectCast throws and the exception is logged.
            If tsb Is Nothing Then tsb = DirectCast(DirectCast(sender, ToolStripItem).Tag, ToolStripButton)
            Select Case tsb.Name
                Case uxToolStripButtonCursoTodoSi.Name
                    dgv = uxgrdCurso
                    textoMarca = "Sí"
                    colorFondo = Color.LightGreen
                Case uxToolStripButtonCursoTodoNo.Name
                    dgv = uxgrdCurso
                    textoMarca = "No"
                    colorFondo = Color.LightSalmon
                Case uxToolStripButtonCursoTodoNR.Name
                    dgv = uxgrdCurso
                    ' "N.r." gets the same LightGreen background as "Sí". Only "No" uses
                    ' LightSalmon.
                    textoMarca = "N.r."
                    colorFondo = Color.LightGreen
                Case uxToolStripButtonAlumnosTodoSi.Name
                    dgv = uxgrdAlumnos
                    textoMarca = "Sí"
                    colorFondo = Color.LightGreen
                Case uxToolStripButtonAlumnosTodoNo.Name
                    dgv = uxgrdAlumnos
                    textoMarca = "No"
                    colorFondo = Color.LightSalmon
                Case uxToolStripButtonAlumnosTodoNR.Name
                    dgv = uxgrdAlumnos
                    textoMarca = "N.r."
                    colorFondo = Color.LightGreen
                Case uxToolStripButtonDocentesTodoSi.Name
                    dgv = uxgrdDocentes
                    textoMarca = "Sí"
                    colorFondo = Color.LightGreen
                Case uxToolStripButtonDocentesTodoNo.Name
                    dgv = uxgrdDocentes
                    textoMarca = "No"
                    colorFondo = Color.LightSalmon
                Case uxToolStripButtonDocentesTodoNR.Name
                    dgv = uxgrdDocentes
                    textoMarca = "N.r."
                    colorFondo = Color.LightGreen
                Case uxToolStripButtonEmpresasTodoSi.Name
                    dgv = uxgrdEmpresas
                    textoMarca = "Sí"
                    colorFondo = Color.LightGreen
                Case uxToolStripButtonEmpresasTodoNo.Name
                    dgv = uxgrdEmpresas
                    textoMarca = "No"
                    colorFondo = Color.LightSalmon
                Case uxToolStripButtonEmpresasTodoNR.Name
                    dgv = uxgrdEmpresas
                    textoMarca = "N.r."
                    colorFondo = Color.LightGreen
            End Select
            ' Walks every row and column of the chosen grid, including rows whose columns are not
            ' marker columns.
            For Each dgvRow As DataGridViewRow In dgv.Rows
                For Each dgvColumn As DataGridViewColumn In dgv.Columns
                    ' Only columns whose Tag is numeric and greater than zero are marker columns.
                    ' For example, a Tag of "3" is marked, while "0" or Nothing is skipped, since
                    ' IsNumeric(Nothing) is False.
                    If IsNumeric(dgvColumn.Tag) AndAlso CInt(dgvColumn.Tag) > 0 Then
                        dgvRow.Cells(dgvColumn.Index).Value = textoMarca
                        ' Each changed cell gets Tag 1 as well as the new text and background
                        ' colour.
                        dgvRow.Cells(dgvColumn.Index).Tag = 1
                        dgvRow.Cells(dgvColumn.Index).Style.BackColor = colorFondo
                    End If
                Next
            Next
            ' Flags unsaved changes so the next documentation action asks before saving.
            bCambiosRealizados = True
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the viewer on the scanned documentation of course iIdCurso.
    ''' </summary>
    Private Sub VisualizarDocumentacion(sender As Object, e As EventArgs)
        Try
            Dim dt As New DataTable
            ' The stored procedure is only queried when the form was opened ConDatos. In any other
            ' mode dt stays empty and the "no documentation" message is shown.
            If iModoApertura = ModoAperturaFormulario.ConDatos Then
                dt = Datos.Select("up_fx_DocumentosAdjuntos_Select", "@IdCursoDocumentacionEscaneada", iIdCurso)
            End If
            If dt.Rows.Count > 0 Then
                Dim visualizadorForm = New Recursos.VisualizadorForm
                visualizadorForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                ' Only the Ruta of the first returned row is shown, even when the procedure
                ' returns several rows.
                visualizadorForm.Ruta = dt.Rows(0)("Ruta")
                visualizadorForm.Show()
            Else
                MsgBox("El curso actual no tiene documentación escaneada.", MsgBoxStyle.Information, "Información")
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True straight away when bCambiosRealizados is False. Otherwise it asks a Yes/No
    ''' question and returns True only on Yes.
    ''' </summary>
    Private Function PreguntaGuardar(Optional preguntaAlternativa As String = "") As Boolean
        Try
            If bCambiosRealizados Then
                ' Shows preguntaAlternativa when the caller passes non-empty text, and the default
                ' save-and-continue question otherwise.
                Return MsgBox(IIf(preguntaAlternativa <> String.Empty, preguntaAlternativa, _
                       "Esta acción requiere que se guarden los datos previamente. ¿Desea guardar y continuar?"), _
                                      MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Atención") = MsgBoxResult.Yes
            Else
                Return True
            End If
        Catch ex As Exception
            ' After a logged exception the function ends without a Return, so it yields False and
            ' the calling action opens nothing.
            Log(ex, Me)
        End Try
    End Function

    ''' <summary>
    ''' Asks for confirmation on every click, whether or not bCambiosRealizados is set, and saves
    ''' only on Yes.
    ''' </summary>
    Private Sub Guardar(sender As Object, e As EventArgs)
        If MsgBox("¿Confirma que desea guardar los datos?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Atención") = MsgBoxResult.Yes Then GuardarDatos()
    End Sub

End Class
