' Saves the documentation-received state edited in the course, student, teacher and company grids,
' and also sets up scanning, keeps the background query result and colours the grids of this
' search form. GuardarDatos walks each grid row by row and column by column. A column whose Tag is
' a nonzero number stands for a documentation id, and a cell whose Tag is 1 counts as modified, so
' a change is only saved if the cell carries that flag. After each write the cell Tag goes back to
' 0. The Pinta methods colour the documentation columns from the start indexes iColumnaAlumno,
' iColumnaDocente and iColumnaEmpresa by their No/Sí text.
Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.Datos

Partial Public Class CursosAlumnosDocentesEmpresasForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    ''' <summary>
    ''' Writes every flagged documentation cell of the four grids through
    ''' up_fx_DocumentacionRegistro_InsertYUpdate, then the invoice-passing date if it differs from
    ''' the loaded value, and then clears bCambiosRealizados. On an exception the error is logged
    ''' and the title and progress bar are restored. Cells written before the failure already have
    ''' Tag 0 and later ones still have Tag 1, so a second save only resends what was not yet
    ''' written.
    ''' </summary>
    Private Sub GuardarDatos()
        ' The original title is kept so the suffix added below can be removed both on success and
        ' in the Catch.
        Dim sTextoFormulario As String = Me.Text
        Try

            Me.Cursor = Cursors.WaitCursor
            Me.Text = Me.Text & " (guardando datos, por favor, espere...)"

            uxProgressBarGuardar.Visible = True
            uxProgressBarGuardar.BringToFront()
            ' One tick per column of the course grid, one per cell of the other three grids, plus
            ' 5; e.g. an 8-column course grid and a 20-column grid of 10 students, with the other
            ' grids empty, give 8 + 200 + 5 = 213.
            uxProgressBarGuardar.Maximum = uxgrdCurso.ColumnCount + uxgrdAlumnos.ColumnCount * uxgrdAlumnos.RowCount + uxgrdDocentes.ColumnCount * uxgrdDocentes.RowCount + uxgrdEmpresas.ColumnCount * uxgrdEmpresas.RowCount + 5

            For Each oCursosDataGridViewRow As DataGridViewRow In uxgrdCurso.Rows
                For Each oCursosDataGridViewColumn As DataGridViewColumn In uxgrdCurso.Columns
                    ' Advanced once for every cell visited, whether or not its column is a
                    ' documentation column.
                    uxProgressBarGuardar.Value += 1
                    ' Columns without a numeric Tag, or with Tag 0, hold ordinary data and are
                    ' skipped; for the rest, CInt of the Tag is the IdDocumentacion sent to the
                    ' procedure.
                    If IsNumeric(oCursosDataGridViewColumn.Tag) AndAlso CInt(oCursosDataGridViewColumn.Tag) <> 0 Then
                        'la columna representa el IdDocumentacion
                        Dim oDataGridViewCell = oCursosDataGridViewRow.Cells(oCursosDataGridViewColumn.Index)

                        ' Only cells flagged with Tag 1 are sent; an unflagged cell is not written
                        ' even if its value differs from what was loaded.
                        If IsNumeric(oDataGridViewCell.Tag) AndAlso CInt(oDataGridViewCell.Tag) = 1 Then
                            'Se ha modificado el contenido de la celda

                            Dim bEstado As Byte
                            ' Maps the displayed text to the stored state: "No" to 0, "Sí" to 1,
                            ' "N.r." to 2. Any other text, including an empty string, jumps past
                            ' the save and leaves the cell's Tag at 1.
                            Select Case CType(oDataGridViewCell.Value, String)
                                Case "No"
                                    bEstado = 0
                                Case "Sí"
                                    bEstado = 1
                                Case "N.r."
                                    bEstado = 2
                                Case Else
                                    ' The label sits just before End If, so the jump skips the
                                    ' procedure call and the Tag reset but not the progress tick
                                    ' already counted.
                                    GoTo siguienteColumnaCurso
                            End Select

                            Dim oGestorParametros As New GestorParametros()
                            oGestorParametros.Add("@IdDocumentacion", CInt(oCursosDataGridViewColumn.Tag))
                            oGestorParametros.Add("@IdCurso", iIdCurso)
                            oGestorParametros.Add("@Recibido", bEstado)
                            oGestorParametros.Add("@IdIdentidad", Declaraciones.GLOBAL_IdIdentidad)
                            ' The same procedure serves all four grids; what changes is the key
                            ' sent with it: @IdCurso here, @IdAlumnoCurso or @IdDocenteCurso for
                            ' the people grids, or @IdCurso plus @IdEmpresa for companies, always
                            ' with the user from Declaraciones.GLOBAL_IdIdentidad.
                            Execute("up_fx_DocumentacionRegistro_InsertYUpdate", oGestorParametros)

                            ' The flag is cleared only once the call has returned, so a later save
                            ' does not send the same cell again.
                            oDataGridViewCell.Tag = 0
                        End If
