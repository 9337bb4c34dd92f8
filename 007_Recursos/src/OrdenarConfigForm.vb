' Lets the user build an ordered list of sort criteria from the grid's visible, sortable columns
' and apply it to the grid's data through the owning MenuGrid. Grid must be assigned before the
' form loads, because loading reads its columns, and MenuGrid must be assigned before Aplicar is
' pressed. A caller may preload ListOrdenAplicar, which is then shown and edited in place. On
' Aplicar, the criteria are joined into one comma-separated "DataPropertyName ASC|DESC" string and
' passed to ManejarVistaDeDatos.
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class OrdenarConfigForm

    Private myMenuGrid As MenuGrid
    Private myDataGridView As DataGridView
    Private myListColumnas As List(Of MenuGrid.ColumnaGridInfo)
    Private myListOrdenAplicar As List(Of OrdenColumnaGridInfo)

    ''' <summary>
    ''' One sort criterion: a grid column paired with its direction; it is used as a list-box item,
    ''' displayed through Texto with Columna as its value.
    ''' </summary>
    Public Class OrdenColumnaGridInfo
        Private myColumna As DataGridViewColumn
        Private myOrdenAplicar As ListSortDirection

        Public Sub New(ByRef columna As DataGridViewColumn, ByVal ordenAplicar As ListSortDirection)
            myColumna = columna
            myOrdenAplicar = ordenAplicar
        End Sub

        Public Property Columna() As DataGridViewColumn
            Get
                Return myColumna
            End Get
            Set(ByVal value As DataGridViewColumn)
                myColumna = value
            End Set
        End Property

        Public Property OrdenAplicar() As ListSortDirection
            Get
                Return myOrdenAplicar
            End Get
            Set(ByVal value As ListSortDirection)
                myOrdenAplicar = value
            End Set
        End Property

        Public ReadOnly Property ColumnaNombre() As String
            Get
                Return myColumna.HeaderText
            End Get
        End Property

        Public ReadOnly Property Texto() As String
            Get
                ' Any direction value other than the two ListSortDirection members falls back to
                ' the type name from ToString.
                Select Case myOrdenAplicar
                    Case ListSortDirection.Ascending
                        Return myColumna.HeaderText & " --> Ascendente"
                    Case ListSortDirection.Descending
                        Return myColumna.HeaderText & " --> Descendente"
                    Case Else
                        Return Me.ToString
                End Select
            End Get
        End Property

    End Class

    Public Property MenuGrid() As MenuGrid
        Get
            Return myMenuGrid
        End Get
        Set(ByVal value As MenuGrid)
            myMenuGrid = value
        End Set
    End Property

    Public Property Grid() As DataGridView
        Get
            Return myDataGridView
        End Get
        Set(ByVal value As DataGridView)
            myDataGridView = value
        End Set
    End Property

    ''' <summary>
    ''' When a list is supplied before Load, the form adds to and removes from that same List object
    ''' rather than a copy.
    ''' </summary>
    Public Property ListOrdenAplicar() As List(Of OrdenColumnaGridInfo)
        Get
            Return myListOrdenAplicar
        End Get
        Set(ByVal value As List(Of OrdenColumnaGridInfo))
            myListOrdenAplicar = value
        End Set
    End Property

    Private Sub OrdenarConfigForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.AppStarting
            SuspendLayout()
            Comun.ControlUX.CargaIconos(Me, False)
            CreaListaColumnas()
            ' DisplayMember and ValueMember are set before DataSource, so SelectedValue returns
            ' the DataGridViewColumn itself, which the add handlers cast.
            uxListBoxColumnasDisponibles.DisplayMember = "ColumnaNombre"
            uxListBoxColumnasDisponibles.ValueMember = "Columna"
            uxListBoxColumnasDisponibles.DataSource = myListColumnas
            ' With no list preset, an empty one is created so the add, remove and apply handlers
            ' can use it without null checks.
            If myListOrdenAplicar Is Nothing Then
                myListOrdenAplicar = New List(Of OrdenColumnaGridInfo)
            Else
                ActualizaListBoxOrdenAplicar()
            End If
            ' The button handlers are attached only here, so the buttons do nothing until the form
            ' has loaded.
            AddHandler uxButtonAnadirAscendente.Click, AddressOf AnadirAscendente
            AddHandler uxButtonAnadirDescendente.Click, AddressOf AnadirDescendente
            AddHandler uxButtonEliminar.Click, AddressOf EliminaOrdenColumnaGridInfo
            ResumeLayout()
            Cursor = Cursors.Default
        Catch ex As Exception
            ' Any failure during setup is logged and the form stays open, possibly with empty
            ' lists.
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Matches by reference to the same column object, not by header text, so each grid column can
    ''' appear at most once in the order list.
    ''' </summary>
    Private Function BuscaOrdenColumnaGridInfo(ByRef columnaBuscar As DataGridViewColumn) As Boolean
        For Each ordenColumna In myListOrdenAplicar
            If ordenColumna.Columna Is columnaBuscar Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub CreaListaColumnas()
        Dim columna As DataGridViewColumn
        myListColumnas = New List(Of MenuGrid.ColumnaGridInfo)
        For Each columna In myDataGridView.Columns
            ' Hidden columns and columns marked NotSortable are excluded, so they can never be
            ' chosen for ordering.
            If columna.Visible AndAlso (columna.SortMode <> DataGridViewColumnSortMode.NotSortable) Then
                ' Each entry captures the column's current sizing, width, display position and
                ' visibility alongside the column reference.
                myListColumnas.Add(New MenuGrid.ColumnaGridInfo(columna,
                                                                columna.AutoSizeMode,
                                                                columna.Width,
                                                                columna.DisplayIndex,
                                                                columna.Visible))
            End If
        Next
    End Sub

    Private Sub AnadirAscendente(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If uxListBoxColumnasDisponibles.SelectedValue Is Nothing Then
            MsgBox("Seleccione un elemento.", vbInformation, "Añadir ascendente")
            Return
        End If
        Dim columnaNueva As DataGridViewColumn = CType(uxListBoxColumnasDisponibles.SelectedValue, DataGridViewColumn)
        ' A column already in the list is rejected whatever its direction, so switching direction
        ' means removing the entry first.
        If BuscaOrdenColumnaGridInfo(columnaNueva) Then
            MsgBox("La columna ya ha sido añadida a la lista de orden.", vbInformation, "Añadir ascendente")
            Return
        End If
        Dim nuevoOrden As New OrdenColumnaGridInfo(columnaNueva, ListSortDirection.Ascending)
        myListOrdenAplicar.Add(nuevoOrden)
        ActualizaListBoxOrdenAplicar()
    End Sub

    Private Sub AnadirDescendente(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If uxListBoxColumnasDisponibles.SelectedValue Is Nothing Then
            MsgBox("Seleccione un elemento.", vbInformation, "Añadir descendente")
            Return
        End If
        Dim columnaNueva As DataGridViewColumn = CType(uxListBoxColumnasDisponibles.SelectedValue, DataGridViewColumn)
        If BuscaOrdenColumnaGridInfo(columnaNueva) Then
            MsgBox("La columna ya ha sido añadida a la lista de orden.", vbInformation, "Añadir descendente")
            Return
        End If
        Dim nuevoOrden As New OrdenColumnaGridInfo(columnaNueva, ListSortDirection.Descending)
        myListOrdenAplicar.Add(nuevoOrden)
        ActualizaListBoxOrdenAplicar()
    End Sub

    Private Sub EliminaOrdenColumnaGridInfo(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If uxListBoxOrdenAplicar.SelectedValue Is Nothing Then
            MsgBox("Seleccione un elemento.", vbInformation, "Eliminar")
            Return
        End If
        ' The selected item itself is removed, and List.Remove compares by reference here, so only
        ' that entry goes.
        myListOrdenAplicar.Remove(CType(uxListBoxOrdenAplicar.SelectedItem, OrdenColumnaGridInfo))
        ActualizaListBoxOrdenAplicar()
    End Sub

    Private Sub ActualizaListBoxOrdenAplicar()
        Try
            ' Clearing DataSource first forces a rebind; List(Of T) raises no change
            ' notifications, and reassigning the same reference would not refresh the items shown.
            uxListBoxOrdenAplicar.DataSource = Nothing
            uxListBoxOrdenAplicar.DataSource = myListOrdenAplicar
            ' The members are assigned only when still empty, so after the first bind they keep
            ' their values.
            If uxListBoxOrdenAplicar.DisplayMember = String.Empty Then
                uxListBoxOrdenAplicar.DisplayMember = "Texto"
            End If
            If uxListBoxOrdenAplicar.ValueMember = String.Empty Then
                uxListBoxOrdenAplicar.ValueMember = "Columna"
            End If
        Catch
        End Try
    End Sub

    Private Sub uxButtonAplicar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxButtonAplicar.Click
        Dim strOrderBy As String = String.Empty
        For Each ordenColumna In myListOrdenAplicar
            ' Uses DataPropertyName, not the header text; for example Nombre ascending then Fecha
            ' descending builds "Nombre ASC,Fecha DESC," before trimming.
            strOrderBy &= ordenColumna.Columna.DataPropertyName & " " & CStr(IIf(ordenColumna.OrdenAplicar = ListSortDirection.Ascending, "ASC", "DESC")) & ","
        Next
        ' Drops the trailing separator; an empty list yields an empty string, which is still
        ' passed on.
        strOrderBy = strOrderBy.TrimEnd(","c)
        ' The first argument is passed as an empty string and the order string as the second.
        myMenuGrid.ManejarVistaDeDatos(String.Empty, strOrderBy)
        MsgBox("Orden aplicado.", vbInformation, "Terminado")
    End Sub

    Private Sub uxButtonSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxButtonSalir.Click
        Me.Close()
    End Sub

End Class
