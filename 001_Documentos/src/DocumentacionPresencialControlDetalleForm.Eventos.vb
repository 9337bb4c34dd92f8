' Handles the events of a form that shows documentation states in four grids: course, students,
' teachers and companies. When an edit form raises FinGuardado, the matching handler refreshes the
' affected rows, reloads the documentation values and repaints that grid. When an external process
' raises ProcesoCerrado, the handler moves to the grid's UI thread and reloads the students or
' teachers grid. Double-clicking a documentation cell opens its combo and records the cell in
' myListaCeldasModificadas, setting bCambiosRealizados. FormClosing uses that flag and the
' invoice-transfer date to ask before closing, and bEditandoDocumentacion makes CellBeginEdit
' cancel any edit that EditarDocumentacion did not start.
Imports Recursos
Imports Recursos.Declaraciones
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Comun.Compatibilidad
Imports Recursos.Comun.ControlUX
Imports General.Comun

Partial Public Class DocumentacionPresencialControlDetalleForm
  Inherits GalvaraFormBusqueda


#Region "Controles"

#End Region


#Region "Variables privadas"

#End Region


#Region "Form Modif"

#End Region


#Region "Eventos de formularios de edición del tab de 'Datos'"

  ''' <summary>
  ''' After a student edit is saved, only the current student's row is refreshed from the stored
  ''' procedure, keyed by its IdAlumnoCurso. NumeroFila is read before the refresh and written back
  ''' into the same DataRow afterwards, so the row keeps the number it showed. Any failure is caught
  ''' and logged, not rethrown.
  ''' </summary>
  Private Sub myDocumentacionPresencialAlumnoModiForm_FinGuardado(sender As Object, e As EventArgs) Handles myDocumentacionPresencialAlumnoModiForm.FinGuardado
    Try
      Dim rRegistroActual As DataRow
      Dim iNumeroFila As Integer

      rRegistroActual = CogeRegistroActual(uxgrdAlumnos)
      iNumeroFila = rRegistroActual("NumeroFila")

      ActualizaGridVariosRegistros(uxgrdAlumnos, _
                                   "up_fx_AlumnosCurso_Select_DatosParaDocumentacion", _
                                   "IdALumnoCurso", _
                                   "@IdAlumnoCurso", _
                                   rRegistroActual("IdAlumnoCurso"))
      ' Añadimos la columna NumeredoDeFila
      rRegistroActual("NumeroFila") = iNumeroFila


      ' The documentation values are reloaded after the row refresh and before painting, so the
      ' paint step works on the refreshed data.
      CargaAlumnosDocumentosValor()

      PintaGridAlumnos()

    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

  ''' <summary>
  ''' The course row is refreshed using the form's IdCurso, passed as a string, rather than an id
  ''' read from the grid. Its documentation values are then reloaded and the grid repainted.
  ''' </summary>
  Private Sub myDocumentacionPresencialCursoModiForm_FinGuardado(sender As Object, e As EventArgs) Handles myDocumentacionPresencialCursoModiForm.FinGuardado
    Try
      ActualizaGridVariosRegistros(uxgrdCurso, "up_fx_CursosDeAccion_Select", "IdCurso", "@IdCurso", CStr(IdCurso))

      CargaCursoDocumentosValor()

      PintaGridCursos()

    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

  ''' <summary>
  ''' Only the current teacher row is refreshed, keyed by its IdDocenteCurso. Its values are
  ''' reloaded and the grid repainted in the same order as in the student handler.
  ''' </summary>
  Private Sub myDocumentacionPresencialDocenteModiForm_FinGuardado(sender As Object, e As EventArgs) Handles myDocumentacionPresencialDocenteModiForm.FinGuardado
    Try
      Dim rRegistroActual As DataRow

      rRegistroActual = CogeRegistroActual(uxgrdDocentes)

      ActualizaGridVariosRegistros(uxgrdDocentes, _
                                   "up_fx_DocentesCurso_Select", _
                                   "IdDocenteCurso", _
                                   "@IdDocenteCurso", _
                                   rRegistroActual("IdDocenteCurso"))

      CargaDocentesDocumentosValor()

      PintaGridDocentes()

    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

  ''' <summary>
  ''' No row refresh is done here, only the reload and repaint. Unlike the other handlers there is
  ''' no Try block, so an exception from either call reaches whatever raised FinGuardado.
  ''' </summary>
  Private Sub myDocumentacionPresencialEmpresaModiForm_FinGuardado(sender As Object, e As EventArgs) Handles myDocumentacionPresencialEmpresaModiForm.FinGuardado
    CargaEmpresasDocumentosValor()
    PintaGridEmpresas()
  End Sub

  ''' <summary>
  ''' Reloads the whole course with CargaCurso instead of refreshing one row. The course
  ''' documentation values are then reloaded on top of it and the grid repainted.
  ''' </summary>
  Private Sub myDocumentacionFechaSolicitanteModiForm_FinGuardado(sender As Object, e As EventArgs) Handles myDocumentacionFechaSolicitanteModiForm.FinGuardado
    Try
      CargaCurso()
      CargaCursoDocumentosValor()

      PintaGridCursos()
    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

  ''' <summary>
  ''' ProcesoCerrado can arrive on a thread other than the UI thread. In that case the handler calls
  ''' itself again through Invoke on the grid's thread with the same sender and arguments, and only
  ''' that second call touches the grid. Invoke waits for it to finish.
  ''' </summary>
  Private Sub myProcessFrmAsignaAlumnoCurso_Exited(sender As Object, e As System.EventArgs) Handles myCallFormHelperFrmAsignaAlumnoCurso.ProcesoCerrado
    Try
      If uxgrdAlumnos.InvokeRequired Then
        Dim d As New VB6ProcessExitDelegate(AddressOf myProcessFrmAsignaAlumnoCurso_Exited)
        uxgrdAlumnos.Invoke(d, New Object() {sender, e})
      Else
        ' The grid is reloaded before the helper is dropped from myListaIds.
        ActualizarGridAlumnos()
        myListaIds.Remove(myCallFormHelperFrmAsignaAlumnoCurso)

      End If
    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

  ''' <summary>
  ''' Runs the same thread hop and reload as the handler above, for the helper that modifies a
  ''' student's course assignment.
  ''' </summary>
  Private Sub myProcessFrmAsignaAlumnoCursoModi_Exited(sender As Object, e As System.EventArgs) Handles myCallFormHelperFrmAsignaAlumnoCursoModi.ProcesoCerrado
    Try
      If uxgrdAlumnos.InvokeRequired Then
        Dim d As New VB6ProcessExitDelegate(AddressOf myProcessFrmAsignaAlumnoCursoModi_Exited)
        uxgrdAlumnos.Invoke(d, New Object() {sender, e})
      Else
        ActualizarGridAlumnos()
        myListaIds.Remove(myCallFormHelperFrmAsignaAlumnoCursoModi)

      End If
    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

  ''' <summary>
  ''' Runs the same thread hop, reload and removal from myListaIds, for the students helper.
  ''' </summary>
  Private Sub myProcessFrmAlumnos_Exited(sender As Object, e As System.EventArgs) Handles myCallFormHelperFrmAlumnos.ProcesoCerrado
    Try
      If uxgrdAlumnos.InvokeRequired Then
        Dim d As New VB6ProcessExitDelegate(AddressOf myProcessFrmAlumnos_Exited)
        uxgrdAlumnos.Invoke(d, New Object() {sender, e})
      Else
        ActualizarGridAlumnos()
        myListaIds.Remove(myCallFormHelperFrmAlumnos)

      End If
    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

  ''' <summary>
  ''' Teacher-side counterpart: it marshals onto uxgrdDocentes and reloads the teachers grid.
  ''' </summary>
  Private Sub myProcessFrmAsignaDocenteCurso_Exited(sender As Object, e As System.EventArgs) Handles myCallFormHelperFrmAsignaDocenteCurso.ProcesoCerrado
    Try
      If uxgrdDocentes.InvokeRequired Then
        Dim d As New VB6ProcessExitDelegate(AddressOf myProcessFrmAsignaDocenteCurso_Exited)
        uxgrdDocentes.Invoke(d, New Object() {sender, e})
      Else
        ActualizarGridDocentes()
      End If
    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

  ''' <summary>
  ''' Marshals onto the teachers grid, reloads it and removes this helper from myListaIds.
  ''' </summary>
  Private Sub myProcessFrmDocentesModi_Exited(sender As Object, e As System.EventArgs) Handles myCallFormHelperFrmDocentesModi.ProcesoCerrado
    Try
      If uxgrdDocentes.InvokeRequired Then
        Dim d As New VB6ProcessExitDelegate(AddressOf myProcessFrmDocentesModi_Exited)
        uxgrdDocentes.Invoke(d, New Object() {sender, e})
      Else
        ActualizarGridDocentes()
        myListaIds.Remove(myCallFormHelperFrmDocentesModi)

      End If
    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

  ''' <summary>
  ''' Both this handler and the two that follow reload the students grid after their process closes,
  ''' using the same Invoke pattern.
  ''' </summary>
  Private Sub myProcessFrmControlCPP_Exited(sender As Object, e As System.EventArgs) Handles myCallFormHelperFrmControlCPP.ProcesoCerrado
    Try
      If uxgrdAlumnos.InvokeRequired Then
        Dim d As New VB6ProcessExitDelegate(AddressOf myProcessFrmControlCPP_Exited)
        uxgrdAlumnos.Invoke(d, New Object() {sender, e})
      Else
        ActualizarGridAlumnos()
      End If
    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

  Private Sub myProcessFrmFinAlu_Exited(sender As Object, e As System.EventArgs) Handles myCallFormHelperFrmFinAlu.ProcesoCerrado
    Try
      If uxgrdAlumnos.InvokeRequired Then
        Dim d As New VB6ProcessExitDelegate(AddressOf myProcessFrmFinAlu_Exited)
        uxgrdAlumnos.Invoke(d, New Object() {sender, e})
      Else
        ActualizarGridAlumnos()
      End If
    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

  Private Sub myProcessFrmFinalizarTodos_Exited(sender As Object, e As System.EventArgs) Handles myCallFormHelperFrmFinalizarTodos.ProcesoCerrado
    Try
      If uxgrdAlumnos.InvokeRequired Then
        Dim d As New VB6ProcessExitDelegate(AddressOf myProcessFrmFinalizarTodos_Exited)
        uxgrdAlumnos.Invoke(d, New Object() {sender, e})
      Else
        ActualizarGridAlumnos()
      End If
    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

  ''' <summary>
  ''' Reloads the students grid and puts the cursor back on the same student and column. The id and
  ''' column name are read before reloading, because the reload replaces the rows. If there is no
  ''' current cell, the grid is still reloaded and no column is restored.
  ''' </summary>
  Private Sub ActualizarGridAlumnos()

    Try
      Dim rRegistroActual As DataRow
      Dim iIdRegistroGridAlumnos As Integer
      Dim sColumnActive As String

      If uxgrdAlumnos.CurrentCell IsNot Nothing Then sColumnActive = uxgrdAlumnos.CurrentCell.OwningColumn.Name
      rRegistroActual = CogeRegistroActual(uxgrdAlumnos)

      ' An id of zero or less counts as no record, so the position is not restored. A DBNull id
      ' makes CInt throw, and the catch logs it before any reload happens.
      If rRegistroActual IsNot Nothing AndAlso CInt(rRegistroActual(uxColumnIdAlumnoCurso.DataPropertyName)) > 0 Then
        iIdRegistroGridAlumnos = rRegistroActual(uxColumnIdAlumnoCurso.DataPropertyName)
      End If

      ' Rows are loaded first, then the pivoted documentation columns, then the grid is painted.
      ' Restoring the cell needs the columns the pivot adds.
      CargaAlumnos()
      CargaDocumentacionAlumnosPivot()
      PintaGridAlumnos()

      If iIdRegistroGridAlumnos > 0 AndAlso Not String.IsNullOrEmpty(sColumnActive) Then
        SeleccionaRegistro(uxgrdAlumnos, uxColumnIdAlumnoCurso.Name, iIdRegistroGridAlumnos)
        ' Clears the full-row highlight that SeleccionaRegistro leaves, so that only the restored
        ' cell appears current.
        uxgrdAlumnos.CurrentRow.Selected = False
        ' The column is looked up by the name saved earlier. If the reload no longer has that
        ' column, Cells throws and the error is logged.
        uxgrdAlumnos.CurrentCell = uxgrdAlumnos.Rows(uxgrdAlumnos.CurrentRow.Index).Cells(sColumnActive)
      End If

    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

  ''' <summary>
  ''' Teachers version of ActualizarGridAlumnos. It saves the current column name and the
  ''' IdDocenteCurso, reloads the rows, pivots the documentation columns and repaints. It then puts
  ''' the cursor back on the same cell, but only when both an id greater than zero and a column name
  ''' were found.
  ''' </summary>
  Private Sub ActualizarGridDocentes()

    Try
      Dim rRegistroActual As DataRow
      Dim iIdRegistroGridDocentes As Integer
      Dim sColumnActive As String

      If uxgrdDocentes.CurrentCell IsNot Nothing Then sColumnActive = uxgrdDocentes.CurrentCell.OwningColumn.Name
      rRegistroActual = CogeRegistroActual(uxgrdDocentes)

      If rRegistroActual IsNot Nothing AndAlso CInt(rRegistroActual(uxColumnIdDocenteCurso.DataPropertyName)) > 0 Then
        iIdRegistroGridDocentes = rRegistroActual(uxColumnIdDocenteCurso.DataPropertyName)
      End If

      CargaDocentes()
      CargaDocumentacionDocentesPivot()
      PintaGridDocentes()

      If iIdRegistroGridDocentes > 0 AndAlso Not String.IsNullOrEmpty(sColumnActive) Then
        SeleccionaRegistro(uxgrdDocentes, uxColumnIdDocenteCurso.Name, iIdRegistroGridDocentes)
        uxgrdDocentes.CurrentRow.Selected = False
        uxgrdDocentes.CurrentCell = uxgrdDocentes.Rows(uxgrdDocentes.CurrentRow.Index).Cells(sColumnActive)
      End If

    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

#End Region


#Region "Paso de Facturas"

  ''' <summary>
  ''' Asks before closing when the invoice-transfer date or the documentation data have changed.
  ''' Answering No cancels the close. An exception is only logged, so the form then closes.
  ''' </summary>
  Private Sub DocumentacionPresencialControlDetalleForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    Dim sMsg As String

    Try
      ' The date counts as unchanged only when the picker's checked state matches whether there
      ' was an original date and, if both hold a date, the dates are equal. For example, an
      ' original with no date and an unchecked picker is unchanged, while an original date with
      ' the picker unchecked is a change.
      If Not (dtFechaPasoFacturasDocumentacionOriginal.HasValue = uxpckFechaPasoFacturasDocumentacion.DateChecked AndAlso _
              (Not dtFechaPasoFacturasDocumentacionOriginal.HasValue OrElse _
               Date.Compare(dtFechaPasoFacturasDocumentacionOriginal.Value, uxpckFechaPasoFacturasDocumentacion.Valor) = 0)) Then

        LlamaAtencion(uxpckFechaPasoFacturasDocumentacion, 100, 20, Color.Red, 4)

        sMsg = "La fecha de paso de facturas ha cambiado"
        If bCambiosRealizados Then
          sMsg &= " y los datos de recepción de la documentación también. ¿Desea salir sin guardar?"
        Else
          sMsg &= ". ¿Desea salir sin guardar?"
        End If
      ElseIf bCambiosRealizados Then
        sMsg = "Se han realizado cambios en los datos de recepción de la documentación. ¿Desea salir sin guardar?"

      Else
        sMsg = String.Empty

      End If

      ' DefaultButton2 makes No the default, so pressing Enter keeps the form open. An empty
      ' message closes the form without asking.
      If Not String.IsNullOrEmpty(sMsg) AndAlso MsgBox(sMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Atención") = MsgBoxResult.No Then
        e.Cancel = True
      End If


    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

  ''' <summary>
  ''' Each of the four grids sends its double-clicks to EditarDocumentacion along with the grid
  ''' itself.
  ''' </summary>
  Private Sub uxgrdCurso_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles uxgrdCurso.CellDoubleClick
    Me.EditarDocumentacion(Me.uxgrdCurso, e)

  End Sub

  Private Sub uxgrdAlumnos_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles uxgrdAlumnos.CellDoubleClick
    Me.EditarDocumentacion(Me.uxgrdAlumnos, e)

  End Sub

  Private Sub uxgrdDocentes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles uxgrdDocentes.CellDoubleClick
    Me.EditarDocumentacion(Me.uxgrdDocentes, e)

  End Sub

  Private Sub uxgrdEmpresas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles uxgrdEmpresas.CellDoubleClick
    Me.EditarDocumentacion(Me.uxgrdEmpresas, e)
  End Sub

  ''' <summary>
  ''' Opens the state combo for a documentation cell and records which cell was opened. The record
  ''' is made when the list opens, before any value is picked, and opening the same cell twice adds
  ''' two entries.
  ''' </summary>
  Private Sub EditarDocumentacion(ByRef dataGridView As DataGridView, e As DataGridViewCellEventArgs)
    Dim oCeldaModificada As CeldaModificada

    Try
      ' Header clicks report -1 for the column or row. Only columns whose Tag holds a non-zero
      ' number are documentation columns, and that Tag is the IdDocumentacion stored below. Solicitante
      ' users cannot edit.
      If Not e.ColumnIndex = -1 AndAlso Not e.RowIndex = -1 AndAlso IsNumeric(dataGridView.Columns(e.ColumnIndex).Tag) AndAlso CInt(dataGridView.Columns(e.ColumnIndex).Tag) <> 0 AndAlso Not GLOBAL_IdTipoUsuario = GLOBAL_TipoUsuario.Solicitante Then
        ' Empty cells are not editable.
        If Not IsNullOrNothingOrEmpty(dataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
          ' The flag is raised only around BeginEdit so that uxgrd_CellBeginEdit lets this one
          ' edit through. It is cleared right after, so later edits from any other source are
          ' cancelled.
          bEditandoDocumentacion = True
          dataGridView.BeginEdit(True)
          bEditandoDocumentacion = False

          ' If BeginEdit produced no editor, the edit state is closed and nothing is recorded.
          If dataGridView.EditingControl Is Nothing Then
            dataGridView.EndEdit()
          Else
            ' Pongo el ComboBox BackColor='white' ya que por defecto si el combo tiene valor le asigna a, BackColor=DataGridView
            DirectCast(dataGridView.EditingControl, ComboBox).BackColor = Color.White
            ' Under Mono the list opens on its first state: it starts on the cell's own.
            DirectCast(dataGridView.EditingControl, ComboBox).SelectedValue = dataGridView.CurrentCell.Value
            ' Opens the list straight away, so a double-click needs no further click to show the
            ' states.
            DirectCast(dataGridView.EditingControl, ComboBox).DroppedDown = True

            ' The column Tag checked above becomes the documentation id of the change.
            oCeldaModificada.IdDocumentacion = CInt(dataGridView.Columns(e.ColumnIndex).Tag)

            ' The grid is matched by Name to choose its id column and Grids value. A grid matching
            ' no Case would leave both fields unset.
            Select Case dataGridView.Name
              Case uxgrdCurso.Name
                oCeldaModificada.IdRegistro = CInt(uxgrdCurso.Rows(e.RowIndex).Cells(uxColumnIdCurso.Name).Value)
                oCeldaModificada.Grid = Grids.Curso

              Case uxgrdAlumnos.Name
                oCeldaModificada.IdRegistro = CInt(uxgrdAlumnos.Rows(e.RowIndex).Cells(uxColumnIdAlumnoCurso.Name).Value)
                oCeldaModificada.Grid = Grids.Alumnos

              Case uxgrdDocentes.Name
                oCeldaModificada.IdRegistro = CInt(uxgrdDocentes.Rows(e.RowIndex).Cells(uxColumnIdDocenteCurso.Name).Value)
                oCeldaModificada.Grid = Grids.Docentes

              Case uxgrdEmpresas.Name
                oCeldaModificada.IdRegistro = CInt(uxgrdEmpresas.Rows(e.RowIndex).Cells(uxColumnIdEmpresa.Name).Value)
                oCeldaModificada.Grid = Grids.Empresas

            End Select

            myListaCeldasModificadas.Add(oCeldaModificada)
            ' Once this is set, closing the form asks for confirmation even if no other value
            ' changes.
            bCambiosRealizados = True

          End If
        End If
      End If

    Catch ex As Exception
      Log(ex, Me)
    End Try

  End Sub

  ''' <summary>
  ''' True only during the BeginEdit call in EditarDocumentacion. uxgrd_CellBeginEdit reads it to
  ''' tell that edit apart from all others.
  ''' </summary>
  Private bEditandoDocumentacion As Boolean

  ''' <summary>
  ''' Under Mono a click on the current cell starts an edit whatever EditMode says, and the
  ''' double-click then never reaches EditarDocumentacion: only its own edits go on.
  ''' </summary>
  Private Sub uxgrd_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles uxgrdCurso.CellBeginEdit, uxgrdAlumnos.CellBeginEdit, uxgrdDocentes.CellBeginEdit, uxgrdEmpresas.CellBeginEdit
    If Not bEditandoDocumentacion Then e.Cancel = True
  End Sub

  ''' <summary>
  ''' After an edit ends, each grid recolours the edited cell to match its new state.
  ''' </summary>
  Private Sub uxgrdCurso_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles uxgrdCurso.CellEndEdit
    Me.PintarCeldaDocumentacion(Me.uxgrdCurso.Rows(e.RowIndex).Cells(e.ColumnIndex))

  End Sub

  Private Sub uxgrdAlumnos_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles uxgrdAlumnos.CellEndEdit
    Me.PintarCeldaDocumentacion(Me.uxgrdAlumnos.Rows(e.RowIndex).Cells(e.ColumnIndex))

  End Sub

  Private Sub uxgrdDocentes_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles uxgrdDocentes.CellEndEdit
    Me.PintarCeldaDocumentacion(Me.uxgrdDocentes.Rows(e.RowIndex).Cells(e.ColumnIndex))

  End Sub

  Private Sub uxgrdEmpresas_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles uxgrdEmpresas.CellEndEdit
    Me.PintarCeldaDocumentacion(Me.uxgrdEmpresas.Rows(e.RowIndex).Cells(e.ColumnIndex))

  End Sub

  Private Sub uxgrd_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles uxgrdCurso.CellFormatting, uxgrdAlumnos.CellFormatting, uxgrdDocentes.CellFormatting, uxgrdEmpresas.CellFormatting
    ControlUX.MostrarNombreCeldaCombo(DirectCast(sender, DataGridView), e)
  End Sub

  ''' <summary>
  ''' Under Mono a combo cell below the first row commits the name of the state chosen, which the
  ''' state column refuses: the id of the state chosen is kept instead, and the edit ends.
  ''' </summary>
  Private Sub uxgrd_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles uxgrdCurso.DataError, uxgrdAlumnos.DataError, uxgrdDocentes.DataError, uxgrdEmpresas.DataError
    ControlUX.GuardarValorElegidoCeldaCombo(DirectCast(sender, DataGridView), e)
  End Sub

  ''' <summary>
  ''' Sets a cell's back colour from its documentation state.
  ''' </summary>
  Private Sub PintarCeldaDocumentacion(celda As DataGridViewCell)
    Dim iValor As Integer
    Dim oColor As Color

    Try
      ' Under Mono a combo cell keeps the shown state name after an edit: put back its value.
      Dim comboCelda As DataGridViewComboBoxCell = TryCast(celda, DataGridViewComboBoxCell)
      If comboCelda IsNot Nothing AndAlso TypeOf comboCelda.DataSource Is DataTable Then
        For Each fila As DataRow In DirectCast(comboCelda.DataSource, DataTable).Rows
          ' The first combo row whose display text equals the cell value gives the value to store,
          ' and the search stops there.
          If fila(comboCelda.DisplayMember).Equals(celda.Value) Then celda.Value = fila(comboCelda.ValueMember) : Exit For
        Next
      End If

      ' An empty cell is read as -1. A value that matches no Case leaves the back colour as it
      ' was, and a value that is not numeric makes CInt throw, which is logged.
      Select Case CInt(IsNullOrNothing(celda.Value, -1))
        Case Tipos.EstadosCertificacionDocumentacion.Pendiente ' Actualizado
          celda.Style.BackColor = Color.Moccasin
        Case Tipos.EstadosCertificacionDocumentacion.Verificable, Tipos.EstadosCertificacionDocumentacion.NoSeRequiere ' Recibido ok ó Entregado
          celda.Style.BackColor = Color.LightGreen

        Case Tipos.EstadosCertificacionDocumentacion.SinEstado, Tipos.EstadosCertificacionDocumentacion.Incompleto, Tipos.EstadosCertificacionDocumentacion.NoVerificable 'Varios, A recabar ó Sin Recibir
          celda.Style.BackColor = Color.LightSalmon

      End Select

    Catch ex As Exception
      Log(ex, Me)
    End Try

  End Sub

#End Region


#Region "Gestión del número de filas de los grid - Sumatorio"

  ''' <summary>
  ''' Any add or removal of rows, including those made by reloads, repaints the whole grid, so
  ''' whatever PintaGridAlumnos derives from the rows follows the current row set.
  ''' </summary>
  Private Sub uxgrdAlumnos_RowsRemoved(sender As Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles uxgrdAlumnos.RowsRemoved
    PintaGridAlumnos()
  End Sub

  Private Sub uxgrdAlumnos_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles uxgrdAlumnos.RowsAdded
    PintaGridAlumnos()
  End Sub

  ''' <summary>
  ''' Same repaint-on-change rule for the course grid.
  ''' </summary>
  Private Sub uxgrdCurso_RowsRemoved(sender As Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles uxgrdCurso.RowsRemoved
    PintaGridCursos()
  End Sub

  Private Sub uxgrdCurso_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles uxgrdCurso.RowsAdded
    PintaGridCursos()
  End Sub

  ''' <summary>
  ''' Same repaint-on-change rule for the teachers grid.
  ''' </summary>
  Private Sub uxgrdDocentes_RowsRemoved(sender As Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles uxgrdDocentes.RowsRemoved
    PintaGridDocentes()
  End Sub

  Private Sub uxgrdDocentes_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles uxgrdDocentes.RowsAdded
    PintaGridDocentes()
  End Sub

  ''' <summary>
  ''' Same repaint-on-change rule for the companies grid.
  ''' </summary>
  Private Sub uxgrdEmpresas_RowsRemoved(sender As Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles uxgrdEmpresas.RowsRemoved
    PintaGridEmpresas()
  End Sub

  Private Sub uxgrdEmpresas_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles uxgrdEmpresas.RowsAdded
    PintaGridEmpresas()
  End Sub

#End Region


#Region "mails o Sms"

  ''' <summary>
  ''' Not bound with Handles, so it runs only where it is attached to a Process's Exited event. It
  ''' disposes the finished process. If sender is not a Process, DirectCast throws and the error is
  ''' logged.
  ''' </summary>
  Private Sub myProcessEmail_Exited(ByVal sender As Object, ByVal e As System.EventArgs)
    Try
      DirectCast(sender, Process).Dispose()

    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

  ''' <summary>
  ''' Same disposal as for the email process, for the SMS process.
  ''' </summary>
  Private Sub myProcessSMS_Exited(ByVal sender As Object, ByVal e As System.EventArgs)
    Try
      DirectCast(sender, Process).Dispose()

    Catch ex As Exception
      Log(ex, Me)
    End Try
  End Sub

#End Region

End Class