siguienteColumnaCurso:
                    End If
                Next
            Next
            For Each oCursosDataGridViewRow As DataGridViewRow In uxgrdAlumnos.Rows
                ' The student-course link id is read once per row from the uxColumnIdAlumnoCurso
                ' cell and sent as @IdAlumnoCurso for every flagged cell of that row.
                Dim iIdCursoAlumno As Integer = CInt(oCursosDataGridViewRow.Cells(uxColumnIdAlumnoCurso.Index).Value)
                For Each oCursosDataGridViewColumn As DataGridViewColumn In uxgrdAlumnos.Columns
                    uxProgressBarGuardar.Value += 1
                    If IsNumeric(oCursosDataGridViewColumn.Tag) AndAlso CInt(oCursosDataGridViewColumn.Tag) <> 0 Then
                        'la columna representa el IdDocumentacion
                        Dim oDataGridViewCell = oCursosDataGridViewRow.Cells(oCursosDataGridViewColumn.Index)

                        If IsNumeric(oDataGridViewCell.Tag) AndAlso CInt(oDataGridViewCell.Tag) = 1 Then
                            'Se ha modificado el contenido de la celda
                            Dim bEstado As Byte
                            Select Case CType(oDataGridViewCell.Value, String)
                                Case "No"
                                    bEstado = 0
                                Case "Sí"
                                    bEstado = 1
                                Case "N.r."
                                    bEstado = 2
                                Case Else
                                    GoTo siguienteColumnaAlumno
                            End Select

                            Dim oGestorParametros As New GestorParametros()
                            oGestorParametros.Add("@IdDocumentacion", CInt(oCursosDataGridViewColumn.Tag))
                            oGestorParametros.Add("@IdAlumnoCurso", iIdCursoAlumno)
                            oGestorParametros.Add("@Recibido", bEstado)
                            oGestorParametros.Add("@IdIdentidad", Declaraciones.GLOBAL_IdIdentidad)
                            Execute("up_fx_DocumentacionRegistro_InsertYUpdate", oGestorParametros)

                            oDataGridViewCell.Tag = 0
                        End If
siguienteColumnaAlumno:
                    End If
                Next
            Next

            For Each oCursosDataGridViewRow As DataGridViewRow In uxgrdDocentes.Rows
                ' The teacher-course link id is read once per row and sent as @IdDocenteCurso.
                Dim iIdDocenteCurso As Integer = CInt(oCursosDataGridViewRow.Cells(uxColumnIdDocenteCurso.Index).Value)
                For Each oCursosDataGridViewColumn As DataGridViewColumn In uxgrdDocentes.Columns
                    uxProgressBarGuardar.Value += 1
                    If IsNumeric(oCursosDataGridViewColumn.Tag) AndAlso CInt(oCursosDataGridViewColumn.Tag) <> 0 Then
                        'la columna representa el IdDocumentacion
                        Dim oDataGridViewCell = oCursosDataGridViewRow.Cells(oCursosDataGridViewColumn.Index)

                        If IsNumeric(oDataGridViewCell.Tag) AndAlso CInt(oDataGridViewCell.Tag) = 1 Then
                            'Se ha modificado el contenido de la celda

                            Dim bEstado As Byte
                            Select Case CType(oDataGridViewCell.Value, String)
                                Case "No"
                                    bEstado = 0
                                Case "Sí"
                                    bEstado = 1
                                Case "N.r."
                                    bEstado = 2
                                Case Else
                                    GoTo siguienteColumnaDocente
                            End Select

                            Dim oGestorParametros As New GestorParametros()
                            oGestorParametros.Add("@IdDocumentacion", CInt(oCursosDataGridViewColumn.Tag))
                            oGestorParametros.Add("@IdDocenteCurso", iIdDocenteCurso)
                            oGestorParametros.Add("@Recibido", bEstado)
                            oGestorParametros.Add("@IdIdentidad", Declaraciones.GLOBAL_IdIdentidad)
                            Execute("up_fx_DocumentacionRegistro_InsertYUpdate", oGestorParametros)

                            oDataGridViewCell.Tag = 0
                        End If
