' Loads the required-document list and the general documentation data for one course, lets the
' user set each document's status in a grid and saves both back through stored procedures. The
' Load handler fills the status table, the document table and the course fields; the grid events
' then keep the status combo column working and coloured. The save button confirms, validates,
' updates each grid row, then the course data, then asks for each document's files to be moved,
' and finally closes the form.
Imports System.Data
Imports System.Data.SqlClient
Imports Recursos
Imports Recursos.Comun

Public Class DocumentacionPresencialCursoModiForm

#Region "Declaraciones"

    Private myDataTable As DataTable
    ''' <summary>
    ''' Status catalogue that feeds the grid's combo column; it is the parent table of the relation
    ''' built in Load.
    ''' </summary>
    Private myDataTableEstadosDocumentacion As New DataTable
    Private myDataSet As DataSet
    Private iInicio As Integer
    ''' <summary>
    ''' Plan type read from the course data; a value of 3 enables the bonus-date picker.
    ''' </summary>
    Private iTipoPlan As Integer
    ''' <summary>
    ''' Read from the course data; 0 makes Validacion ask before saving a bonus date.
    ''' </summary>
    Private iBonificado As Integer

#End Region

#Region "Funciones y Procedimientos"
    ''' <summary>
    ''' Runs the loads in order: statuses, then documents, then course fields. Any exception is
    ''' logged and skips the remaining steps, so iInicio stays at 1.
    ''' </summary>
    Private Sub PlantillaModiForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim gParametros As Datos.GestorParametros = New Datos.GestorParametros
        Try
            Cursor = Cursors.AppStarting

            AddHandler uxtxtEncuestas.KeyPress, AddressOf Comun.Eventos.FiltraSoloNumeros
            ControlUX.CargaIconos(Me)

            uxpckFechaBonificacion.Value = Date.Today
            uxpckFechaBonificacion.Checked = False

            ' Cargamos los Estados de Documentos
            iInicio = 1

            myDataTableEstadosDocumentacion = Datos.Select("up_fx_DocumentacionRegistro_Estados_Select")
            ' The relation below finds this table by name inside the DataSet, so the name must be
            ' set before it is added.
            myDataTableEstadosDocumentacion.TableName = "EstadosDocumentacion"

            ' Cargamos el Grid
            gParametros.Add("@@IdCurso", Id)
            gParametros.Add("@@IdTipo", 1)
            myDataTable = Datos.Select("up_fx_documentoscursocontrol", gParametros)
            ' The combo shows NombreCorto for the IdEstado value stored in each row's recibido
            ' column.
            uxColumnEstadoDocumentacion.ValueMember = "IdEstado"
            uxColumnEstadoDocumentacion.DisplayMember = "NombreCorto"
            uxColumnEstadoDocumentacion.DataSource = myDataTableEstadosDocumentacion
            uxColumnEstadoDocumentacion.DataPropertyName = "recibido"

            ' The DataSet is built only once. By default, adding the relation also adds
            ' constraints, so it throws if IdEstado has duplicates or if a non-null recibido value
            ' has no matching IdEstado.
            If myDataSet Is Nothing Then
                myDataSet = New DataSet
                myDataSet.Tables.Add(myDataTable)
                myDataSet.Tables.Add(myDataTableEstadosDocumentacion)
                myDataSet.Relations.Add("myDataRelation_EstadoDocumentacion", _
                                        myDataSet.Tables(myDataTableEstadosDocumentacion.TableName).Columns("IdEstado"), _
                                        myDataSet.Tables(myDataTable.TableName).Columns("recibido"))
            End If

            Comun.ControlUX.CargaGrid(myDataTable, uxgrdDocumentos) ' carga el grid con los datos de la consulta en el datatable
            Dim myDatosCurso As DataTable = Datos.Select("up_fx_DocumentacionCursoDatos", "@IdCurso", Id)

            If myDatosCurso.Rows.Count > 0 Then
                Dim dr As DataRow

                dr = myDatosCurso.Rows(0)
                uxtxtEncuestas.Text = dr("numencuestas")

                ' A null date leaves the picker unchecked, and an unchecked picker sends no date
                ' when saving.
                If dr.IsNull("bonificadoenfecha") Then
                    uxpckFechaBonificacion.Checked = False
                Else
                    uxpckFechaBonificacion.Checked = True
                    uxpckFechaBonificacion.Value = dr("bonificadoenfecha")
                End If
                uxtxtObservaciones.Text = dr("observaciones")
                iTipoPlan = dr("tipoplan")
                iBonificado = dr("bonificado")

                dr = Nothing
            End If

            ' For any other plan type, the picker keeps whatever Enabled state it already had.
            If iTipoPlan = 3 Then
                uxpckFechaBonificacion.Enabled = True
            End If

            iInicio = 2

            Cursor = Cursors.Default
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Saving stops with no changes if the user does not answer Yes or if Validacion fails. The
    ''' grid rows are written before the course data, and files are moved only after both writes
    ''' succeed.
    ''' </summary>
    Private Sub uxbtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnGuardar.Click
        Try

            Cursor = Cursors.WaitCursor

            If MsgBox("¿Confirma que desea guardar los datos?", _
                    MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                        "Confirmación") <> MsgBoxResult.Yes Then

                Cursor = Cursors.Default
                Exit Sub
            End If

            ' Validacion
            If Not Validacion() Then
                Cursor = Cursors.Default
                Exit Sub
            End If

            ' Guarda DocumentacionRegistro (GRID)
            For Each dr As DataRow In myDataTable.Rows
                ' A new link object is made for each row and disposed in Finally, even when
                ' Actualiza throws. It maps the row's document id and recibido columns to the
                ' update procedure's parameters.
                Dim Enlace As New Datos.GestorEnlaces
                Try
                    Enlace.ProcedimientoUpdate = ProcUpdate
                    Enlace.Add(NombreIdRegistro, NombreId, True)
                    Enlace.Add("iddocumentacionnecesariacurso", "@iddocumentacion")
                    Enlace.Add("recibido", "@recibido")
                    Enlace.ParametrosExtra.Add("@IdIdentidad", Declaraciones.GLOBAL_IdIdentidad)
                    Enlace.DataSource = dr
                    Enlace.Actualiza()
                Finally
                    Enlace.Dispose()
                End Try
            Next

            ' Guarda DocumentacionCurso
            Dim gParametros As New Datos.GestorParametros
            gParametros.Add("@IdCurso", Id)
            gParametros.Add("@Encuestas", uxtxtEncuestas.Text.Trim)
            gParametros.Add("@Observaciones", uxtxtObservaciones.Text.Trim)
            ' When the picker is unchecked the parameter is left out entirely instead of being
            ' sent as null.
            If uxpckFechaBonificacion.Checked Then
                gParametros.Add("@FechaBonificacion", uxpckFechaBonificacion.Value)
            End If
            Datos.Execute("up_fx_DocumentacionCursoDatos_Update", gParametros)

            ' Mover los documentos a su ruta final (Revision)
            For Each dr As DataRow In myDataTable.Rows
                ' A null status becomes -1, so the document is still moved. For example, recibido
                ' null gives -1, which is not 3, so the move runs; recibido 3 is skipped.
                If CInt(Datos.IsNullOrNothing(dr("recibido"), -1)) <> 3 Then
                    BrataFen.ComunFG.Datos.PasarARutaDestinoArchivosDocumentacionRegistro(dr("iddocumentacionnecesariacurso"), Id, 1)
                End If
            Next

            OnFinGuardado()

            Me.Close()

            Cursor = Cursors.Default

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False if any check fails. Each check clears its own error marker when it passes, so
    ''' markers from an earlier attempt disappear.
    ''' </summary>
    Private Function Validacion() As Boolean
        Try
            Validacion = True

            ' An empty survey count passes, and any other text must pass IsNumeric. The KeyPress
            ' filter added in Load already limits what can be typed.
            If uxtxtEncuestas.Text.Trim.Length > 0 And Not IsNumeric(uxtxtEncuestas.Text.Trim) Then
                uxErrorProvider.SetError(uxtxtEncuestas, "Por favor, introduzca un número entero válido.")
                Validacion = False
            Else
                uxErrorProvider.SetError(uxtxtEncuestas, String.Empty)
            End If

            ' A bonus date on a course whose iBonificado is 0 is allowed only if the user confirms
            ' it. Answering No marks the picker and blocks the save.
            If iBonificado = 0 And uxpckFechaBonificacion.Checked Then
                If MsgBox("Ha seleccionado una fecha de bonificación de curso, pero el curso actual no es bonificado." & vbNewLine & "¿Desea guardar así este dato?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    uxErrorProvider.SetError(uxpckFechaBonificacion, "El curso seleccionado no es bonificado.")
                    Validacion = False
                Else
                    uxErrorProvider.SetError(uxpckFechaBonificacion, String.Empty)
                End If
            Else
                uxErrorProvider.SetError(uxpckFechaBonificacion, String.Empty)

            End If
        Catch ex As Exception
            Validacion = False
            ControlErrores.Log(ex, Me)
        End Try
    End Function

    ''' <summary>
    ''' Header cells report -1 as their index, so they are ignored. Only cells that already hold a
    ''' value open the editor, with the combo list dropped down.
    ''' </summary>
    Private Sub uxgrdDocumentos_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdDocumentos.CellDoubleClick
        Try
            If e.RowIndex = -1 OrElse e.ColumnIndex = -1 Then
                Exit Sub
            End If

            If Not Datos.IsNullOrNothingOrEmpty(uxgrdDocumentos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                uxgrdDocumentos.BeginEdit(True)
                If TypeOf uxgrdDocumentos.EditingControl Is ComboBox Then
                    CType(uxgrdDocumentos.EditingControl, ComboBox).BackColor = Color.White
                    CType(uxgrdDocumentos.EditingControl, ComboBox).DroppedDown = True
                End If
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxgrdDocumentos_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles uxgrdDocumentos.CellFormatting
        ControlUX.MostrarNombreCeldaCombo(uxgrdDocumentos, e)
    End Sub

    ''' <summary>
    ''' The grid raises DataError, for example when a combo value is not in its list. Handling it
    ''' here replaces the grid's default error dialog with the helper's handling.
    ''' </summary>
    Private Sub uxgrdDocumentos_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles uxgrdDocumentos.DataError
        ControlUX.GuardarValorElegidoCeldaCombo(uxgrdDocumentos, e)
    End Sub

    ''' <summary>
    ''' The colours are reapplied on activation, after each edit and after sorting, so they always
    ''' match the current status values.
    ''' </summary>
    Private Sub DocumentacionPresencialAlumnoModiForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        PintaGrid()
    End Sub

    Private Sub uxgrdDocumentos_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdDocumentos.CellEndEdit
        PintaGrid()
    End Sub
    Private Sub uxgrdAlumnos_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrdDocumentos.Sorted
        PintaGrid()
    End Sub

    ''' <summary>
    ''' Colours each status cell by its value: 3 gets one colour, 1 and 2 another, and 0, 4 and 5 a
    ''' third. A null becomes -1, and -1 or any other value leaves the cell's colour unchanged.
    ''' </summary>
    Private Sub PintaGrid()
        Try
            For Each dataGridViewRow As DataGridViewRow In uxgrdDocumentos.Rows
                With dataGridViewRow.Cells(uxColumnEstadoDocumentacion.Index)
                    Select Case CInt(Datos.IsNullOrNothing(.Value, -1))
                        Case 3
                            .Style.BackColor = Color.Moccasin
                        Case 1, 2
                            .Style.BackColor = Color.LightGreen
                        Case 0, 4, 5
                            .Style.BackColor = Color.LightSalmon
                    End Select

                End With
            Next
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Hands the combo editing control to the helper each time the grid shows it, which works
    ''' together with the double-click handler that drops the list.
    ''' </summary>
    Private Sub uxgrdDocumentos_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles uxgrdDocumentos.EditingControlShowing
        ControlUX.IniciarListaCeldaCombo(uxgrdDocumentos, e)
    End Sub
#End Region

End Class
