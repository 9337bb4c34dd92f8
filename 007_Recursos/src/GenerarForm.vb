' Fills a list view with the header texts of the visible columns of an assigned DataGridView when
' the form loads, so the user can drag those headers out as text. The grid must be assigned
' through the DataGridView property before Load runs. PostInicializacion is an overridable hook
' that Load calls last and that a double-click on the list calls again.
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.Datos

Public Class GenerarForm


    'Objeto que contiene el DataGridView
    Protected myDataGridView As DataGridView
    ''' <summary>
    ''' Holds 50 until the NumeroMaximoElementos property sets another value.
    ''' </summary>
    Protected iNumeroMaximoElementos As Int32 = 50
    Protected mylstListIndices As New List(Of Int32)
    Public Property DataGridView() As DataGridView
        Set(value As DataGridView)
            myDataGridView = value
        End Set
        Get
            Return myDataGridView
        End Get
    End Property

    'Número máximo de elementos que se van a mostrar en el listView
    Public Property NumeroMaximoElementos() As Int32
        Set(value As Int32)
            iNumeroMaximoElementos = value
        End Set
        Get
            Return iNumeroMaximoElementos
        End Get
    End Property

    Protected bBloquearParaInsertarUnaVez As Boolean
    Public Property BloquearParaInsertarUnaVez() As Boolean
        Set(value As Boolean)
            bBloquearParaInsertarUnaVez = value
        End Set
        Get
            Return bBloquearParaInsertarUnaVez
        End Get
    End Property


    Public Overridable Sub PostInicializacion()

    End Sub

    Private Sub PlantillaModiForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            'Carga dinámicamente los iconos para los diferentes controles que hereden de Button
            Comun.ControlUX.CargaIconos(Me)

            uxchkRefrescar.BackColor = Color.Transparent

            ' With no grid assigned, the list stays empty, but styling and the hook still run.
            If Not myDataGridView Is Nothing Then
                For Each column As DataGridViewColumn In myDataGridView.Columns
                    ' Hidden columns are skipped. For example, a grid with columns 0 to 3 where
                    ' column 1 is hidden gives three items whose Tag values are 0, 2 and 3, which
                    ' are the grid's own column indexes and not list positions.
                    If column.Visible Then
                        uxlstAgrupamiento.Items.Add(column.HeaderText)
                        uxlstAgrupamiento.Items(uxlstAgrupamiento.Items.Count - 1).ForeColor = Color.Black
                        uxlstAgrupamiento.Items(uxlstAgrupamiento.Items.Count - 1).Tag = column.Index
                    End If

                Next
            End If

            Comun.ControlUX.AplicaEstilosPersonalizados(Me)

            ControlarResolucion(Me)

            ' Runs after styles and resolution are applied, so an override sees the final layout.
            PostInicializacion()

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    Private Sub uxlstAgrupamiento_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxlstAgrupamiento.MouseDoubleClick
        Try
            PostInicializacion()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    Protected Overridable Sub uxlstAgrupamiento_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles uxlstAgrupamiento.ItemDrag
        Try
            ' Only the first selected item's text is dragged, as a copy. If nothing is selected,
            ' indexing throws and the error is logged.
            uxlstAgrupamiento.DoDragDrop(uxlstAgrupamiento.SelectedItems(0).Text, DragDropEffects.Copy)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

End Class