siguienteColumnaDocente:
                    End If
                Next
            Next
            For Each oCursosDataGridViewRow As DataGridViewRow In uxgrdEmpresas.Rows
                ' Company rows have no link id of their own; they are identified by the course id
                ' together with this company id.
                Dim iIdEmpresa As Integer = CInt(oCursosDataGridViewRow.Cells(uxColumnIdEmpresa.Index).Value)
                For Each oCursosDataGridViewColumn As DataGridViewColumn In uxgrdEmpresas.Columns
                    uxProgressBarGuardar.Value += 1
                    If IsNumeric(oCursosDataGridViewColumn.Tag) AndAlso CInt(oCursosDataGridViewColumn.Tag) <> 0 Then
                        'la columna representa el IdDocumentacion
                        Dim oDataGridViewCell = oCursosDataGridViewRow.Cells(oCursosDataGridViewColumn.Index)

                        If IsNumeric(oDataGridViewCell.Tag) AndAlso CInt(oDataGridViewCell.Tag) = 1 Then
                            'Se ha modificado el contenido de la celda

                            Dim bEstado As Byte
                            Select Case CType(oDataGridViewCell.Value, String)
                                Case "No"
                                    bEstado = 0
                                Case "Sí"
                                    bEstado = 1
                                Case "N.r."
                                    bEstado = 2
                                Case Else
                                    GoTo siguienteColumnaEmpresa
                            End Select

                            Dim oGestorParametros As New GestorParametros()
                            oGestorParametros.Add("@IdDocumentacion", CInt(oCursosDataGridViewColumn.Tag))
                            oGestorParametros.Add("@IdCurso", iIdCurso)
                            oGestorParametros.Add("@IdEmpresa", iIdEmpresa)
                            oGestorParametros.Add("@Recibido", bEstado)
                            oGestorParametros.Add("@IdIdentidad", Declaraciones.GLOBAL_IdIdentidad)
                            Execute("up_fx_DocumentacionRegistro_InsertYUpdate", oGestorParametros)

                            oDataGridViewCell.Tag = 0
                        End If
