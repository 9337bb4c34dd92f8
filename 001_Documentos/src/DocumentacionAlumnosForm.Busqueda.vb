' Builds and launches the student documentation search for this form, and then turns the result
' table into a grid with one editable status column per numeric data column. Busqueda clears the
' dynamic grid columns and reads every checked filter into a GestorParametros, while building a
' readable filter summary in the status bar. It then hands the parameters to the shared
' myThreadConsulta and calls Ejecuta. CargaDocumentacionAlumnoCurso_Pivot works on myDataTable: it
' takes column captions from the table's first row, adds combo-box columns bound to
' myDataTableEstadosDocumentacion, and links each one through a DataRelation. Both routines rely
' on iNumColumnasFijasAlumnos to separate fixed grid columns from generated ones.
Imports Recursos.Comun.ControlErrores
Imports BrataFen
Imports System.Linq
Imports Recursos.Comun
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.DataGridViewExtensiones
Imports Recursos.Comun.Datos
Imports Recursos.Comun.Threads
Imports Escaneado

Partial Public Class DocumentacionAlumnosForm
    Inherits GalvaraFormBusqueda

    ''' <summary>
    ''' Resets the dynamic grid columns, collects the filter parameters when the query thread is
    ''' stopped, and starts the query. Any exception is logged and the cursor is restored in
    ''' Finally. If an exception happens first, for example CInt on an empty combo selection,
    ''' Ejecuta is not reached.
    ''' </summary>
    Private Sub Busqueda()

        Dim iCont As Integer
        Dim PThreadConsulta As New GestorParametros
        Dim PDataSet As New GestorParametros


        Try
            Me.Cursor = Cursors.WaitCursor


            'Borramos las columnas
            For iCont = uxgrdAlumnos.Columns.Count - 1 To iNumColumnasFijasAlumnos Step -1
                ' The loop runs from the last index down to iNumColumnasFijasAlumnos, so each
                ' removal leaves the lower indices still to be visited unchanged. With 10 columns
                ' and 4 fixed ones, it removes indices 9 down to 4 and keeps 0 to 3.
                uxgrdAlumnos.Columns.Remove(uxgrdAlumnos.Columns(iCont))
            Next


            'Borramos los datatables para que no se dupliquen datos
            If myDataTable.Columns.Count > 0 Then
                For iCont = uxgrdAlumnos.Columns.Count - 1 To iNumColumnasFijasAlumnos Step -1
                    ' This reuses the same index range so that data columns at or beyond the fixed
                    ' count are removed, keeping leftover columns from the earlier result out of
                    ' the table.
                    myDataTable.Columns.Remove(myDataTable.Columns(iCont))
                Next
            End If

            ' The parameter set is rebuilt only while the thread is Parado. In any other state,
            ' the block is skipped and Ejecuta is called with whatever GestorParametros the thread
            ' already holds.
            If myThreadConsulta.Estado = ThreadConsulta.EstadoThread.Parado Then

                'Crear el diccionario de búsqueda
                PThreadConsulta = New GestorParametros

                'Inicializar la barra de progreso
                uxToolStripProgressBar.Value = 10

                'CADENA FILTRO*********************************************************************************
                InicializaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text)
                ' The status label text is first reset, then filled by CogeInformacionFiltros for
                ' the shared filter group box. Every CreaCadenaFiltro call below appends to it,
                ' and FinalizaCadenaFiltro closes it after all filters are read.
                CogeInformacionFiltros(Me.uxGroupBoxFiltros, PThreadConsulta, Me.uxToolStripStatusLabelFiltro.Text)

                'ACCIONES, MODALIDADES Y PLANES
                If Me.uxFiltroPA.CheckBoxAcciones.Checked And (Me.uxFiltroPA.IdsAccionesSeleccionadas <> String.Empty) Then
                    ' A non-empty selection of specific actions takes priority. When it applies,
                    ' the modality, action code/name and all plan filters in the Else branch are
                    ' ignored, so only @CadenaIdsAcciones narrows by action.
                    PThreadConsulta.Add("@CadenaIdsAcciones", Me.uxFiltroPA.IdsAccionesSeleccionadas)
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, "Con acciones")
                Else
                    If Me.uxFiltroPA.CheckBoxModalidades.Checked And (Me.uxFiltroPA.IdsModalidadesSeleccionadas <> String.Empty) Then
                        PThreadConsulta.Add("@CadenaIdsModalidades", Me.uxFiltroPA.IdsModalidadesSeleccionadas)
                        CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, "Con las modalidades seleccionadas")
                    End If
                    If Me.uxFiltroPA.CheckBoxCodigoAccion.Checked And (Me.uxFiltroPA.TextBoxCodigoAccion.Text <> String.Empty) Then
                        PThreadConsulta.Add("@CodigoAccion", Me.uxFiltroPA.TextBoxCodigoAccion.Text)
                        CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, "Código de acción")
                    End If
                    If Me.uxFiltroPA.CheckBoxDenominacionAccion.Checked And (Me.uxFiltroPA.TextBoxDenominacionAccion.Text <> String.Empty) Then
                        PThreadConsulta.Add("@DenominacionAccion", Me.uxFiltroPA.TextBoxDenominacionAccion.Text)
                        CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, "Denominación de la acción")
                    End If
                    If Me.uxFiltroPA.CheckBoxPlanes.Checked And (Me.uxFiltroPA.IdsPlanesSeleccionados <> String.Empty) Then
                        ' Within the Else branch, an explicit plan selection likewise takes
                        ' priority over plan type, year, plan code and plan name. Those four are
                        ' sent only when no plan IDs are chosen.
                        PThreadConsulta.Add("@CadenaIdsPlanes", Me.uxFiltroPA.IdsPlanesSeleccionados)
                        CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, "Con planes")
                    Else
                        If Me.uxFiltroPA.CheckBoxTiposPlan.Checked And (Me.uxFiltroPA.IdsTiposPlanSeleccionados <> String.Empty) Then
                            PThreadConsulta.Add("@CadenaIdsTipoPlanes", Me.uxFiltroPA.IdsTiposPlanSeleccionados)
                            CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, "Con tipo de plan")
                        End If
                        If Me.uxFiltroPA.CheckBoxAnos.Checked And (Me.uxFiltroPA.IdsAnosSeleccionados <> String.Empty) Then
                            PThreadConsulta.Add("@CadenaIdsAños", Me.uxFiltroPA.IdsAnosSeleccionados)
                            CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, "Con años")
                        End If
                        If Me.uxFiltroPA.CheckBoxCodigoPlan.Checked And (Me.uxFiltroPA.TextBoxCodigoPlan.Text <> String.Empty) Then
                            PThreadConsulta.Add("@CodigoPlan", Me.uxFiltroPA.TextBoxCodigoPlan.Text)
                            CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, "Código de plan")
                        End If
                        If Me.uxFiltroPA.CheckBoxDenominacionPlan.Checked And (Me.uxFiltroPA.TextBoxDenominacionPlan.Text <> String.Empty) Then
                            PThreadConsulta.Add("@NombrePlan", Me.uxFiltroPA.TextBoxDenominacionPlan.Text)
                            CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, "Denominación del plan")
                        End If
                    End If
                End If

                'CURSOS*************************************************************************************
                If Me.uxFiltroCursos.CheckBoxCodigo.Checked Then
                    ' Unlike the action and plan text filters, the course code is sent whenever
                    ' its box is checked, even if the text box is empty.
                    PThreadConsulta.Add("@CodCurso", Me.uxFiltroCursos.TextBoxCodigo.Text)
                    ' This CreaCadenaFiltro overload receives the check box and its input control
                    ' instead of a literal caption, so the summary is built from the controls
                    ' themselves.
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, Me.uxFiltroCursos.CheckBoxCodigo, Me.uxFiltroCursos.TextBoxCodigo)
                End If
                If Me.uxFiltroCursos.CheckBoxEstado.Checked Then
                    ' The course-state list is built with the last argument True, while the other
                    ' list filters below pass False.
                    PThreadConsulta.Add("@CadenaIdsEstadosCurso", CreaListaEnteros(Me.uxFiltroCursos.ListBoxEstado, ",", True, True))
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, "Con estado")
                End If
                If Me.uxFiltroCursos.CheckBoxCentro.Checked Then
                    ' SelectedValue is passed without conversion, so the parameter carries
                    ' whatever the combo holds, including Nothing if no item is selected.
                    PThreadConsulta.Add("@IdComercial", Me.uxFiltroCursos.ComboBoxCentro.SelectedValue)
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, Me.uxFiltroCursos.CheckBoxCentro, Me.uxFiltroCursos.ComboBoxCentro)
                End If
                If Me.uxFiltroCursos.CheckBoxLugar.Checked Then
                    PThreadConsulta.Add("@IdLugar", Me.uxFiltroCursos.ComboBoxLugar.SelectedValue)
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, Me.uxFiltroCursos.CheckBoxLugar, Me.uxFiltroCursos.ComboBoxLugar)
                End If
                If Me.uxFiltroCursos.CheckBoxFechaInicio.Checked Then
                    ' Date filters always send both ends of the range together, taken straight
                    ' from the two pickers.
                    PThreadConsulta.Add("@FechaInicioDesde", Me.uxFiltroCursos.DateTimePickerFechaInicioDesde.Value)
                    PThreadConsulta.Add("@FechaInicioHasta", Me.uxFiltroCursos.DateTimePickerFechaInicioHasta.Value)
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, Me.uxFiltroCursos.CheckBoxFechaInicio, Me.uxFiltroCursos.DateTimePickerFechaInicioDesde, Me.uxFiltroCursos.DateTimePickerFechaInicioHasta)
                End If
                If Me.uxFiltroCursos.CheckBoxFechaFin.Checked Then
                    PThreadConsulta.Add("@FechaFinDesde", Me.uxFiltroCursos.DateTimePickerFechaFinDesde.Value)
                    PThreadConsulta.Add("@FechaFinHasta", Me.uxFiltroCursos.DateTimePickerFechaFinHasta.Value)
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, Me.uxFiltroCursos.CheckBoxFechaFin, Me.uxFiltroCursos.DateTimePickerFechaFinDesde, Me.uxFiltroCursos.DateTimePickerFechaFinHasta)
                End If
                If Me.uxFiltroCursos.CheckBoxConClaseEn.Checked Then
                    PThreadConsulta.Add("@FechaClase", Me.uxFiltroCursos.DateTimePickerConClaseEn.Value)
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, "Con clase")
                End If

                'ALUMNOS***********************************************************************************
                If uxchkLocalidad.Checked Then
                    PThreadConsulta.Add("@Localidad", uxtxtLocalidad.Text)
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkLocalidad, uxtxtLocalidad)
                End If
                If uxchkProvLugar.Checked Then
                    PThreadConsulta.Add("@IdProvinciaLugar", uxcmbProvLugar.SelectedValue)
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkProvLugar, uxcmbProvLugar)
                End If
                If uxchkNombre.Checked Then
                    PThreadConsulta.Add("@NombreCompletoAlumno", uxtxtNombre.Text)
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkNombre, uxtxtNombre)
                End If
                If uxchkNif.Checked Then
                    PThreadConsulta.Add("@Nif", uxtxtNif.Text)
                    ' The NIF filter is the only text filter here that passes CadenaArgs.Igual to
                    ' the summary builder.
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkNif, uxtxtNif, CadenaArgs.Igual)
                End If
                If uxchkAluCaptado.Checked Then
                    ' CInt on SelectedValue throws if the combo has no valid selection. The Catch
                    ' block then logs the error and the query is not started.
                    PThreadConsulta.Add("@AlumnoCaptado", CInt(uxcmbIAluCaptado.SelectedValue))
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkAluCaptado, uxcmbIAluCaptado)
                End If
                If uxchkCentroCaptador.Checked Then
                    PThreadConsulta.Add("@IdComercialMec", uxcmbCentroCaptador.SelectedValue)
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkCentroCaptador, uxcmbCentroCaptador)
                End If

                'DOCUMENTACION *******************************************************************************
                If uxchkAlumnosRequerirDocumentacion.Checked Then
                    ' This flag has no combo value; a checked box always sends 1.
                    PThreadConsulta.Add("@AlumnosRequerirDocumentacion", 1)
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, "Alumnos requerir documentación")
                End If
                If uxchkOrdenEnvioDiploma.Checked Then
                    PThreadConsulta.Add("@OrdenEntregaDiploma", CInt(uxcmbIOrdenEnvDiploma.SelectedValue))
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkOrdenEnvioDiploma, uxcmbIOrdenEnvDiploma)
                    ' The delivery-order date range is added only when the selected value is 1.
                    ' Any other value sends just @OrdenEntregaDiploma, and the date pickers are
                    ' ignored.
                    If CInt(uxcmbIOrdenEnvDiploma.SelectedValue) = 1 Then 'Enviar = si
                        PThreadConsulta.Add("@FechaOrdenEntregaDiplomaDesde", uxpckOrdenEnvioDiplomaFechaDesde.Value)
                        PThreadConsulta.Add("@FechaOrdenEntregaDiplomaHasta", uxpckOrdenEnvioDiplomaFechaHasta.Value)
                    End If
                End If
                If uxchkFechaExpDiploma.Checked Then 'Fecha expedicion diploma
                    PThreadConsulta.Add("@FechaExpDiplomaDesde", uxpckFechaExpDipDesde.Value)
                    PThreadConsulta.Add("@FechaExpDiplomaHasta", uxpckFechaExpDipHasta.Value)
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkFechaExpDiploma, uxpckFechaExpDipDesde, uxpckFechaExpDipHasta)
                End If
                If uxchkDocumentacionPendiente.Checked Then
                    PThreadConsulta.Add("@DocumentacionPendiente", uxcmbDocumentacionPendiente.SelectedValue)
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkDocumentacionPendiente, uxcmbDocumentacionPendiente)
                End If
                If uxchkLlamadaReclDocumentacion.Checked Then
                    PThreadConsulta.Add("@LlamadaRecDoc", CInt(uxcmbILlamadaRecDocumentacion.SelectedValue))
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkLlamadaReclDocumentacion, uxcmbILlamadaRecDocumentacion)
                End If
                If uxchkMailEnviado.Checked Then
                    PThreadConsulta.Add("@MailEnviado", CInt(uxcmbIMailEnviado.SelectedValue))
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkMailEnviado, uxcmbIMailEnviado)
                End If
                If uxchkSMSEnviado.Checked Then
                    PThreadConsulta.Add("@SmsEnviado", CInt(uxcmbISmsEnviado.SelectedValue))
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkSMSEnviado, uxcmbISmsEnviado)
                End If

                'Estado Final
                If uxchkEstadoFinal.Checked Then
                    PThreadConsulta.Add("@CadenaIdsEstadoFinal", CreaListaEnteros(uxlstIEstadoFinal, ",", True, False))
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, "Estado Final")
                End If
                'Estado Final Telrivel
                If uxchkEstadofinalTelrivel.Checked Then
                    PThreadConsulta.Add("@CadenaIdsEstadoFinalTelrivel", CreaListaEnteros(uxlstIEstadoFinalTelrivel, ",", True, False))
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, "Estado Final Telrivel")
                End If
                If uxchkDocumentacion.Checked Then
                    PThreadConsulta.Add("@CadenaIdsDocumentacion", CreaListaEnteros(uxlstDocumentacion, ",", True, False))
                    ' The document ID list and the received/not-received selector are always sent
                    ' as a pair under a single check box.
                    PThreadConsulta.Add("@DocumentacionRecibida", uxcmbDocumentacion.SelectedValue)
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, "Con documentación")
                End If
                If uxchkAlumnoRevisado.Checked Then
                    PThreadConsulta.Add("@AlumnoVerificado", CInt(uxcmbAlumnoRevisado.SelectedValue))
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkAlumnoRevisado, uxcmbAlumnoRevisado)
                End If
                If uxchkEstadoRevision.Checked Then
                    PThreadConsulta.Add("@ResultadoVerificacion", CInt(uxcmbEstadoRevision.SelectedValue))
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkEstadoRevision, uxcmbEstadoRevision)
                End If

                ' Items 0, 1 and 2 of uxlstDatosMostrar each turn on one optional data block with
                ' the value 1. Unselected items add nothing, and the list must hold at least three
                ' items or Items(n) throws. These flags add nothing to the status summary.
                If uxlstDatosMostrar.SelectedItems.Contains(uxlstDatosMostrar.Items(0)) Then PThreadConsulta.Add("@VerDatosUbicacionDocumentacion", 1)
                If uxlstDatosMostrar.SelectedItems.Contains(uxlstDatosMostrar.Items(1)) Then PThreadConsulta.Add("@VerDatosReclamacionDocumentacion", 1)
                If uxlstDatosMostrar.SelectedItems.Contains(uxlstDatosMostrar.Items(2)) Then PThreadConsulta.Add("@VerDatosDocumentacionPendiente", 1)

                If uxchkDiplomaDescargado.Checked Then
                    PThreadConsulta.Add("@DiplomaDescargado", CInt(uxcmbDiplomaDescargado.SelectedValue))
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkDiplomaDescargado, uxcmbDiplomaDescargado)
                End If
                If uxchkFechaDescargaDiploma.Checked Then
                    PThreadConsulta.Add("@FechaDescargaDiplomaDesde", uxpckFechaDescargaDiplomaDesde.Value)
                    PThreadConsulta.Add("@FechaDescargaDiplomaHasta", uxpckFechaDescargaDiplomaHasta.Value)
                    CreaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text, uxchkFechaDescargaDiploma, uxpckFechaDescargaDiplomaDesde, uxpckFechaDescargaDiplomaHasta)
                End If

                If uxfltServicioCambio.Checked Then
                    ' The service-change filter adds no text to the status summary. Its value goes
                    ' through IsNullOrNothing with -1 as the second argument.
                    PThreadConsulta.Add("@IdTipoServicioCambio", IsNullOrNothing(uxfltServicioCambio.Valor, -1))
                End If

                ' The finished parameter set replaces the thread's previous one, so no filter from
                ' an earlier search carries over.
                myThreadConsulta.GestorParametros = PThreadConsulta
                FinalizaCadenaFiltro(Me.uxToolStripStatusLabelFiltro.Text)
                ' The wait time is set on each rebuild, just before the thread is run.
                myThreadConsulta.TiempoEspera = 90
            End If

            myThreadConsulta.Ejecuta()

        Catch ex As Exception
            Log(ex, Me)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Turns the loaded result table into the grid's dynamic columns. The first row supplies
    ''' captions, and each numeric column with a caption becomes a combo-box column of documentation
    ''' states. The layout is suspended for the duration and resumed at the end; any exception is
    ''' only logged.
    ''' </summary>
    Private Sub CargaDocumentacionAlumnoCurso_Pivot()


        Dim PDataSet As New DataSet
        Dim PTablaTraza As DataTable
        Dim currentDataRow As DataRow
        Dim queryDataRow As DataRow
        Dim column As DataGridViewColumn
        Dim dataColumn As DataColumn

        Dim dgvComboBoxColumn As DataGridViewComboBoxColumn
        Dim sNombreColumna As String
        Dim iCont As Integer


        Try
            uxgrdAlumnos.SuspendLayout()

            For Each column In uxgrdAlumnos.Columns
                ' Every column starts with Tag 0. Only columns matched to a data column below get
                ' their Tag set to that column's name, so columns not present in this result keep
                ' 0.
                column.Tag = 0

            Next

            ' The row whose Id is "0" is looked up before copying, so it can be removed from the
            ' bound table below.
            queryDataRow = CompruebaValorRegistro(myDataTable, "Id", "0")

            'Copio el datatable
            PTablaTraza = myDataTable.Copy
            'Cojo la primera fila
            currentDataRow = PTablaTraza.Rows(0)

            If queryDataRow IsNot Nothing Then
                myDataTable.Rows.Remove(queryDataRow)
            End If

            ' The fixed table name lets the relation below find this table by name through
            ' PDataSet.Tables.
            myDataTable.TableName = "AlumnosCurso"

            PDataSet.Tables.Add(myDataTable)

            ' A copy of the states table is added, so the original myDataTableEstadosDocumentacion
            ' does not become a member of this DataSet.
            PDataSet.Tables.Add(myDataTableEstadosDocumentacion.Copy)


            For Each dataColumn In myDataTable.Columns
                ' Only columns whose names are numeric are treated as pivot columns. For a column
                ' named "12", the grid column becomes "uxColumn12", with its header text taken
                ' from the first row's value in column "12".
                If IsNumeric(dataColumn.ColumnName) Then
                    sNombreColumna = "uxColumn" & dataColumn.ColumnName
                    ' A null caption in the first row means no grid column is created or bound for
                    ' that data column.
                    If currentDataRow.Item(dataColumn.ColumnName) IsNot DBNull.Value Then
                        If uxgrdAlumnos.Columns.Contains(sNombreColumna) = False Then
                            dgvComboBoxColumn = New DataGridViewComboBoxColumn
                            dgvComboBoxColumn.Name = sNombreColumna
                            dgvComboBoxColumn.HeaderText = CStr(currentDataRow.Item(dataColumn.ColumnName))
                            dgvComboBoxColumn.ValueMember = "IdEstadoTexto"
                            dgvComboBoxColumn.DisplayMember = "NombreCorto"
                            ' Each combo column gets its own copy of the states table as its item
                            ' source. The stored value is IdEstadoTexto and the displayed text is
                            ' NombreCorto.
                            dgvComboBoxColumn.DataSource = myDataTableEstadosDocumentacion.Copy
                            dgvComboBoxColumn.ReadOnly = False
                            ' DisplayStyle Nothing draws the cell without a drop-down button, so
                            ' it looks like plain text until edited.
                            dgvComboBoxColumn.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                            uxgrdAlumnos.Columns.Add(dgvComboBoxColumn)
                            If PDataSet.Relations.Contains("myDataRelation_" & sNombreColumna) = False Then
                                ' With this Add overload, the relation also creates constraints:
                                ' IdEstadoTexto must be unique, and each value in the pivot column
                                ' must exist in it. Otherwise the call throws, and the exception
                                ' is logged by the Catch block.
                                PDataSet.Relations.Add("myDataRelation_" & sNombreColumna, PDataSet.Tables(myDataTableEstadosDocumentacion.TableName).Columns("IdEstadoTexto"), PDataSet.Tables(myDataTable.TableName).Columns(dataColumn.ColumnName))
                            End If
                        End If

                        ' Binding and tagging run even when the grid column already existed, so a
                        ' reused column points to the current data column and its Tag moves from 0
                        ' to that column's name.
                        uxgrdAlumnos.Columns(sNombreColumna).DataPropertyName = dataColumn.ColumnName
                        uxgrdAlumnos.Columns(sNombreColumna).Tag = dataColumn.ColumnName
                    End If

                End If
            Next

            For iCont = iNumColumnasFijasAlumnos To uxgrdAlumnos.Columns.Count - 1
                ' Generated columns get Programmatic sort mode, so a header click does not sort
                ' them automatically. Sorting these columns is left to code.
                uxgrdAlumnos.Columns(iCont).SortMode = DataGridViewColumnSortMode.Programmatic
            Next

            uxgrdAlumnos.ResumeLayout()

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

End Class
