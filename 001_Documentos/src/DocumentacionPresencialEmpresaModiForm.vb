' Edits the delivery state of each document that a course requires, for a company. On load it
' reads the list of states and the course's documents, binds the states to a combo column, and
' copies the company's saved "recibido" values onto the matching course rows. Saving sends one
' update per document row through GestorEnlaces. It uses either the form's record id or the
' company and course ids as the key. PintaGrid recolours the state cells after the form is
' activated, a cell edit ends, or the grid is sorted.
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.Datos
Imports Recursos.Declaraciones

Public Class DocumentacionPresencialEmpresaModiForm
    Inherits GalvaraFormModi

    Private myDataTable As DataTable

    Private iInicio As Integer
    Private myDataTableEstadosDocumentacion As DataTable = New DataTable
    Private myDataSet As DataSet
    Private iIdEmpresa As Integer

    Public Property IdEmpresa() As Integer
        Get
            Return iIdEmpresa
        End Get
        Set(ByVal value As Integer)
            iIdEmpresa = value
        End Set
    End Property

    Private Sub PlantillaModiForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim miGestor As New GestorParametros
        Dim mydataTableEmpresa As DataTable
        Try
            Cursor = Cursors.AppStarting
            CargaIconos(Me)
            iInicio = 1
            myDataTableEstadosDocumentacion = Datos.Select("up_fx_DocumentacionRegistro_Estados_Select")
            ' The DataSet looks tables up by this name when it builds the relation, and two tables
            ' in one DataSet cannot share a name.
            myDataTableEstadosDocumentacion.TableName = "EstadosDocumentacion"
            miGestor.Add("@@IdCurso", Id)
            miGestor.Add("@@IdTipo", 4)
            myDataTable = Datos.Select("up_fx_documentoscursocontrol_select", miGestor)
            miGestor.Clear()
            'Se asigna la informacion a revision respecto a la tabla sacada de EstadosDocumentacion
            uxColumnEstadoDocumentacion.ValueMember = "IdEstado"
            uxColumnEstadoDocumentacion.DisplayMember = "NombreCorto"
            uxColumnEstadoDocumentacion.DataSource = myDataTableEstadosDocumentacion
            ' Binds the combo to the "recibido" column, so the cell holds an IdEstado and shows
            ' the matching NombreCorto.
            uxColumnEstadoDocumentacion.DataPropertyName = "recibido"
            ' By default the relation also adds a foreign key constraint. Once the relation
            ' exists, any "recibido" value that is not an IdEstado in the states table throws when
            ' it is assigned.
            If myDataSet Is Nothing Then
                myDataSet = New DataSet
                myDataSet.Tables.Add(myDataTable)
                myDataSet.Tables.Add(myDataTableEstadosDocumentacion)
                myDataSet.Relations.Add("myDataRelation_EstadoDocumentacion", _
                    myDataSet.Tables(myDataTableEstadosDocumentacion.TableName).Columns("IdEstado"), _
                    myDataSet.Tables(myDataTable.TableName).Columns("recibido"))
            End If
            CargaGrid(myDataTable, uxgrdDocumentos)

            miGestor.Add("@IdEmpresa", IdEmpresa)
            ' The inherited Id is sent here, and in the earlier query, as the course id.
            miGestor.Add("@IdCurso", Id)

            mydataTableEmpresa = Datos.Select("up_fx_documentacionempresa_select", miGestor)
            ' Each company row is checked against every course row, so the cost is rows times
            ' rows. If the company table lists the same document twice, the later row's value is
            ' the one kept. A null id in either row makes CType throw, which skips the rest of the
            ' load and sends the exception to Log.
            For Each myDataRowEmpresa As DataRow In mydataTableEmpresa.Rows
                For Each myDataRowDocumento As DataRow In myDataTable.Rows
                    If CType(myDataRowEmpresa("iddocumentacion"), Integer) = _
                    CType(myDataRowDocumento("iddocumentacionnecesariacurso"), Integer) Then

                        myDataRowDocumento("recibido") = myDataRowEmpresa("recibido")

                    End If
                Next
            Next

            iInicio = 2

            Cursor = Cursors.Default

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnGuardar.Click
        Dim miGestor As GestorEnlaces

        Try
            Cursor = Cursors.WaitCursor


            ' Any answer other than Yes restores the cursor and leaves without saving anything.
            If MsgBox("¿Confirma que desea guardar los datos?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmación") <> MsgBoxResult.Yes Then
                Cursor = Cursors.Default
                Exit Sub
            End If

            ' Each row gets a new GestorEnlaces, which maps the row's columns to @iddocumentacion
            ' and @recibido, runs the update procedure and is then disposed.
            For Each myDataRow As DataRow In myDataTable.Rows
                miGestor = New GestorEnlaces
                miGestor.ProcedimientoUpdate = ProcUpdate
                miGestor.Add("iddocumentacionnecesariacurso", "@iddocumentacion")
                miGestor.Add("recibido", "@recibido")

                ' When IdEmpresa is 0, the row is keyed through NombreIdRegistro and NombreId.
                ' Otherwise the company and course ids go as extra parameters.
                If IdEmpresa = 0 Then
                    miGestor.Add(NombreIdRegistro, NombreId, True)

                Else
                    miGestor.ParametrosExtra.Add("@idempresa", IdEmpresa)
                    miGestor.ParametrosExtra.Add("@idcurso", Id)

                End If

                miGestor.ParametrosExtra.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                miGestor.DataSource = myDataRow
                ' If an update throws, Dispose is skipped for that row, the rows after it are not
                ' saved, and the form stays open.
                miGestor.Actualiza()
                miGestor.Dispose()
            Next

            ' Runs before the form closes, so it still has access to the form's data.
            OnFinGuardado()
            Me.Close()
            Cursor = Cursors.Default

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxgrdDocumentos_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdDocumentos.CellDoubleClick
        Try
            ' A RowIndex or ColumnIndex of -1 means a header was clicked, and headers have no
            ' editable value.
            If e.RowIndex = -1 OrElse e.ColumnIndex = -1 Then Exit Sub

            If Not IsNullOrNothingOrEmpty(uxgrdDocumentos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then

                uxgrdDocumentos.BeginEdit(True)
                ' The cast assumes the editing control is a ComboBox. Double-clicking a filled
                ' cell of any other column type throws, and the exception goes to Log.
                CType(uxgrdDocumentos.EditingControl, ComboBox).BackColor = Color.White
                CType(uxgrdDocumentos.EditingControl, ComboBox).DroppedDown = True

            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxgrdDocumentos_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles uxgrdDocumentos.CellFormatting
        ControlUX.MostrarNombreCeldaCombo(uxgrdDocumentos, e)
    End Sub

    Private Sub uxgrdDocumentos_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles uxgrdDocumentos.DataError
        ControlUX.GuardarValorElegidoCeldaCombo(uxgrdDocumentos, e)
    End Sub

    Private Sub uxgrdDocumentos_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles uxgrdDocumentos.EditingControlShowing
        ControlUX.IniciarListaCeldaCombo(uxgrdDocumentos, e)
    End Sub

    ''' <summary>
    ''' The state colours are set on each activation, so they show up once the grid has been filled.
    ''' </summary>
    Private Sub DocumentacionPresencialAlumnoModiForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        PintaGrid()
    End Sub

    Private Sub uxgrdDocumentos_CellEndEdit(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdDocumentos.CellEndEdit

        PintaGrid()
    End Sub

    Private Sub uxgrdAlumnos_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrdDocumentos.Sorted

        PintaGrid()
    End Sub

    ''' <summary>
    ''' Sets the state cell's colour from its id: 3 gives Moccasin, 1 or 2 gives LightGreen, and 0,
    ''' 4 or 5 gives LightSalmon. For example, a value of 2 turns green.
    ''' </summary>
    Private Sub PintaGrid()
        Try
            Dim myDataGridViewRow As DataGridViewRow
            Dim myDataGridViewCellEstado As DataGridViewCell

            For Each myDataGridViewRow In uxgrdDocumentos.Rows
                myDataGridViewCellEstado = myDataGridViewRow.Cells(uxColumnEstadoDocumentacion.Index)

                ' A null value becomes -1, which matches no case. That cell, like any cell with an
                ' id not listed, keeps whatever colour it already had.
                Select Case CInt(IsNullOrNothing(myDataGridViewCellEstado.Value, -1))
                    Case 3  'Pendiente
                        myDataGridViewCellEstado.Style.BackColor = Color.Moccasin
                    Case 1, 2  'Recibido
                        myDataGridViewCellEstado.Style.BackColor = Color.LightGreen
                    Case 0, 4, 5
                        myDataGridViewCellEstado.Style.BackColor = Color.LightSalmon
                End Select
                myDataGridViewCellEstado = Nothing
            Next

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
End Class
