' Adds marker columns to the main grid of a search form and keeps their values in step with the
' database. CargaMenuMostrarMarcador must run first: it stores the form in myFormulario, which
' every other method reads, and it fills a submenu with the markers from the database. Checking or
' unchecking a menu item changes myListIdsMarcadoresActivos and rebuilds the grid: OcultarColumnas
' strips the columns, then MostrarColumnas adds one combo column and one observation column per
' active marker, joined to the grid's DataTable. Edits made through grid_CellEndEdit or
' MarcarLineasSeleccionadas go into the per-marker mark table, are saved through GuardarDatos and
' are recoloured by PintaGrid. Exceptions are logged through ControlErrores.Log, not rethrown.
Imports System.Windows.Forms
Imports System.Drawing

Namespace Comun
Public Class PunteosAvanzados
    <System.ComponentModel.ToolboxItem(False)> _
    Public Class Informacion
        Inherits System.ComponentModel.Component
        ' Ids de tablas auxiliares
        Private Const iIdTipoMarcador As Integer = 3
        ''' <summary>
        ''' Appended, together with the marker id, to every column name of a mark table. For marker
        ''' 7, a returned column "IdMarca" becomes "IdMarcaPunteosAvanzados7", which matches
        ''' sCampoIdMarca &amp; 7.
        ''' </summary>
        Private Const sTipoMarcador As String = "PunteosAvanzados"
' Varios
Private myListIdsMarcadoresActivos As New Generic.Dictionary(Of Integer, String)
''' <summary>
''' One mark table per marker whose columns are shown. MostrarColumnas fills it, OcultarColumnas
''' empties it, and edits and GuardarDatos work on it.
''' </summary>
Private myListDataTableMarcas As New Generic.Dictionary(Of Integer, DataTable)
''' <summary>
''' Stays Nothing until CargaMenuMostrarMarcador runs. Before that, every method that reads it
''' fails, and the exception is logged.
''' </summary>
Private myFormulario As ControlUX.GalvaraFormBusqueda
' Nombres de paramtetros para consultas
Private sParametroFiltro As String = "@IdsValorPunteosAvanzados"
''' <summary>
''' These field prefixes always get the marker id appended. For key 7 this gives
''' "IdMarcadorValorPunteosAvanzados7", which is both the combo column's DataPropertyName and the
''' value column of the mark table.
''' </summary>
Private sCampoIdMarcadorValor As String = "IdMarcadorValorPunteosAvanzados"
''' <summary>
''' The owner column of the mark table, matched against CampoID in the source table.
''' </summary>
Private sCampoIdPropietario As String = "IdPropietarioPunteosAvanzados"
Private sCampoObservaciones As String = "ObservacionesPunteosAvanzados"
Private sCampoIdMarca As String = "IdMarcaPunteosAvanzados"
Private sCampoColor As String = "ColorPunteosAvanzados"
' Marcas de columnas
Private sColumnaValor As String = "uxColumnPunteosAvanzados"
Private sColumnaObservacion As String = "uxColumnObservacionPunteosAvanzados"

        <System.ComponentModel.Browsable(True)> _
        <System.ComponentModel.DefaultValue(False)> _
        <System.ComponentModel.Description("Obtiene o establece si en este formulario está activo el módulo (se necesita un registro en la tabla de propietarios).")> _
        <System.ComponentModel.Category("Varios (módulo de PunteosAvanzados)")> _
        Public Property ModuloActivo() As Boolean

        <System.ComponentModel.Browsable(True)> _
         <System.ComponentModel.Category("Varios (módulo de PunteosAvanzados)")> _
         <System.ComponentModel.DefaultValue(0)> _
         <System.ComponentModel.Description("Obtiene o establece el IdTipoPropietario de este formulario.")> _
         Public Property IdTipoPropietario() As Integer

        <System.ComponentModel.Browsable(False)> _
         <System.ComponentModel.DefaultValue("")> _
         <System.ComponentModel.Description("Obtiene o establece la cadena de valores por la que se filtrará el formulario de busqueda.")> _
         <System.ComponentModel.Category("Varios (módulo de PunteosAvanzados)")> _
         Public Property CadenaValoresFiltro() As String

        ''' <summary>
        ''' Id column of the grid's source table. It is the join key for the mark tables and the key
        ''' used to find every source row of the same owner. MarcarLineasSeleccionadas and
        ''' grid_CellEndEdit convert it with CInt, so it must hold integers.
        ''' </summary>
        <System.ComponentModel.Browsable(True)> _
        <System.ComponentModel.DefaultValue("")> _
         <System.ComponentModel.Description("Obtiene o establece el nombre del campo ID de la tabla/procedimiento que rellena el grid.")> _
         <System.ComponentModel.Category("Varios (módulo de PunteosAvanzados)")> _
         Public Property CampoID() As String

        <System.ComponentModel.Browsable(False)> _
                <System.ComponentModel.Category("Varios (módulo de PunteosAvanzados)")> _
                <System.ComponentModel.Description("Obtiene los Ids del punteo avanzado actualmente activo (visualizado).")> _
                <System.ComponentModel.DefaultValue("")> _
                Public ReadOnly Property IdsMarcadoresActivos() As Generic.Dictionary(Of Integer, String)
            Get
                ' Returns the live dictionary, so changes made by a caller affect the next
                ' MostrarColumnas and PintaGrid.
                Return myListIdsMarcadoresActivos
            End Get
        End Property

        <System.ComponentModel.Browsable(False)> _
         <System.ComponentModel.Category("Varios (módulo de PunteosAvanzados)")> _
         <System.ComponentModel.Description("Obtiene el IdTipoMarcador de este formulario.")> _
         <System.ComponentModel.DefaultValue(1)> _
         Public ReadOnly Property IdTipoMarcador() As Integer
            Get
                Return iIdTipoMarcador
            End Get
        End Property

        <System.ComponentModel.Browsable(False)> _
         <System.ComponentModel.Category("Varios (módulo de PunteosAvanzados)")> _
         <System.ComponentModel.Description("Obtiene el nombre del marcador de este formulario.")> _
         <System.ComponentModel.DefaultValue(1)> _
         Public ReadOnly Property NombreMarcador() As String
            Get
                Return sTipoMarcador
            End Get
        End Property


        <System.ComponentModel.Browsable(False)> _
        <System.ComponentModel.DefaultValue("")> _
         <System.ComponentModel.Description("Obtiene el nombre del parámetro de filtrado para el marcador.")> _
         <System.ComponentModel.Category("Varios (módulo de PunteosAvanzados)")> _
         Public ReadOnly Property ParametroFiltro() As String
            Get
                Return sParametroFiltro
            End Get
        End Property

        ''' <summary>
        ''' Replaces all active markers with this single one. It neither rebuilds the columns nor
        ''' updates the menu check marks, so the caller must run OcultarColumnas and then
        ''' MostrarColumnas.
        ''' </summary>
        Public WriteOnly Property MarcadorActivo() As Generic.KeyValuePair(Of Integer, String)
            Set(ByVal value As Generic.KeyValuePair(Of Integer, String))
                myListIdsMarcadoresActivos.Clear()
                myListIdsMarcadoresActivos.Add(value.Key, value.Value)
            End Set
        End Property

        ''' <summary>
        ''' Builds (or rebuilds) the marker submenu under the "Punteos avanzados" item. It adds the
        ''' markers flagged to show at start to the active set and shows their columns.
        ''' </summary>
        Public Sub CargaMenuMostrarMarcador(ByRef form As ControlUX.GalvaraFormBusqueda)
            Dim myMenuPrincipal As ToolStripMenuItem = Nothing
            Dim myMenuMostrarMarcador As ToolStripMenuItem
            Dim myMenuMarcador As ToolStripMenuItem

            Dim myGestorParametros As New Datos.GestorParametros
            Try
                myFormulario = form
                ' Buscamos el punteo avanzado en el menú y si existe le añadimos el submenú para la selección del marcador
                For Each menu As ToolStripMenuItem In myFormulario.MenuStrip.Items
                    If menu.Text = "Punteos avanzados" Then
                        myMenuPrincipal = menu
                    End If
                Next
                If myMenuPrincipal IsNot Nothing Then
                    ' DropDownItems looks items up by Name. Setting Name on a newly created item
                    ' lets a later call find it and clear it, rather than adding a second submenu.
                    myMenuMostrarMarcador = CType(myMenuPrincipal.DropDownItems("Mostrar punteo avanzado"), ToolStripMenuItem)
                    If myMenuMostrarMarcador Is Nothing Then
                        myMenuMostrarMarcador = CType(myMenuPrincipal.DropDownItems.Add("Mostrar punteo avanzado"), ToolStripMenuItem)
                        myMenuMostrarMarcador.Name = "Mostrar punteo avanzado"
                        myMenuMostrarMarcador.Image = CType(GLOBAL_ResourceManager.GetObject("Derecha16"), Image)
                    Else
                        ' Only the menu items are cleared. Entries already in
                        ' myListIdsMarcadoresActivos stay active across reloads.
                        myMenuMostrarMarcador.DropDownItems.Clear()
                    End If
                    With myGestorParametros
                        .Add("@IdTipoMarcador", iIdTipoMarcador)
                        .Add("@IdTipoPropietario", IdTipoPropietario)
                        .Add("@IdIdentidad", GLOBAL_IdIdentidad)
                    End With
                    ' Each returned row supplies Nombre, IdMarcador and VerAlInicio.
                    Dim dtDatos As DataTable = Datos.Select("up_mc_Marcador_Select", myGestorParametros)
                    If dtDatos IsNot Nothing Then
                        For Each dr As DataRow In dtDatos.Rows
                            myMenuMarcador = CType(myMenuMostrarMarcador.DropDownItems.Add(dr("Nombre").ToString), ToolStripMenuItem)
                            myMenuMarcador.CheckOnClick = True
                            myMenuMarcador.Tag = dr("IdMarcador")
                            ' Checked is set before the CheckedChanged handler is attached, so
                            ' default markers do not trigger a rebuild per item. The dictionary
                            ' indexer overwrites a key that is already present rather than
                            ' throwing.
                            If CInt(dr("VerAlInicio")) = 1 Then
                                myMenuMarcador.Checked = True
                                myListIdsMarcadoresActivos(CInt(dr("IdMarcador"))) = dr("Nombre").ToString
                            End If
                            AddHandler myMenuMarcador.CheckedChanged, AddressOf Me.MenuSeleccionMarcador_CheckedChanged
                        Next
                        ' Ponemos las columnas de los marcadores seleccionados por defecto
                        If myListIdsMarcadoresActivos.Count > 0 Then
                            MostrarColumnas()
                        End If
                    End If
                End If
            Catch ex As Exception
                ControlErrores.Log(ex, form)
            End Try
        End Sub

        ''' <summary>
        ''' Adds or removes the toggled marker and then rebuilds every marker column.
        ''' </summary>
        Private Sub MenuSeleccionMarcador_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            Try
                Dim myMenuMarcador As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
                If myMenuMarcador.Checked Then
                    myListIdsMarcadoresActivos.Add(CInt(myMenuMarcador.Tag), myMenuMarcador.Text)
                Else
                    myListIdsMarcadoresActivos.Remove(CInt(myMenuMarcador.Tag))
                End If
                myMenuMarcador = Nothing

                ' Siempre que se selecciona limpiamos para no tener columnas sobrantes
                OcultarColumnas()
                ' OcultarColumnas must come first. MostrarColumnas calls Add on
                ' myListDataTableMarcas and would throw on keys still present, and the columns of
                ' an unchecked marker would otherwise remain.
                MostrarColumnas()
            Catch ex As Exception
                ControlErrores.Log(ex, myFormulario)
            End Try
        End Sub

        ''' <summary>
        ''' Builds the combo and observation columns for each active marker, joins each mark table
        ''' into the grid source and rebinds. It does nothing when no marker is active or the grid
        ''' has no DataTable.
        ''' </summary>
        Public Sub MostrarColumnas()
            Try
                Dim myGrid As DataGridView = myFormulario.GridPrincipal
                Dim fuente As DataTable = myGrid.DataSource
                Dim myColumna As DataGridViewComboBoxColumn
                Dim myColumnaObservacion As DataGridViewTextBoxColumn

                ' Detached so that column changes made during the rebuild do not repaint each
                ' time. They are reattached only when the rebuild runs; otherwise they stay
                ' detached.
                RemoveHandler myGrid.Sorted, AddressOf Me.grid_Changed
                RemoveHandler myGrid.ColumnAdded, AddressOf Me.grid_Changed
                RemoveHandler myGrid.ColumnRemoved, AddressOf Me.grid_Changed

                If myListIdsMarcadoresActivos.Count > 0 AndAlso fuente IsNot Nothing Then
                    ' Limpiamos el grid para cambiar su estructura
                    myGrid.DataSource = Nothing

                    Dim dtMarcadores As DataTable
                    For Each key As Integer In myListIdsMarcadoresActivos.Keys
                        ' Values for one marker. A blank row named "Sin Asignar" is inserted at
                        ' index 0 with IdMarcadorValor left null, so cells with no mark (DBNull)
                        ' have a matching combo entry.
                        dtMarcadores = Datos.Select("up_mc_MarcadorValor_Select", "@IdMarcador", key)
                        Dim drNew As DataRow = dtMarcadores.NewRow()
                        drNew("Nombre") = "Sin Asignar"
                        dtMarcadores.Rows.InsertAt(drNew, 0)

                        ' Objetos del navegador y variables para marcador
                        myColumna = New DataGridViewComboBoxColumn
                        ' Binds to the column that the join below adds to the source, for example
                        ' IdMarcadorValorPunteosAvanzados7.
                        myColumna.DataPropertyName = sCampoIdMarcadorValor & key
                        myColumna.DisplayMember = "Nombre"
                        myColumna.ValueMember = "IdMarcadorValor"
                        myColumna.DataSource = dtMarcadores
                        myColumna.Name = sColumnaValor & key
                        myColumna.Tag = key
                        myColumna.HeaderText = "P.A." & myListIdsMarcadoresActivos(key)
                        myColumna.ToolTipText = "Valor para el punteo avanzado " & myListIdsMarcadoresActivos(key)
                        myColumna.ReadOnly = False
                        myColumna.Width = 100
                        myColumna.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                        myColumna.Resizable = DataGridViewTriState.True

                        ' Objetos del navegador y variables para observacion
                        myColumnaObservacion = New DataGridViewTextBoxColumn
                        myColumnaObservacion.DataPropertyName = sCampoObservaciones & key
                        myColumnaObservacion.Name = sColumnaObservacion & key
                        myColumnaObservacion.Tag = key
                        myColumnaObservacion.HeaderText = "Observacion"
                        myColumnaObservacion.ToolTipText = "Observaciones del punteo avanzado " & myListIdsMarcadoresActivos(key)
                        myColumnaObservacion.ReadOnly = False
                        myColumnaObservacion.Width = 100
                        myColumnaObservacion.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                        myColumnaObservacion.Resizable = DataGridViewTriState.True

                        ' Obtención de los datos
                        myListDataTableMarcas.Add(key, Datos.Select("up_mc_Marca_Select", "@IdMarcador", key))
                        ' Modificamos los nombres de las columnas para evitar duplicidades
                        If myListDataTableMarcas(key) IsNot Nothing Then
                            ' Renaming makes the columns of each marker distinct inside the shared
                            ' source table. For example, Observaciones becomes
                            ' ObservacionesPunteosAvanzados7.
                            For Each column As DataColumn In myListDataTableMarcas(key).Columns
                                column.ColumnName = column.ColumnName & sTipoMarcador & key
                            Next
                            ' Passes the source, the renamed mark table, CampoID and the renamed
                            ' owner column, so that the mark columns are added to fuente.
                            ControlUX.UnirColumnasTablasManteniendoTipos(fuente, myListDataTableMarcas(key), CampoID, sCampoIdPropietario & key)

                            ' Pintamos la columna mediante la creación del combo y el grid
                            If myGrid.ReadOnly Then
                                myGrid.ReadOnly = False
                                For Each myColumnaGrid As DataGridViewColumn In myGrid.Columns
                                    myColumnaGrid.ReadOnly = True
                                Next
                            End If
                            ' Each marker is inserted at positions 0 and 1, pushing earlier
                            ' markers right. With keys 3 then 7, the final order is value 7,
                            ' observation 7, value 3, observation 3.
                            myGrid.Columns.Insert(0, myColumna)
                            myGrid.Columns.Insert(1, myColumnaObservacion)
                        End If
                    Next
                    ControlUX.CargaGrid(fuente, myGrid)
                    ' CellEndEdit is detached only in OcultarColumnas, so calls to MostrarColumnas
                    ' must be paired with it, or the handler runs twice.
                    AddHandler myGrid.CellEndEdit, AddressOf Me.grid_CellEndEdit

                    AddHandler myGrid.Sorted, AddressOf Me.grid_Changed
                    AddHandler myGrid.ColumnAdded, AddressOf Me.grid_Changed
                    AddHandler myGrid.ColumnRemoved, AddressOf Me.grid_Changed
                    PintaGrid()
                End If
            Catch ex As Exception
                ControlErrores.Log(ex, myFormulario)
            End Try
        End Sub

        ''' <summary>
        ''' Undoes MostrarColumnas. It removes the joined mark columns from the source, forgets the
        ''' mark tables, detaches the grid handlers and deletes the marker grid columns.
        ''' </summary>
        Public Sub OcultarColumnas()
            Dim myListaEliminaColumnas As New Generic.List(Of DataGridViewColumn)
            Dim fuente As DataTable
            Dim myColumna As DataGridViewColumn
            Dim myGrid As DataGridView
            Try
                myGrid = myFormulario.GridPrincipal
                fuente = myGrid.DataSource
                Dim idMarcador As Integer
                For Each idMarcador In myListDataTableMarcas.Keys
                    For Each myColumnaTabla As DataColumn In myListDataTableMarcas(idMarcador).Columns
                        ' Only columns actually present are removed, because a mark table may
                        ' never have been joined.
                        If fuente.Columns(myColumnaTabla.ColumnName) IsNot Nothing Then
                            fuente.Columns.Remove(myColumnaTabla.ColumnName)
                        End If
                    Next
                Next
                myListDataTableMarcas.Clear()
                RemoveHandler myGrid.CellEndEdit, AddressOf Me.grid_CellEndEdit
                RemoveHandler myGrid.Sorted, AddressOf Me.grid_Changed
                RemoveHandler myGrid.ColumnAdded, AddressOf Me.grid_Changed
                RemoveHandler myGrid.ColumnRemoved, AddressOf Me.grid_Changed
                ' Matching columns are first collected in a list, because removing them while
                ' enumerating myGrid.Columns would break the enumeration.
                For Each myColumna In myGrid.Columns
                    If myColumna.Name.Contains(sColumnaValor) OrElse myColumna.Name.Contains(sColumnaObservacion) Then
                        myListaEliminaColumnas.Add(myColumna)
                    End If
                Next
                For Each myColumna In myListaEliminaColumnas
                    myColumna.Visible = False
                    myGrid.Columns.Remove(myColumna)
                Next
                myGrid = Nothing
            Catch ex As Exception
                ControlErrores.Log(ex, myFormulario)
            End Try
        End Sub

        ''' <summary>
        ''' Saves the marker's table through the three stored procedures. Each renamed field is
        ''' mapped to its parameter, and the current identity is added.
        ''' </summary>
        Private Sub GuardarDatos(ByVal idMarcador As Integer)
            Try
                Dim myGestorEnlaces As New Datos.GestorEnlaces(myListDataTableMarcas(idMarcador))
                With myGestorEnlaces
                    .ProcedimientoInsert = "up_mc_Marca_Insert"
                    .ProcedimientoUpdate = "up_mc_Marca_Update"
                    .ProcedimientoDelete = "up_mc_Marca_Delete"
                    .Add(sCampoIdMarca & idMarcador, "@IdMarca", True)
                    .Add(sCampoIdMarcadorValor & idMarcador, "@IdMarcadorValor")
                    .Add(sCampoIdPropietario & idMarcador, "@IdPropietario")
                    .Add(sCampoObservaciones & idMarcador, "@Observaciones")
                    .ParametrosExtra.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                    .Actualiza()
                End With
            Catch ex As Exception
                ControlErrores.Log(ex, myFormulario)
            End Try
        End Sub

        ''' <summary>
        ''' Runs after a marker cell is edited. It updates, creates or deletes the owner's mark row,
        ''' saves it, copies the result to every source row of the same owner and repaints.
        ''' </summary>
        Private Sub grid_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            Try
                Dim idPropietario As Object
                Dim myRowSelect As DataRow
                Dim valorRegistro As Object
                Dim observaciones As Object
                Dim myGrid As DataGridView = myFormulario.GridPrincipal
                Dim fuente As DataTable = myGrid.DataSource
                If myGrid.Columns(e.ColumnIndex).Name.Contains(sColumnaValor) OrElse myGrid.Columns(e.ColumnIndex).Name.Contains(sColumnaObservacion) Then

                    Dim idMarcador As Integer = CInt(myGrid.Columns(e.ColumnIndex).Tag)
                    ' The grid is bound to a DataTable, so each row's DataBoundItem is a
                    ' DataRowView.
                    Dim myRowEditada As DataRow = CType(myGrid.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
                    idPropietario = myRowEditada.Item(CampoID)
                    valorRegistro = myRowEditada.Item(sCampoIdMarcadorValor & idMarcador)
                    ' Null observations become an empty string before they are stored.
                    observaciones = Datos.IsNullOrNothing(myRowEditada.Item(sCampoObservaciones & idMarcador), String.Empty)
                    ' Buscamos el registro
                    myRowSelect = Datos.CompruebaValorRegistro(myListDataTableMarcas(idMarcador), sCampoIdPropietario & idMarcador, CStr(idPropietario))
                    ' Choosing "Sin Asignar" gives DBNull here. The owner's mark row is then
                    ' deleted, along with its observation.
                    If valorRegistro IsNot DBNull.Value Then
                        If myRowSelect IsNot Nothing Then
                            myRowSelect(sCampoIdMarcadorValor & idMarcador) = CInt(valorRegistro)
                            myRowSelect(sCampoObservaciones & idMarcador) = CStr(observaciones)
                        Else
                            myRowSelect = myListDataTableMarcas(idMarcador).NewRow
                            myRowSelect(sCampoIdMarcadorValor & idMarcador) = CInt(valorRegistro)
                            ' The owner id is converted with CInt, so CampoID values must be
                            ' integers.
                            myRowSelect(sCampoIdPropietario & idMarcador) = CInt(idPropietario)
                            myRowSelect(sCampoObservaciones & idMarcador) = CStr(observaciones)
                            myListDataTableMarcas(idMarcador).Rows.Add(myRowSelect)
                        End If
                    Else
                        If myRowSelect IsNot Nothing Then
                            myRowSelect.Delete()
                        End If
                    End If

                    GuardarDatos(idMarcador)
                    ' Hacemos lo mismo con las otras líneas seleccionadas
                    For Each drSelect As DataRow In Datos.CompruebaValorRegistros(fuente, CampoID, CStr(idPropietario))
                        drSelect(sCampoIdMarcadorValor & idMarcador) = valorRegistro
                        drSelect(sCampoObservaciones & idMarcador) = observaciones
                    Next
                    PintaGrid()
                End If
            Catch ex As Exception
                ControlErrores.Log(ex, myFormulario)
            End Try
        End Sub

        ''' <summary>
        ''' Repaints after sorting or column changes, so colours follow the current cell values.
        ''' </summary>
        Private Sub grid_Changed(ByVal sender As Object, ByVal e As EventArgs)
            PintaGrid()
        End Sub

        ''' <summary>
        ''' Sets, or clears when idMarcadorValor is Nothing, the marker value on the rows of every
        ''' selected cell. It saves once at the end. Observations are not changed, and a marker
        ''' without a loaded mark table raises an exception, which is logged.
        ''' </summary>
        Public Sub MarcarLineasSeleccionadas(ByVal idMarcador As Object, ByVal idMarcadorValor As Object)
            Try
                Dim idPropietario As Integer
                Dim myRowSelect As DataRow
                Dim myGrid As DataGridView = myFormulario.GridPrincipal
                Dim fuente As DataTable = myGrid.DataSource

                ' With no selected cells, nothing is changed or saved.
                If myGrid.SelectedCells.Count > 0 Then
                    For Each dgvcell As DataGridViewCell In myGrid.SelectedCells
                        ' Several selected cells in one row repeat the work for the same owner.
                        ' After the first pass the mark row exists, so later passes only update
                        ' it.
                        myRowSelect = CType(dgvcell.OwningRow.DataBoundItem, DataRowView).Row
                        idPropietario = CInt(myRowSelect.Item(CampoID))

                        ' Buscamos el registro
                        myRowSelect = Datos.CompruebaValorRegistro(myListDataTableMarcas(CInt(idMarcador)), sCampoIdPropietario & CInt(idMarcador), CStr(idPropietario))
                        ' Clearing is signalled here by Nothing, whereas grid_CellEndEdit checks
                        ' for DBNull.
                        If idMarcadorValor IsNot Nothing Then
                            If myRowSelect IsNot Nothing Then
                                myRowSelect(sCampoIdMarcadorValor & CInt(idMarcador)) = idMarcadorValor
                            Else
                                myRowSelect = myListDataTableMarcas(CInt(idMarcador)).NewRow
                                myRowSelect(sCampoIdMarcadorValor & CInt(idMarcador)) = idMarcadorValor
                                myRowSelect(sCampoIdPropietario & CInt(idMarcador)) = idPropietario
                                myListDataTableMarcas(CInt(idMarcador)).Rows.Add(myRowSelect)
                            End If
                        Else
                            If myRowSelect IsNot Nothing Then
                                myRowSelect.Delete()
                            End If
                        End If

                        ' Hacemos lo mismo con las otras líneas seleccionadas
                        For Each drSelect As DataRow In Datos.CompruebaValorRegistros(fuente, CampoID, CStr(idPropietario))
                            ' DBNull is written when the value is cleared, so the combo falls back
                            ' to "Sin Asignar".
                            drSelect(sCampoIdMarcadorValor & CInt(idMarcador)) = If(idMarcadorValor IsNot Nothing, idMarcadorValor, DBNull.Value)
                        Next
                    Next
                    GuardarDatos(CInt(idMarcador))
                    PintaGrid()
                End If
            Catch ex As Exception
                ControlErrores.Log(ex, myFormulario)
            End Try
        End Sub

        ''' <summary>
        ''' Colours each observation cell with the Color of its selected marker value, or white when
        ''' none is selected.
        ''' </summary>
        Private Sub PintaGrid()
            Try
                Dim myGrid As DataGridView = CType(myFormulario.GridPrincipal, DataGridView)
                ' The grid has no DataSource while MostrarColumnas rebuilds it, so painting is
                ' skipped then.
                If myGrid.DataSource Is Nothing Then Exit Sub

                Dim myRowMarcador As DataRow
                Dim dtMarcadores As DataTable
                Dim idMarcadorValor As Object
                Dim colorMarcador As Color

                ' All marker values are loaded once per call, without a marker filter, and looked
                ' up per cell.
                dtMarcadores = Datos.Select("up_mc_MarcadorValor_Select")

                For Each dgvr As DataGridViewRow In myGrid.Rows
                    For Each idMarcador As Integer In myListIdsMarcadoresActivos.Keys
                        ' Cells are addressed by column name. An active marker whose columns are
                        ' not in the grid raises an exception, which is logged and leaves the
                        ' remaining rows unpainted.
                        idMarcadorValor = dgvr.Cells(sColumnaValor & idMarcador).Value
                        If Not Datos.IsNullOrNothing(idMarcadorValor) Then
                            myRowMarcador = Datos.CompruebaValorRegistro(dtMarcadores, "IdMarcadorValor", CStr(idMarcadorValor))
                            ' Color is read as a 32-bit ARGB integer. For example, -65536
                            ' (0xFFFF0000) gives opaque red.
                            colorMarcador = Color.FromArgb(CInt(myRowMarcador.Item("Color")))
                            dgvr.Cells(sColumnaObservacion & idMarcador).Style.BackColor = colorMarcador
                        Else
                            dgvr.Cells(sColumnaObservacion & idMarcador).Style.BackColor = Color.White
                        End If
                    Next
                Next
            Catch ex As Exception
                ControlErrores.Log(ex, myFormulario)
            End Try
        End Sub

    End Class
End Class
End Namespace
