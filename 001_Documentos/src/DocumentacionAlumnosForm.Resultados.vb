' Fills and colours two linked grids on a student-course documentation search form: students
' (uxgrdAlumnos, bound to myDataTable) and the companies of the selected student course
' (uxgrdEmpresas, bound to myDataTableEmpresas). When the background search ends,
' ThreadConsulta_FinBusqueda takes the result table, binds it, paints and hides columns, updates
' the counter and then loads the company grid for the current student row. Dynamic documentation
' columns sit after the fixed ones (iNumColumnasFijasAlumnos / iNumColumnasFijasEmpresas), and a
' column whose Tag is above zero carries an IdDocumentacion. The fourth entry of uxlstDatosMostrar
' switches the pivot loading paths on.
Imports Recursos.Comun
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.Datos
Imports Recursos.Comun.Tipos
Imports Recursos.Comun.Threads

Partial Public Class DocumentacionAlumnosForm
    Inherits GalvaraFormBusqueda

    ''' <summary>
    ''' With no id, every loaded student course is queried in one call as a comma-joined id list,
    ''' e.g. rows 15 and 22 give "15,22". Each data column is then matched to its grid column
    ''' "uxColumn" + name. Only columns whose Tag is above zero take part; an unset Tag converts to
    ''' 0 and is skipped. For Tag 7 and row 15 the view filter is "IdAlumnoCurso = 15 AND
    ''' IdDocumentacion = 7", and the first match's Recibido value is written into the row. Cells
    ''' with no match keep their current value.
    ''' </summary>
    Private Sub CargaDocumentacionAlumnoCursoValor(Optional ByVal idAlumnoCurso As Int32 = 0)
        Try
            Dim lstIds As New List(Of String)
            If idAlumnoCurso <> 0 Then
                lstIds.Add(idAlumnoCurso)
            Else
                For Each row As DataRow In myDataTable.Rows
                    lstIds.Add(row("IdAlumnoCurso"))
                Next
            End If
            Dim ids As String = String.Join(",", lstIds.ToArray)
            Dim myDataTableRegDoc As DataTable = Datos.Select("up_fx_DocumentacionAlumno_Select", "@CadenaIdsAlumnosCurso", ids)

            For Each row As DataRow In myDataTable.Rows
                For Each col As DataColumn In myDataTable.Columns
                    If uxgrdAlumnos.Columns("uxColumn" & col.ColumnName) IsNot Nothing Then
                        If CInt(uxgrdAlumnos.Columns("uxColumn" & col.ColumnName).Tag) > 0 Then
                            myDataTableRegDoc.DefaultView.RowFilter = " IdAlumnoCurso = " & CStr(row("IdAlumnoCurso")) & " AND IdDocumentacion = " & CStr(uxgrdAlumnos.Columns("uxColumn" & col.ColumnName).Tag)
                            If myDataTableRegDoc.DefaultView.Count > 0 Then
                                row(col.ColumnName) = myDataTableRegDoc.DefaultView.Item(0)("Recibido")
                            End If
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Invoke re-runs this method on the grid's UI thread, since the grid must not be touched from
    ''' the search thread.
    ''' </summary>
    Private Sub CargaEmpresaAlumnoCurso()
        Try
            If uxgrdEmpresas.InvokeRequired Then
                uxgrdEmpresas.Invoke(New TareaBasica(AddressOf CargaEmpresaAlumnoCurso))
                Return
            End If

            ' Company data depends on the selected student course, so nothing is loaded when no
            ' current row exists.
            Dim drAlumnoCurso As DataRow = CogeRegistroActual(uxgrdAlumnos)
            If drAlumnoCurso Is Nothing Then Exit Sub

            ' Removes only the dynamic columns, walking backwards from the last index so that each
            ' removal leaves the lower indexes valid.
            For i As Integer = uxgrdEmpresas.Columns.Count - 1 To iNumColumnasFijasEmpresas Step -1
                uxgrdEmpresas.Columns.Remove(uxgrdEmpresas.Columns.Item(i))
            Next

            If myDataTableEmpresas.Columns.Count > 0 Then
                For i As Integer = uxgrdEmpresas.Columns.Count - 1 To iNumColumnasFijasEmpresas Step -1
                    myDataTableEmpresas.Columns.Remove(myDataTableEmpresas.Columns.Item(i))
                Next
            End If

            Dim iIdAlumnoCurso As Integer = drAlumnoCurso("IdAlumnoCurso")
            Dim gp As New GestorParametros
            gp.Add("@IdAlumnoCurso", iIdAlumnoCurso)
            ' Replaces the company table entirely; the grid is rebound just below with CargaGrid.
            myDataTableEmpresas = Datos.Select("up_fx_DocumentacionAlumnosConsulta_Select_Empresa", gp)

            CargaGrid(myDataTableEmpresas, uxgrdEmpresas, True, MetodoFormato.Nuevo)

            ' The pivot columns are merged only after the base company table is bound, and before
            ' painting, so the colours cover them as well.
            If (uxlstDatosMostrar.SelectedItems.Contains(uxlstDatosMostrar.Items.Item(3))) Then
                CargaDocumentacionEmpresasCurso_Pivot()
            End If

            ' Painting, hiding and autosizing run last so they act on the final set of columns.
            PintaGridEmpresas()
            OcultaColumnasGridEmpresa()
            FormatoRapidoGrid(uxgrdEmpresas, DataGridViewAutoSizeColumnsMode.AllCells)

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Writes into the company grid's current row, not the row matched by idEmpresa. The filter
    ''' repeats the course and company ids together with the column's Tag as IdDocumentacion. It
    ''' copies RecibidoTexto, a text value, which PintaGridEmpresas later maps back to a state
    ''' through NombreCorto.
    ''' </summary>
    Private Sub CargaDocumentacionEmpresaCursoValor(ByVal idEmpresa As Int32, ByVal idCurso As Int32)
        Try
            Dim drEmpresa As DataRow = CogeRegistroActual(uxgrdEmpresas)

            Dim myDataTableRegDoc As DataTable = Datos.Select("up_fx_DocumentacionEmpresa_Select", "@IdEmpresa", idEmpresa, "@IdCurso", idCurso)

            For Each col As DataColumn In myDataTableEmpresas.Columns
                If uxgrdEmpresas.Columns("uxColumn" & col.ColumnName) IsNot Nothing Then
                    If CInt(uxgrdEmpresas.Columns("uxColumn" & col.ColumnName).Tag) > 0 Then
                        myDataTableRegDoc.DefaultView.RowFilter = " IdCurso = " & idCurso & " AND IdEmpresa = " & idEmpresa & " AND IdDocumentacion = " & CStr(uxgrdEmpresas.Columns("uxColumn" & col.ColumnName).Tag)
                        If myDataTableRegDoc.DefaultView.Count > 0 Then
                            drEmpresa(col.ColumnName) = myDataTableRegDoc.DefaultView.Item(0)("RecibidoTexto")
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub CargaDocumentacionEmpresasCurso_Pivot()
        Try
            If uxgrdEmpresas.InvokeRequired Then
                uxgrdEmpresas.Invoke(New TareaBasica(AddressOf CargaDocumentacionEmpresasCurso_Pivot))
                Exit Sub
            End If

            ' Every column Tag is reset to 0 first, so columns from an earlier load no longer
            ' count as documentation columns.
            Dim myDataTableEmpresaCurso As New DataTable
            Dim lstIds As New List(Of String)
            Dim gp As New GestorParametros

            uxgrdEmpresas.SuspendLayout()
            For Each c As DataGridViewColumn In uxgrdEmpresas.Columns
                c.Tag = 0
            Next

            Dim drAlumnoCurso As DataRow = CogeRegistroActual(uxgrdAlumnos)
            If drAlumnoCurso Is Nothing Then
                Exit Sub
            End If

            ' The pivot is requested for the single current student course only, with
            ' @ObtenerCabeceras set to 1.
            Dim ids As String = CType(drAlumnoCurso("IdAlumnoCurso"), String)
            gp.Add("@CadenaIdsAlumnosCurso", ids)
            gp.Add("@ObtenerCabeceras", 1)

            myDataTableEmpresaCurso = Datos.Select("up_fx_DocumentacionRegistro_Select_Pivot_EmpresasCurso", gp)

            ' The grid is unbound while UnirColumnasTablas changes myDataTableEmpresas, with
            ' IdEmpresa and Id as the key column names and "0", and is rebound afterwards.
            uxgrdEmpresas.DataSource = Nothing

            UnirColumnasTablas(myDataTableEmpresas, myDataTableEmpresaCurso, uxgrdEmpresas, "IdEmpresa", "Id", "0")
            uxgrdEmpresas.DataSource = myDataTableEmpresas
            uxgrdEmpresas.ResumeLayout()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes one student row after an edit. If iId is not yet in myDataTable, the record is
    ''' fetched and either becomes the whole table (when it was empty, followed by a full rebind) or
    ''' is appended with ImportRow. Otherwise the existing row's values are overwritten in place.
    ''' FormateaDataTable runs on the fetched table before it is merged, so its columns line up with
    ''' the grid.
    ''' </summary>
    Public Overrides Sub ActualizaGrid(ByRef iId As Integer)
        Dim dr As DataRow = CompruebaValorRegistro(myDataTable, NombreIdRegistro, iId)
        If dr Is Nothing Then
            Me.Cursor = Cursors.WaitCursor
            Dim dtTemp As DataTable = Datos.Select(ProcSelect, NombreId, CStr(iId))
            FormateaDataTable(dtTemp, uxgrdAlumnos)
            If myDataTable.Rows.Count = 0 Then
                myDataTable = dtTemp
                uxgrdAlumnos.DataSource = Nothing
                CargaGrid(myDataTable, uxgrdAlumnos, True, MetodoFormato.Nuevo)
            Else
                myDataTable.ImportRow(dtTemp.Rows(0))
            End If

            ' Only the insert path updates the counter, because the overwrite path leaves the row
            ' count unchanged.
            ActualizaContador()
            Me.Cursor = Cursors.Default
        Else
            Me.Cursor = Cursors.WaitCursor
            Dim dtTemp As DataTable = Datos.Select(ProcSelect, NombreId, CStr(dr(NombreIdRegistro)))
            FormateaDataTable(dtTemp, uxgrdAlumnos)
            ' Assigning ItemArray replaces every field of the bound row, so the grid shows the new
            ' values without a rebind.
            dr.ItemArray = dtTemp.Rows(0).ItemArray
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Shows one less than the thread's last count, e.g. 11 becomes "Registros: 10". Nothing is
    ''' written when the count is zero.
    ''' </summary>
    Public Overrides Sub ActualizaContador()
        If myThreadConsulta.RegistrosUltimaEjecucion > 0 Then
            uxToolStripStatusLabelRegistros.Text = "Registros: " & myThreadConsulta.RegistrosUltimaEjecucion - 1 & " Tiempo: " & myThreadConsulta.TiempoUltimaEjecucion
        End If
    End Sub

    ''' <summary>
    ''' Steps run in this order: choose the table shape, bind, autosize, paint, hide columns, update
    ''' the counter, then load companies. CargaEmpresaAlumnoCurso reads the current row of
    ''' uxgrdAlumnos, so it needs the grid already bound. bCargando is cleared only at the end.
    ''' </summary>
    Public Overrides Sub ThreadConsulta_FinBusqueda(ByVal sender As System.Object, ByVal e As System.EventArgs)
        myDataTable = myThreadConsulta.DataTable

        ' With the fourth option selected, the pivot path handles the table. Otherwise the row
        ' whose Id is "0" is dropped before binding.
        If (uxlstDatosMostrar.SelectedItems.Contains(uxlstDatosMostrar.Items.Item(3))) Then
            CargaDocumentacionAlumnoCurso_Pivot()
        Else
            Dim drTemp As DataRow = CompruebaValorRegistro(myDataTable, "Id", "0")
            If drTemp IsNot Nothing Then myDataTable.Rows.Remove(drTemp)
        End If

        uxgrdAlumnos.DataSource = Nothing
        CargaGrid(myDataTable, uxgrdAlumnos, True, MetodoFormato.Nuevo)

        FormatoRapidoGrid(uxgrdAlumnos, DataGridViewAutoSizeColumnsMode.AllCells)

        PintaGridAlumnos()
        OcultaColumnasGridAlumnos()
        ActualizaContador()

        CargaEmpresaAlumnoCurso()

        bCargando = False
    End Sub

