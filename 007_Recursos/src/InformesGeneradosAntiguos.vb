' Builds a Crystal Reports preview from the rows of an assigned DataGridView, grouped by columns
' the user picks from a list. On load, eligible grid columns are listed in black; double-clicking
' toggles a column between black (free) and salmon (chosen). The chosen column indices are kept in
' order in a shared list. ActualizarCrystal reads that list to pick a report class, fill its
' parameters and copy grid cells into a dynamic dataset. The grid's DataSourceChanged and Sorted
' events can drive refreshes or a full reset while the refresh checkbox is ticked, and the form
' detaches those handlers when it closes.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Color
Public Class InformesGeneradosAntiguos
#Region " Propiedades "
    Private myDataGridView As DataGridView
    ''' <summary>
    ''' Grid column indices chosen for grouping, in selection order. Position i becomes parameter
    ''' "col" &amp; i and data column i, so the order sets the report layout. It never holds more
    ''' than nine entries.
    ''' </summary>
    Private mylstListIndices As New List(Of Integer)
    Private myLogo As Image
    Public Property DataGridView() As DataGridView
        Get
            Return myDataGridView
        End Get
        Set(ByVal value As DataGridView)
            myDataGridView = value
        End Set
    End Property
    ''' <summary>
    ''' Backed directly by the title text control, so its value is what ActualizarCrystal sends as
    ''' the "titulo" parameter.
    ''' </summary>
    Public Property Titulo() As String
        Get
            Return uxtxtTitulo.Valor
        End Get
        Set(ByVal value As String)
            uxtxtTitulo.Valor = value
        End Set
    End Property

    Public Property Logo() As Image
        Get
            Return myLogo
        End Get
        Set(ByVal value As Image)
            myLogo = value
        End Set
    End Property
#End Region

#Region " Eventos "
    ''' <summary>
    ''' Fills the grouping list before the first render, then draws an initial report with nothing
    ''' chosen.
    ''' </summary>
    Private Sub PlantillaModiForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Comun.ControlUX.CargaIconos(Me)
            uxchkRefrescar.BackColor = Color.Transparent
            If myDataGridView IsNot Nothing Then
                For Each columna As DataGridViewColumn In myDataGridView.Columns
                    If columna.Visible AndAlso columna.ValueType IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(columna.DataPropertyName) Then
                        uxlstAgrupamiento.Items.Add(columna.HeaderText)
                        uxlstAgrupamiento.Items(uxlstAgrupamiento.Items.Count - 1).ForeColor = Color.Black
                        ' The Tag keeps the grid column index so later handlers can map a list
                        ' item back to its column even when header texts repeat.
                        uxlstAgrupamiento.Items(uxlstAgrupamiento.Items.Count - 1).Tag = columna.Index
                    End If
                Next
            End If
            Comun.ControlUX.AplicaEstilosPersonalizados(Me)
            Comun.ControlUX.ControlarResolucion(Me)
            ActualizarCrystal()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Detaches grid event handlers so a grid that outlives this form no longer calls refresh or
    ''' reset on it.
    ''' </summary>
    Private Sub ExportarReportForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            RemoveHandler myDataGridView.DataSourceChanged, AddressOf ActualizarCrystal
            RemoveHandler myDataGridView.DataSourceChanged, AddressOf ResetearCrystal
            RemoveHandler myDataGridView.Sorted, AddressOf ActualizarCrystal
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' The item's colour is the selection state: black means not chosen and salmon means chosen.
    ''' </summary>
    Private Sub uxlstAgrupamiento_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxlstAgrupamiento.MouseDoubleClick
        Try
            If uxlstAgrupamiento.SelectedItems.Count > 0 Then
                If uxlstAgrupamiento.SelectedItems.Item(0).ForeColor = Color.Black Then
                    ' The cap of nine matches the nine report classes CrystalReportDinamico1 to 9;
                    ' a tenth double-click on a black item does nothing.
                    If mylstListIndices.Count < 9 Then
                        uxlstAgrupamiento.SelectedItems.Item(0).ForeColor = Color.Salmon
                        mylstListIndices.Add(CInt(uxlstAgrupamiento.SelectedItems.Item(0).Tag))
                        ActualizarCrystal()
                    End If
                Else
                    ' Only the first matching index is removed, then the loop exits right away, so
                    ' the For bounds never run past the shortened list.
                    uxlstAgrupamiento.SelectedItems.Item(0).ForeColor = Color.Black
                    For i As Integer = 0 To mylstListIndices.Count - 1
                        If mylstListIndices.Item(i) = CInt(uxlstAgrupamiento.SelectedItems.Item(0).Tag) Then
                            mylstListIndices.RemoveAt(i)
                            ActualizarCrystal()
                            Exit For
                        End If
                    Next
                End If
            End If
            uxlstAgrupamiento.SelectedItems.Clear()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the report from scratch on every call. The viewer is disabled and its layout
    ''' suspended during the rebuild, then enabled again at the end.
    ''' </summary>
    Private Sub ActualizarCrystal()
        Dim rd As ReportDocument
        Dim Dt As DataRow
        Dim Dset As New DataSetDinamico
        Dim Parametro As ParameterField
        Dim parameterFields As New ParameterFields
        Dim Valor As ParameterDiscreteValue
        Try
            Me.uxCrystalReportViewer.SuspendLayout()
            Me.uxCrystalReportViewer.Enabled = False
            ' The report class is picked by the number of chosen columns. For example, indices {3,
            ' 0} select CrystalReportDinamico2, with col0 set to the header of column 3 and col1
            ' to the header of column 0.
            Select Case mylstListIndices.Count
                Case 1 : rd = New CrystalReportDinamico1()
                Case 2 : rd = New CrystalReportDinamico2()
                Case 3 : rd = New CrystalReportDinamico3()
                Case 4 : rd = New CrystalReportDinamico4()
                Case 5 : rd = New CrystalReportDinamico5()
                Case 6 : rd = New CrystalReportDinamico6()
                Case 7 : rd = New CrystalReportDinamico7()
                Case 8 : rd = New CrystalReportDinamico8()
                Case 9 : rd = New CrystalReportDinamico9()
                ' With no columns chosen, the one-column report is used and col0 gets an empty
                ' value, because the loop below adds no col parameters.
                Case Else
                    rd = New CrystalReportDinamico1()
                    Parametro = New ParameterField
                    Valor = New ParameterDiscreteValue
                    Parametro.Name = "col0"
                    Valor.Value = ""
                    Parametro.CurrentValues.Add(Valor)
                    parameterFields.Add(Parametro)
            End Select

            For i As Integer = 0 To mylstListIndices.Count - 1
                Parametro = New ParameterField
                Valor = New ParameterDiscreteValue
                Parametro.Name = "col" & i
                Valor.Value = Me.myDataGridView.Columns.Item(mylstListIndices.Item(i)).HeaderText
                Parametro.CurrentValues.Add(Valor)
                parameterFields.Add(Parametro)
            Next
            Parametro = New ParameterField
            Valor = New ParameterDiscreteValue
            Parametro.Name = "titulo"
            Valor.Value = uxtxtTitulo.Valor

            Parametro.CurrentValues.Add(Valor)
            parameterFields.Add(Parametro)

            ' Copies one dataset row per grid row. With indices {3, 0}, item 0 takes cell 3 and
            ' item 1 takes cell 0. When no columns are chosen, the added rows have no values set.
            For fila As Integer = 0 To Me.myDataGridView.RowCount - 1
                Dt = Dset.DataTableDinamico.NewRow()
                For columna As Integer = 0 To mylstListIndices.Count - 1
                    Dt.Item(columna) = Me.myDataGridView.Rows.Item(fila).Cells.Item(mylstListIndices.Item(columna)).Value
                Next
                Dset.DataTableDinamico.Rows.Add(Dt)
            Next fila
            rd.SetDataSource(Dset)

            Me.uxCrystalReportViewer.ParameterFieldInfo = parameterFields
            ' The old report is captured before the swap and is closed and disposed only after the
            ' viewer points at the new one. The identity check keeps a reused document from being
            ' closed.
            Dim anterior As ReportDocument = TryCast(Me.uxCrystalReportViewer.ReportSource, ReportDocument)
            Me.uxCrystalReportViewer.ReportSource = rd
            If anterior IsNot Nothing AndAlso anterior IsNot rd Then
                anterior.Close()
                anterior.Dispose()
            End If
            Me.uxCrystalReportViewer.Show()
            Me.uxCrystalReportViewer.Enabled = True
            Me.uxCrystalReportViewer.ResumeLayout()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub
    ''' <summary>
    ''' Event-compatible overload. It does nothing unless the refresh checkbox is ticked, and when
    ''' it acts, the sender becomes the grid that is read from then on.
    ''' </summary>
    Public Sub ActualizarCrystal(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If uxchkRefrescar.Checked Then
                myDataGridView = CType(sender, DataGridView)
                ActualizarCrystal()
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the grouping choice with the first nine visible columns, all marked as chosen, then
    ''' redraws. It is skipped when the sender's new DataSource is Nothing.
    ''' </summary>
    Public Sub ResetearCrystal(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If uxchkRefrescar.Checked AndAlso CType(sender, DataGridView).DataSource IsNot Nothing Then
                uxlstAgrupamiento.Clear()
                mylstListIndices.Clear()
                If myDataGridView IsNot Nothing Then
                    For Each columna As DataGridViewColumn In myDataGridView.Columns
                        ' The column loop reads the grid held before this event; the sender is
                        ' adopted as the grid only afterwards.
                        If columna.Visible AndAlso uxlstAgrupamiento.Items.Count < 9 Then
                            uxlstAgrupamiento.Items.Add(columna.HeaderText)
                            uxlstAgrupamiento.Items(uxlstAgrupamiento.Items.Count - 1).ForeColor = Color.Salmon
                            mylstListIndices.Add(columna.Index)
                            uxlstAgrupamiento.Items(uxlstAgrupamiento.Items.Count - 1).Tag = columna.Index
                        End If
                    Next
                End If

                myDataGridView = CType(sender, DataGridView)
                ActualizarCrystal()
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the report after the title box loses focus, so an edited title reaches the "titulo"
    ''' parameter.
    ''' </summary>
    Private Sub uxtxtTitulo_LostFocusTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtTitulo.LostFocusTextBox
        Try
            ActualizarCrystal()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
#End Region

End Class