siguienteColumnaEmpresa:
                    End If
                Next
            Next

            ' The +5 in the Maximum is never used up by the loops, so the bar is filled here
            ' before it is hidden.
            uxProgressBarGuardar.Value = uxProgressBarGuardar.Maximum

            ' The date is saved when its checked state changed (e.g. no original date and now
            ' checked: False <> True) or when an original date exists and differs from the
            ' picker's value; an original date that is now unchecked falls under the first test
            ' and is written as DBNull.
            If dtFechaPasoFacturasDocumentacionOriginal.HasValue <> uxpckFechaPasoFacturasDocumentacion.DateChecked _
            OrElse (dtFechaPasoFacturasDocumentacionOriginal.HasValue AndAlso Date.Compare(dtFechaPasoFacturasDocumentacionOriginal.Value, uxpckFechaPasoFacturasDocumentacion.Valor) <> 0) Then
                ' IIf evaluates both branches, so Valor is read even when the picker is unchecked;
                ' the Object result lets DBNull.Value go through as the parameter value.
                Execute("up_fx_CursosDeAccion_Update_FechaPasoFacturasDocumentacion", _
                        "@IdCurso", iIdCurso, _
                        "@FechaPasoFacturasDocumentacion", IIf(uxpckFechaPasoFacturasDocumentacion.DateChecked, uxpckFechaPasoFacturasDocumentacion.Valor, DBNull.Value))
            End If

            ' Reached only after every write succeeded; an exception skips this line and the form
            ' stays marked as changed.
            bCambiosRealizados = False

            Me.Text = sTextoFormulario

            uxProgressBarGuardar.Visible = False
            uxProgressBarGuardar.Value = uxProgressBarGuardar.Minimum
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
            uxProgressBarGuardar.Visible = False
            uxProgressBarGuardar.Value = uxProgressBarGuardar.Minimum
            Me.Text = sTextoFormulario
        End Try
    End Sub

    ''' <summary>
    ''' Opens a scanner window preset to 250 resolution, 255 grey levels, PDF output, automatic
    ''' feeder and barcode reading. When the form was opened with data it asks
    ''' up_fx_DocumentosAdjuntos_Select whether this course already has scanned documents. With no
    ''' rows, the scan gets the course folder and a file name equal to the course id; otherwise the
    ''' same folder and name go to RutaAñadir and ArchivoAñadir and the save path and name are
    ''' emptied. In other opening modes none of these four values is set here.
    ''' </summary>
    Private Sub EscanearDocumentacion(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' A new scanner form is created on each call and stored in the field, replacing the
            ' previous reference.
            myEscanearForm = New Escaneado.EscanearForm
            myEscanearForm.Resolucion = Escaneado.EscanearForm.Resoluciones.Resolucion250
            myEscanearForm.Color = Escaneado.EscanearForm.Colores.GrisesDe255
            myEscanearForm.Brillo = Escaneado.EscanearForm.Porcentajes.Porcentaje_100
            myEscanearForm.Contraste = Escaneado.EscanearForm.Porcentajes.Porcentaje_50
            myEscanearForm.Formato = Escaneado.EscanearForm.Formatos.PDF
            myEscanearForm.UsarAlimentadorAutomatico = True
            myEscanearForm.ReconocerCodigoBarras = True
            If iModoApertura = ModoAperturaFormulario.ConDatos Then
                Dim dt As DataTable = Recursos.Comun.Datos.Select("up_fx_DocumentosAdjuntos_Select", _
                                "@IdCursoDocumentacionEscaneada", iIdCurso)
                If dt.Rows.Count = 0 Then
                    myEscanearForm.RutaGuardar = "c:\DocumentosEscaneados\Cursos"
                    ' The course id alone is the file name; e.g. course 1234 gives "1234" in that
                    ' folder.
                    myEscanearForm.NombreArchivo = CType(iIdCurso, String)
                    myEscanearForm.RutaAñadir = String.Empty
                    myEscanearForm.ArchivoAñadir = String.Empty
                Else
                    myEscanearForm.RutaGuardar = String.Empty
                    myEscanearForm.NombreArchivo = String.Empty
                    myEscanearForm.RutaAñadir = "c:\DocumentosEscaneados\Cursos"
                    myEscanearForm.ArchivoAñadir = CType(iIdCurso, String)
                End If

            End If
            myEscanearForm.BloquearControles = True

            ' Show is modeless, so this method returns at once while the scanner window stays
            ' open.
            myEscanearForm.Show()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#Region "ThreadConsulta"
    ''' <summary>
    ''' Runs when the background query finishes and only stores its table in myDataTableCurso; no
    ''' grid is refreshed here.
    ''' </summary>
    Public Overrides Sub ThreadConsulta_FinBusqueda(ByVal sender As Object, ByVal e As System.EventArgs)
        myDataTableCurso = myThreadConsulta.DataTable
    End Sub
#End Region

    ''' <summary>
    ''' Colours the student grid. The name cell gets blue text when the autonomous flag is 1 and a
    ''' yellow-green background when the diploma delivery flag is 1. The diploma download and send
    ''' date cells are salmon when they read "No" and green otherwise. Documentation cells from
    ''' iColumnaAlumno onward are then coloured by their text.
    ''' </summary>
    Private Sub PintaGridAlumnos()
        Try

            For Each oDataGridViewRow As DataGridViewRow In uxgrdAlumnos.Rows

                If CInt(oDataGridViewRow.Cells(uxColumnAutonomoAlumno.Index).Value) = 1 Then
                    oDataGridViewRow.Cells(uxColumnNombreAlumno.Index).Style.ForeColor = Color.Blue
                End If
                If CInt(oDataGridViewRow.Cells(uxColumnEntregaDiploma.Index).Value) = 1 Then
                    oDataGridViewRow.Cells(uxColumnNombreAlumno.Index).Style.BackColor = Color.YellowGreen
                End If
                If CStr(oDataGridViewRow.Cells(uxColumnFechaDescargaDiplomaAlumnoCurso.Index).Value) = "No" Then
                    oDataGridViewRow.Cells(uxColumnFechaDescargaDiplomaAlumnoCurso.Index).Style.BackColor = Color.LightSalmon
                Else
                    oDataGridViewRow.Cells(uxColumnFechaDescargaDiplomaAlumnoCurso.Index).Style.BackColor = Color.LightGreen
                End If
                If CStr(oDataGridViewRow.Cells(uxColumnFechaEnvioDiplomaAlumnoCurso.Index).Value) = "No" Then
                    oDataGridViewRow.Cells(uxColumnFechaEnvioDiplomaAlumnoCurso.Index).Style.BackColor = Color.LightSalmon
                Else
                    oDataGridViewRow.Cells(uxColumnFechaEnvioDiplomaAlumnoCurso.Index).Style.BackColor = Color.LightGreen
                End If

                For iIndiceColumna As Integer = iColumnaAlumno To uxgrdAlumnos.ColumnCount - 1
                    ' A column is skipped only when its Tag text is exactly "0"; unlike in
                    ' GuardarDatos, a column with no Tag is still coloured.
                    If CStr(uxgrdAlumnos.Columns(iIndiceColumna).Tag) <> "0" Then
                        ' Empty text counts the same as "No" and is painted salmon; any other
                        ' text, so both "Sí" and "N.r.", is painted green.
                        If CStr(IsNullOrNothing(oDataGridViewRow.Cells(uxgrdAlumnos.Columns(iIndiceColumna).Index).Value, String.Empty)) = "No" _
                        Or CStr(IsNullOrNothing(oDataGridViewRow.Cells(uxgrdAlumnos.Columns(iIndiceColumna).Index).Value, String.Empty)) = String.Empty Then
                            oDataGridViewRow.Cells(uxgrdAlumnos.Columns(iIndiceColumna).Index).Style.BackColor = Color.LightSalmon
                        Else
                            oDataGridViewRow.Cells(uxgrdAlumnos.Columns(iIndiceColumna).Index).Style.BackColor = Color.LightGreen
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Colours the teacher grid's documentation cells from iColumnaDocente onward with the same
    ''' salmon/green rule as the student grid.
    ''' </summary>
    Private Sub PintaGridDocentes()
        Try
            For Each oDataGridViewRow As DataGridViewRow In uxgrdDocentes.Rows

                For iIndiceColumna As Integer = iColumnaDocente To uxgrdDocentes.ColumnCount - 1
                    If CStr(uxgrdDocentes.Columns(iIndiceColumna).Tag) <> "0" Then
                        ' Here "No" is passed to IsNullOrNothing where the student grid passes
                        ' String.Empty; either way, a cell reading "No" or empty text ends up
                        ' salmon.
                        If CStr(IsNullOrNothing(oDataGridViewRow.Cells(uxgrdDocentes.Columns(iIndiceColumna).Index).Value, "No")) = "No" _
                        Or CStr(IsNullOrNothing(oDataGridViewRow.Cells(uxgrdDocentes.Columns(iIndiceColumna).Index).Value, "No")) = String.Empty Then
                            oDataGridViewRow.Cells(uxgrdDocentes.Columns(iIndiceColumna).Index).Style.BackColor = Color.LightSalmon
                        Else
                            oDataGridViewRow.Cells(uxgrdDocentes.Columns(iIndiceColumna).Index).Style.BackColor = Color.LightGreen
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Colours the company grid's documentation cells from iColumnaEmpresa to the last column with
    ''' the same rule as the teacher grid.
    ''' </summary>
    Private Sub PintaGridEmpresas()
        Try
            For Each oDataGridViewRow As DataGridViewRow In uxgrdEmpresas.Rows

                For iIndiceColumna As Integer = iColumnaEmpresa To uxgrdEmpresas.ColumnCount - 1
                    If CStr(uxgrdEmpresas.Columns(iIndiceColumna).Tag) <> "0" Then
                        If CStr(IsNullOrNothing(oDataGridViewRow.Cells(uxgrdEmpresas.Columns(iIndiceColumna).Index).Value, "No")) = "No" _
                        Or CStr(IsNullOrNothing(oDataGridViewRow.Cells(uxgrdEmpresas.Columns(iIndiceColumna).Index).Value, "No")) = String.Empty Then
                            oDataGridViewRow.Cells(uxgrdEmpresas.Columns(iIndiceColumna).Index).Style.BackColor = Color.LightSalmon
                        Else
                            oDataGridViewRow.Cells(uxgrdEmpresas.Columns(iIndiceColumna).Index).Style.BackColor = Color.LightGreen
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
End Class