#Region " ROJO: Sin documentación revisada  GRIS: Baja del curso"

    ''' <summary>
    ''' Cell styles are set on the bound grid rows, so this must run after CargaGrid. Each row gets
    ''' its pending-documentation colour, its certification band across the course columns, its
    ''' diploma flags and finally the colour of each dynamic documentation cell.
    ''' </summary>
    Private Sub PintaGridAlumnos()
        Try
            uxgrdAlumnos.SuspendLayout()
            For Each row As DataGridViewRow In uxgrdAlumnos.Rows
                If CInt(row.Cells("uxColumnDocumentacionPendiente").Value) = 1 Then
                    row.Cells("uxColumnDocumentacionPendienteTexto").Style.BackColor = Color.LightSalmon ' Sin revisar
                ElseIf CInt(row.Cells("uxColumnDocumentacionPendiente").Value) = 0 Then
                    row.Cells("uxColumnDocumentacionPendienteTexto").Style.BackColor = Color.LightGreen 'Revisada
                End If
                ' An empty certification state reads as 0 and falls through to the white band
                ' unless 0 matches one of the two states.
                If CInt(IsNullOrNothing(row.Cells(uxColumnIdTipoEstadoCertificacionCurso.Name).Value, 0)) = CInt(Tipos.EstadosCertificacionCurso.CursoNoCertificado) Then
                    PintarFilaGrid(row, uxColumnNombreAno.Index, uxColumnCodCurso.Index, uxlblCursoNoCertificado.BackColor, TipoColor.ColorFondo)
                ElseIf CInt(IsNullOrNothing(row.Cells(uxColumnIdTipoEstadoCertificacionCurso.Name).Value, 0)) = CInt(Tipos.EstadosCertificacionCurso.CursoCertificado) Then
                    PintarFilaGrid(row, uxColumnNombreAno.Index, uxColumnCodCurso.Index, uxlblCursoCertificado.BackColor, TipoColor.ColorFondo)
                    ' The NIF cell is highlighted when either the student's final state or the
                    ' EstadoFinalTelrivel column is CertificadoOficial or PararAcreditar. This
                    ' check runs only for certified courses.
                    If CInt(row.Cells(uxColumnAluFinalizado.Index).Value) = EstadosFinales.CertificadoOficial _
                        Or CInt(row.Cells(uxColumnAluFinalizado.Index).Value) = EstadosFinales.PararAcreditar _
                        Or CInt(row.Cells(uxColumnEstadoFinalTelrivel.Index).Value) = EstadosFinales.CertificadoOficial _
                        Or CInt(row.Cells(uxColumnEstadoFinalTelrivel.Index).Value) = EstadosFinales.PararAcreditar Then '2: Alumno Certificado Oficial
                        row.Cells(uxColumnNifAlumno.Index).Style.BackColor = uxlblAlumnoCertificado.BackColor
                    End If
                Else
                    PintarFilaGrid(row, uxColumnNombreAno.Index, uxColumnCodCurso.Index, Color.White, TipoColor.ColorFondo)
                End If


                If CInt(row.Cells(uxColumnAutonomoAlumnoCurso.Index).Value) = 1 Then
                    row.Cells(uxColumnNombreCompletoAlumno.Index).Style.ForeColor = Color.Blue
                End If

                If CInt(row.Cells(uxColumnEntregaDiplomaAlumnoCurso.Index).Value) = 1 Then
                    row.Cells(uxColumnNombreCompletoAlumno.Index).Style.BackColor = Color.YellowGreen
                End If

                ' These cells hold the text "No" when nothing was sent; any other value, including
                ' a date, counts as sent and is painted green.
                If CStr(row.Cells(uxColumnFechaDescargaDiplomaAlumnoCurso.Index).Value) = "No" Then
                    row.Cells(uxColumnFechaDescargaDiplomaAlumnoCurso.Index).Style.BackColor = Color.LightSalmon 'Sin Enviar
                Else
                    row.Cells(uxColumnFechaDescargaDiplomaAlumnoCurso.Index).Style.BackColor = Color.LightGreen 'Enviado
                End If

                If CStr(row.Cells(uxColumnFechaEnvioDiplomaAlumnoCurso.Index).Value) = "No" Then
                    row.Cells(uxColumnFechaEnvioDiplomaAlumnoCurso.Index).Style.BackColor = Color.LightSalmon 'Sin Enviar
                Else
                    row.Cells(uxColumnFechaEnvioDiplomaAlumnoCurso.Index).Style.BackColor = Color.LightGreen 'Enviado
                End If

                ' Only the columns after the fixed block hold documentation states, which
                ' PintarCeldaDocumentacion colours one cell at a time.
                For Each c As DataGridViewColumn In uxgrdAlumnos.Columns
                    If c.Index >= iNumColumnasFijasAlumnos Then
                        PintarCeldaDocumentacion(row, c.Index)
                    End If
                Next

            Next
            uxgrdAlumnos.ResumeLayout()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Company cells hold a state's short text rather than its id, so each is looked up by
    ''' NombreCorto in myDataTableEstadosDocumentacion to obtain IdEstado before colouring. Text
    ''' with no match leaves the cell's style unchanged.
    ''' </summary>
    Private Sub PintaGridEmpresas()
        Try
            uxgrdEmpresas.SuspendLayout()
            For Each row As DataGridViewRow In uxgrdEmpresas.Rows
                If CInt(row.Cells("uxColumnEmpDocumentacionPendiente").Value) = 1 Then
                    row.Cells("uxColumnEmpDocumentacionPendienteTexto").Style.BackColor = Color.LightSalmon ' Sin revisar
                ElseIf CInt(row.Cells("uxColumnEmpDocumentacionPendiente").Value) = 0 Then
                    row.Cells("uxColumnEmpDocumentacionPendienteTexto").Style.BackColor = Color.LightGreen 'Revisada
                End If

                If uxgrdEmpresas.Columns.Count >= iNumColumnasFijasEmpresas Then
                    For Each c As DataGridViewColumn In uxgrdEmpresas.Columns
                        If c.Index >= iNumColumnasFijasEmpresas Then
                            ' A null cell is compared as an empty string.
                            myDataTableEstadosDocumentacion.DefaultView.RowFilter = " NombreCorto = '" & CStr(IsNull(row.Cells(c.Index).Value, String.Empty)) & "'"
                            If myDataTableEstadosDocumentacion.DefaultView.Count > 0 Then
                                Select Case CInt(myDataTableEstadosDocumentacion.DefaultView.Item(0)("IdEstado"))
                                    Case CInt(Tipos.EstadosCertificacionDocumentacion.NoSeRequiere)
                                        row.Cells(c.Index).Style.BackColor = Color.White
                                    Case CInt(Tipos.EstadosCertificacionDocumentacion.Pendiente)
                                        row.Cells(c.Index).Style.BackColor = Color.LightYellow
                                    Case CInt(Tipos.EstadosCertificacionDocumentacion.Incluido), _
                                    CInt(Tipos.EstadosCertificacionDocumentacion.Verificable)
                                        row.Cells(c.Index).Style.BackColor = Color.LightGreen
                                    Case CInt(Tipos.EstadosCertificacionDocumentacion.SinEstado), _
                                    CInt(Tipos.EstadosCertificacionDocumentacion.Incompleto), _
                                    CInt(Tipos.EstadosCertificacionDocumentacion.NoVerificable)
                                        row.Cells(c.Index).Style.BackColor = Color.LightSalmon
                                End Select

                            End If
                        End If
                    Next
                End If
            Next
            uxgrdEmpresas.ResumeLayout()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Student documentation cells hold the numeric state id directly. A null value is read as -1
    ''' before matching, and any value not listed falls to white. Pendiente uses Moccasin here,
    ''' while the company grid uses LightYellow.
    ''' </summary>
    Private Sub PintarCeldaDocumentacion(ByVal myDataGridViewRow As DataGridViewRow, ByVal myColumnIndex As Int32)
        Try
            Select Case CInt(IsNull(myDataGridViewRow.Cells(myColumnIndex).Value, -1))
                Case CInt(EstadosCertificacionDocumentacion.Pendiente)
                    myDataGridViewRow.Cells(myColumnIndex).Style.BackColor = Color.Moccasin
                Case CInt(EstadosCertificacionDocumentacion.Incluido), _
                        CInt(EstadosCertificacionDocumentacion.Verificable)
                    myDataGridViewRow.Cells(myColumnIndex).Style.BackColor = Color.LightGreen
                Case CInt(EstadosCertificacionDocumentacion.SinEstado), _
                        CInt(EstadosCertificacionDocumentacion.Incompleto), _
                        CInt(EstadosCertificacionDocumentacion.NoVerificable)
                    myDataGridViewRow.Cells(myColumnIndex).Style.BackColor = Color.LightSalmon
                Case Else
                    myDataGridViewRow.Cells(myColumnIndex).Style.BackColor = Color.White
            End Select
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Ubicación, llamadas..."

    ''' <summary>
    ''' Each block makes a group of columns visible exactly when its uxlstDatosMostrar entry is
    ''' selected: entry 0 controls the location columns, entry 1 the call, mail and SMS counters,
    ''' entry 2 the pending-documentation text and entry 4 the earliest reception and verification
    ''' dates. Entry 3 is not handled here; it selects the pivot loading instead.
    ''' </summary>
    Private Sub OcultaColumnasGridAlumnos()
        Try
            uxgrdAlumnos.SuspendLayout()
            If uxlstDatosMostrar.SelectedItems.Contains(uxlstDatosMostrar.Items.Item(0)) Then
                uxColumnArmario.Visible = True
                uxColumnBalda.Visible = True
                uxColumnPosicion.Visible = True
                uxColumnCaja.Visible = True
                uxColumnArmarioCaja.Visible = True
                uxColumnDescripcionUbicacion.Visible = True
            Else
                uxColumnArmario.Visible = False
                uxColumnBalda.Visible = False
                uxColumnPosicion.Visible = False
                uxColumnCaja.Visible = False
                uxColumnArmarioCaja.Visible = False
                uxColumnDescripcionUbicacion.Visible = False
            End If

            If uxlstDatosMostrar.SelectedItems.Contains(uxlstDatosMostrar.Items.Item(1)) Then
                uxColumnNumLlamadas.Visible = True
                uxColumnMailEnviados.Visible = True
                uxColumnMailErroneos.Visible = True
                uxColumnSmsEnviados.Visible = True
                uxColumnSmsErroneos.Visible = True
            Else
                uxColumnNumLlamadas.Visible = False
                uxColumnMailEnviados.Visible = False
                uxColumnMailErroneos.Visible = False
                uxColumnSmsEnviados.Visible = False
                uxColumnSmsErroneos.Visible = False
            End If

            If uxlstDatosMostrar.SelectedItems.Contains(uxlstDatosMostrar.Items.Item(2)) Then
                uxColumnDocumentacionPendienteTexto.Visible = True
            Else
                uxColumnDocumentacionPendienteTexto.Visible = False
            End If

            If uxlstDatosMostrar.SelectedItems.Contains(uxlstDatosMostrar.Items.Item(4)) Then
                uxColumnFechaRecepcionMinima.Visible = True
                uxColumnFechaVerificacionMinima.Visible = True
            Else
                uxColumnFechaRecepcionMinima.Visible = False
                uxColumnFechaVerificacionMinima.Visible = False
            End If

            uxgrdAlumnos.ResumeLayout()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region


End Class
