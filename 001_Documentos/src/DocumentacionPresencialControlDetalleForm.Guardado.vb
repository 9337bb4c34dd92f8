Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.Datos

Partial Public Class DocumentacionPresencialControlDetalleForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

#Region "Guardar"

    ''' <summary>
    ''' Returns True when there are no pending changes or the user answers Yes.
    ''' </summary>
    Private Function PreguntaGuardar(Optional preguntaAlternativa As String = "") As Boolean
        Try
            If bCambiosRealizados Then
                Return MsgBox(IIf(preguntaAlternativa <> String.Empty, preguntaAlternativa, _
                       "Esta acción requiere que se guarden los datos previamente. ¿Desea guardar y continuar?"), _
                                      MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Atención") = MsgBoxResult.Yes
            Else
                Return True
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Function

    Private Sub Guardar(sender As Object, e As EventArgs)
        If MsgBox("¿Confirma que desea guardar los datos?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Atención") = MsgBoxResult.Yes Then GuardarDatos()
    End Sub

    ''' <summary>
    ''' Sends the state of every cell recorded in myListaCeldasModificadas to the database, then the
    ''' invoicing date if it differs from the loaded one. A recorded cell left empty is saved as
    ''' 0 (no recibido), so its documentation record exists afterwards.
    ''' </summary>
    Private Sub GuardarDatos()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' A state still being chosen in a cell is committed first.
            uxgrdCurso.EndEdit() : uxgrdAlumnos.EndEdit() : uxgrdDocentes.EndEdit() : uxgrdEmpresas.EndEdit()
            Dim sTextoFormulario As String = Me.Text
            Me.Text = Me.Text & " (guardando datos, por favor, espere...)"

            uxProgressBarGuardar.Visible = True
            uxProgressBarGuardar.BringToFront()
            uxProgressBarGuardar.Value = uxProgressBarGuardar.Minimum
            uxProgressBarGuardar.Maximum = myListaCeldasModificadas.Count + 1

            For Each celda As CeldaModificada In myListaCeldasModificadas
                uxProgressBarGuardar.Value += 1

                Dim grid As DataGridView = Nothing
                Dim columnaId As DataGridViewColumn = Nothing
                Dim iTipoPropietario As Integer
                Select Case celda.Grid
                    Case Grids.Curso
                        grid = uxgrdCurso : columnaId = uxColumnIdCurso : iTipoPropietario = 1
                    Case Grids.Alumnos
                        grid = uxgrdAlumnos : columnaId = uxColumnIdAlumnoCurso : iTipoPropietario = 2
                    Case Grids.Docentes
                        grid = uxgrdDocentes : columnaId = uxColumnIdDocenteCurso : iTipoPropietario = 3
                    Case Grids.Empresas
                        grid = uxgrdEmpresas : columnaId = uxColumnIdEmpresa : iTipoPropietario = 0
                End Select
                If grid Is Nothing Then Continue For

                Dim iRecibido As Integer = CInt(IsNullOrNothingOrEmpty(BuscaCeldaDocumentacion(grid, columnaId, celda), 0))

                Dim oGestorParametros As New GestorParametros()
                oGestorParametros.Add("@IdDocumentacion", celda.IdDocumentacion)
                Select Case celda.Grid
                    Case Grids.Curso
                        oGestorParametros.Add("@IdCurso", celda.IdRegistro)
                    Case Grids.Alumnos
                        oGestorParametros.Add("@IdAlumnoCurso", celda.IdRegistro)
                    Case Grids.Docentes
                        oGestorParametros.Add("@IdDocenteCurso", celda.IdRegistro)
                    Case Grids.Empresas
                        ' Company rows are keyed by course and company together.
                        oGestorParametros.Add("@IdCurso", iIdCurso)
                        oGestorParametros.Add("@IdEmpresa", celda.IdRegistro)
                End Select
                oGestorParametros.Add("@Recibido", iRecibido)
                oGestorParametros.Add("@IdIdentidad", Declaraciones.GLOBAL_IdIdentidad)
                Execute("up_fx_DocumentacionRegistro_InsertYUpdate", oGestorParametros)

                ' As in the student documentation form, every state except 3 (Recibido) passes the
                ' record's files on to their destination.
                If iRecibido <> Tipos.EstadosCertificacionDocumentacion.Pendiente AndAlso iTipoPropietario <> 0 Then BrataFen.ComunFG.Datos.PasarARutaDestinoArchivosDocumentacionRegistro(celda.IdDocumentacion, celda.IdRegistro, iTipoPropietario)
            Next
            myListaCeldasModificadas.Clear()

            If dtFechaPasoFacturasDocumentacionOriginal.HasValue <> uxpckFechaPasoFacturasDocumentacion.DateChecked _
            OrElse (dtFechaPasoFacturasDocumentacionOriginal.HasValue AndAlso Date.Compare(dtFechaPasoFacturasDocumentacionOriginal.Value, uxpckFechaPasoFacturasDocumentacion.Valor) <> 0) Then
                Execute("up_fx_CursosDeAccion_Update_FechaPasoFacturasDocumentacion", _
                        "@IdCurso", iIdCurso, _
                        "@FechaPasoFacturasDocumentacion", IIf(uxpckFechaPasoFacturasDocumentacion.DateChecked, uxpckFechaPasoFacturasDocumentacion.Valor, DBNull.Value))
                If uxpckFechaPasoFacturasDocumentacion.DateChecked Then
                    dtFechaPasoFacturasDocumentacionOriginal = uxpckFechaPasoFacturasDocumentacion.Valor
                Else
                    dtFechaPasoFacturasDocumentacionOriginal = Nothing
                End If
            End If

            bCambiosRealizados = False

            Me.Text = sTextoFormulario
            uxProgressBarGuardar.Visible = False
            uxProgressBarGuardar.Value = uxProgressBarGuardar.Minimum
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
            uxProgressBarGuardar.Visible = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The value of the documentation cell of a recorded change: the row whose id column holds
    ''' IdRegistro, in the column whose Tag is IdDocumentacion. Nothing when the cell is gone.
    ''' </summary>
    Private Function BuscaCeldaDocumentacion(ByVal grid As DataGridView, ByVal columnaId As DataGridViewColumn, ByVal celda As CeldaModificada) As Object
        For Each fila As DataGridViewRow In grid.Rows
            If CInt(IsNullOrNothingOrEmpty(fila.Cells(columnaId.Index).Value, 0)) = celda.IdRegistro Then
                For Each columna As DataGridViewColumn In grid.Columns
                    If IsNumeric(columna.Tag) AndAlso CInt(columna.Tag) = celda.IdDocumentacion Then
                        Return fila.Cells(columna.Index).Value
                    End If
                Next
            End If
        Next
        Return Nothing
    End Function

