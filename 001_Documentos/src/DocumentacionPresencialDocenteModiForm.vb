' Edits which required course documents a teacher enrolment has received, along with free-text
' documentation notes. On load, the form fetches the status catalogue and the course's required
' documents and links them in a DataSet. It then overlays the statuses already stored for this
' teacher onto those rows and shows the saved notes. The grid's status column is a combo bound to
' the catalogue, and cells are recoloured by status whenever the form activates, an edit ends or
' the grid is sorted. Saving writes each row, then the notes, then calls a file-moving routine for
' rows whose status is not 3, and closes the form.
Imports Recursos
Imports Recursos.Comun
Imports BrataFen

Public Class DocumentacionPresencialDocenteModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi
    Private myDataTable As DataTable 'dataTable
    Private myDataRowObservaciones As DataRow
    Private myDataTableEstadosDocumentacion As New DataTable
    Private myDataSet As DataSet
    ''' <summary>
    ''' Set to 1 when loading starts and to 2 once loading finishes.
    ''' </summary>
    Private iInicio As Integer
    Private iIdDocente As Integer

#Region "Constructores"
    Public Sub New()
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

#Region "Propiedades"
    Public Property IdDocente() As Integer
        Get
            Return iIdDocente
        End Get
        Set(ByVal value As Integer)
            iIdDocente = value
        End Set
    End Property
#End Region

#Region "Form"
    Private Sub PlantillaModiForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim gestorParametros As New Comun.Datos.GestorParametros
        Try
            Me.Cursor = Cursors.AppStarting

            'Carga iconos en la botonera
            Comun.ControlUX.CargaIconos(Me)

            iInicio = 1

            ' The table is renamed so the relation below can look it up by TableName in the
            ' DataSet.
            myDataTableEstadosDocumentacion = Datos.Select("up_fx_DocumentacionRegistro_Estados_Select")
            myDataTableEstadosDocumentacion.TableName = "EstadosDocumentacion"

            ' The form's Id is sent as the course id, with a fixed type of 3, to get the course's
            ' required documents.
            gestorParametros.Add("@@IdCurso", Me.Id)
            gestorParametros.Add("@@IdTipo", 3)
            Me.myDataTable = Datos.Select("up_fx_documentoscursocontrol", gestorParametros)

            uxColumnEstadoDocumentacion.ValueMember = "IdEstado"
            uxColumnEstadoDocumentacion.DisplayMember = "NombreCorto"
            uxColumnEstadoDocumentacion.DataSource = myDataTableEstadosDocumentacion
            uxColumnEstadoDocumentacion.DataPropertyName = "recibido"

            If myDataSet Is Nothing Then
                myDataSet = New DataSet()
                myDataSet.Tables.Add(myDataTable)
                myDataSet.Tables.Add(myDataTableEstadosDocumentacion)
                ' Catalogue IdEstado is the parent and document recibido is the child. With
                ' ADO.NET constraints on, adding this relation fails if IdEstado values repeat or
                ' a non-null recibido has no matching IdEstado.
                myDataSet.Relations.Add("myDataRelation_EstadoDocumentacion", myDataSet.Tables(myDataTableEstadosDocumentacion.TableName).Columns("IdEstado"), myDataSet.Tables(myDataTable.TableName).Columns("recibido"))
            End If
            'datagrid
            Comun.ControlUX.CargaGrid(Me.myDataTable, Me.uxgrdDocumentos)

            ' These are the statuses already saved for this teacher enrolment.
            Dim dtAlumnosDocumentacion As DataTable = Datos.Select("up_fx_documentaciondocente_select", "@IdDocenteCurso", Me.IdDocente)

            ' Each stored row is matched against every document row by document id. Documents with
            ' no stored entry keep the recibido value the course query returned.
            For Each drAlumnosDocumentacion As DataRow In dtAlumnosDocumentacion.Rows
                For Each drDocumentos As DataRow In Me.myDataTable.Rows
                    If CInt(drAlumnosDocumentacion("iddocumentacion")) = CInt(drDocumentos("iddocumentacionnecesariacurso")) Then
                        drDocumentos.Item("recibido") = drAlumnosDocumentacion.Item("recibido")
                    End If
                Next
            Next

            ' This can come back as Nothing, so the notes box is filled only when a record exists.
            Me.myDataRowObservaciones = Datos.SelectRegistro("up_fx_DocentesCurso_Select", "@IdDocenteCurso", Me.IdDocente)

            If myDataRowObservaciones IsNot Nothing Then
                Comun.ControlUX.PonerValor(Me.myDataRowObservaciones("ObservacionesDocumentacion"), Me.uxtxtObservaciones)
            End If

            iInicio = 2

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

#Region "Sub Ok1 Actualiza las consultorias"
    Private Sub uxbtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnGuardar.Click
        Try
            Cursor = Cursors.WaitCursor

            ' Answering No restores the cursor and leaves everything unsaved.
            If MsgBox("¿Confirma que desea guardar los datos?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmación") <> MsgBoxResult.Yes Then
                Cursor = Cursors.Default
                Exit Sub
            End If

            For Each myDataRow As DataRow In Me.myDataTable.Rows
                ' A new GestorEnlaces is created per row, mapping grid columns to procedure
                ' parameters and sending this row through ProcUpdate.
                With New Datos.GestorEnlaces()
                    Try
                        .ProcedimientoUpdate = Me.ProcUpdate
                        .Add("iddocumentacionnecesariacurso", "@iddocumentacion")
                        .Add("recibido", "@recibido")

                        ' With IdDocente 0, the key comes from the form's own id field mapping;
                        ' otherwise the teacher id goes as an extra parameter.
                        If Me.IdDocente = 0 Then
                            .Add(Me.NombreIdRegistro, Me.NombreId, True)
                        Else
                            .ParametrosExtra.Add("@iddocente", Me.IdDocente)
                        End If

                        .ParametrosExtra.Add("@IdIdentidad", Recursos.Declaraciones.GLOBAL_IdIdentidad)

                        .DataSource = myDataRow

                        .Actualiza()
                    Finally
                        ' Disposing in Finally frees each row's gestor even when Actualiza throws.
                        ' The exception then reaches the outer Catch, skipping the remaining rows,
                        ' the notes and the file step.
                        .Dispose()
                    End Try

                End With
            Next

            Datos.Execute("up_fx_DocentesCurso_Update_ObservacionesDocumentacion", "@IdDocenteCurso", Me.IdDocente, "@ObservacionesDocumentacion", Me.uxtxtObservaciones.Text)

            For Each drDocumentos As DataRow In Me.myDataTable.Rows
                ' A null status becomes -1, so rows with no status are also passed on; only status
                ' 3 is skipped. For example, statuses 2, null and 3 send the first two rows.
                If CInt(Datos.IsNullOrNothing(drDocumentos("recibido"), -1)) <> 3 Then
                    ComunFG.Datos.PasarARutaDestinoArchivosDocumentacionRegistro(CInt(drDocumentos.Item("iddocumentacionnecesariacurso")), Me.IdDocente, 3)

                End If
            Next

            OnFinGuardado()
            Me.Close()
            Cursor = Cursors.Default
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Eventos del grid"
    Private Sub uxgrdDocumentos_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdDocumentos.CellDoubleClick
        Try
            ' Header clicks report -1 for the row or column index.
            If e.RowIndex = -1 OrElse e.ColumnIndex = -1 Then Exit Sub
            'Only read this property if column equals estado column index.
            If e.ColumnIndex <> Me.uxColumnEstadoDocumentacion.Index Then Exit Sub
            ' The dropdown opens only for cells that already hold a value, and the cast below
            ' expects the status column's editor to be a ComboBox.
            If Datos.IsNullOrNothingOrEmpty(uxgrdDocumentos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) = False Then
                uxgrdDocumentos.BeginEdit(True)
                DirectCast(uxgrdDocumentos.EditingControl, ComboBox).BackColor = Color.White
                DirectCast(uxgrdDocumentos.EditingControl, ComboBox).DroppedDown = True
            End If

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxgrdDocumentos_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles uxgrdDocumentos.CellFormatting
        ControlUX.MostrarNombreCeldaCombo(uxgrdDocumentos, e)
    End Sub

    ''' <summary>
    ''' Handling DataError here passes grid value errors to the shared helper instead of the grid's
    ''' default error dialog.
    ''' </summary>
    Private Sub uxgrdDocumentos_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles uxgrdDocumentos.DataError
        ControlUX.GuardarValorElegidoCeldaCombo(uxgrdDocumentos, e)
    End Sub

    Private Sub uxgrdDocumentos_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles uxgrdDocumentos.EditingControlShowing
        ControlUX.IniciarListaCeldaCombo(uxgrdDocumentos, e)
    End Sub

    ''' <summary>
    ''' Cell styles are not bound to the data, so they are reapplied after activation, edits and
    ''' sorting.
    ''' </summary>
    Private Sub DocumentacionPresencialAlumnoModiForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.PintaGrid()
    End Sub

    Private Sub uxgrdDocumentos_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdDocumentos.CellEndEdit
        Me.PintaGrid()
    End Sub

    Private Sub uxgrdAlumnos_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrdDocumentos.Sorted
        Me.PintaGrid()
    End Sub

    Private Sub PintaGrid()
        Try

            For Each drDocumento As DataGridViewRow In uxgrdDocumentos.Rows
                Dim Cell As DataGridViewCell = drDocumento.Cells(Me.uxColumnEstadoDocumentacion.Index)

                ' A null value maps to -1 and matches no case, so that cell keeps its previous
                ' colour. For example, value 2 turns LightGreen and value 5 turns LightSalmon.
                Select Case CInt(Datos.IsNullOrNothing(Cell.Value, -1))
                    Case 3
                        Cell.Style.BackColor = Color.Moccasin
                    Case 1, 2
                        Cell.Style.BackColor = Color.LightGreen
                    Case 0, 4, 5
                        Cell.Style.BackColor = Color.LightSalmon
                End Select
                Cell = Nothing
            Next
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region


End Class