#End Region

#Region "Marcado"

    ''' <summary>
    ''' Sets every selected, non-empty document cell of the student grid to the state of the clicked
    ''' button and records it as changed, to be stored by Guardar. The buttons are only left on the
    ''' toolbar when the marking password was given (see Load).
    ''' </summary>
    Private Sub MarcarSeleccionadoComo(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim iRecibido As Integer

            Dim ButtonClicked As ToolStripButton = TryCast(sender, ToolStripButton)
            If ButtonClicked Is Nothing Then ButtonClicked = CType(CType(sender, ToolStripItem).Tag, ToolStripButton)

            ' Recibido
            ' 0 --> No Recibido
            ' 1 --> Revisado OK
            ' 2 --> No requerido
            ' 3 --> Recibido
            ' 4 --> Recibido KO + Llamada Reclamada
            ' 5 --> Recibido KO + Llamada Pendiente
            Select Case ButtonClicked.Name
                Case uxToolStripButtonAlumnosTodaSeleccionadaRecibida.Name
                    iRecibido = Tipos.EstadosCertificacionDocumentacion.Pendiente
                Case uxToolStripButtonAlumnosTodaSeleccionadaOk.Name
                    iRecibido = Tipos.EstadosCertificacionDocumentacion.Verificable
                Case uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.Name
                    iRecibido = Tipos.EstadosCertificacionDocumentacion.NoSeRequiere
                Case uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.Name
                    iRecibido = Tipos.EstadosCertificacionDocumentacion.Incompleto
                Case uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.Name
                    iRecibido = Tipos.EstadosCertificacionDocumentacion.NoVerificable
                Case uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.Name
                    iRecibido = Tipos.EstadosCertificacionDocumentacion.SinEstado
            End Select

            ' Comprobamos que existe el estado en la tabla
            myDataTableEstadosDocumentacion.DefaultView.RowFilter = " IdEstado = " & iRecibido & ""
            If myDataTableEstadosDocumentacion.DefaultView.Count > 0 Then
                For Each myCell As DataGridViewCell In uxgrdAlumnos.SelectedCells
                    If IsNumeric(uxgrdAlumnos.Columns(myCell.ColumnIndex).Tag) AndAlso CInt(uxgrdAlumnos.Columns(myCell.ColumnIndex).Tag) > 0 _
                    AndAlso CStr(IsNullOrNothing(myCell.Value, "")).Trim() <> String.Empty Then
                        myCell.Value = CStr(iRecibido)

                        Dim oCeldaModificada As CeldaModificada
                        oCeldaModificada.IdDocumentacion = CInt(uxgrdAlumnos.Columns(myCell.ColumnIndex).Tag)
                        oCeldaModificada.IdRegistro = CInt(uxgrdAlumnos.Rows(myCell.RowIndex).Cells(uxColumnIdAlumnoCurso.Name).Value)
                        oCeldaModificada.Grid = Grids.Alumnos
                        myListaCeldasModificadas.Add(oCeldaModificada)
                        bCambiosRealizados = True

                        PintarCeldaDocumentacion(myCell)
                    End If
                Next
            End If
            myDataTableEstadosDocumentacion.DefaultView.RowFilter = String.Empty
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

#End Region

#Region "Informes de solicitud de vida laboral"

    Private Sub ExcelInformeSolicitudVidaLaboral(ByVal sender As Object, ByVal e As System.EventArgs)
        InformeSolicitudVidaLaboral(Nothing)
    End Sub

    Private Sub ExcelInformeSolicitudVidaLaboralEmpleados(ByVal sender As Object, ByVal e As System.EventArgs)
        InformeSolicitudVidaLaboral("@SoloEmpleados")
    End Sub

    Private Sub ExcelInformeSolicitudVidaLaboralCYLAREN(ByVal sender As Object, ByVal e As System.EventArgs)
        InformeSolicitudVidaLaboral("@SoloCYLAREN")
    End Sub

    ''' <summary>
    ''' Generates the work-history request workbook for the students of this course (all of them, or
    ''' only those matching the given flag parameter).
    ''' </summary>
    Private Sub InformeSolicitudVidaLaboral(ByVal parametroFiltro As String)
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim parametros As New GestorParametros
            parametros.Add("@IdCurso", iIdCurso)
            If parametroFiltro IsNot Nothing Then parametros.Add(parametroFiltro, 1)
            BrataFen.ComunFG.Datos.GenerarExcelInformeSolicitudVidaLaboral(parametros)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Log(ex, Me)
        End Try
    End Sub

#End Region

End Class
