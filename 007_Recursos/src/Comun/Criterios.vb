' Lets a search form tag each listed record with a value of a chosen marker, shows those tags as
' two extra editable grid columns, and saves them through stored procedures.
' CargaMenuMostrarMarcador must run first: it stores the form and builds one checkable menu entry
' per marker. Checking an entry sets the active marker id and the default filter string. Then
' OcultarColumnas drops the previous marker's columns and MostrarColumnas merges the new marker's
' mark table into the grid's DataTable. Cell edits and MarcarLineasSeleccionadas change that
' shared mark table, persist it through GuardarDatos and recolour rows with PintaGrid.
Imports System.ComponentModel

Namespace Comun

    ''' <summary>
    ''' Holds no members of its own and only contains InformacionCriterios.
    ''' </summary>
    Public Class Criterios

        ''' <summary>
        ''' InformacionCriterios gestiona el marcador de criterios de un formulario de búsqueda.
        ''' </summary>
        <ToolboxItem(False)> _
        Public Class InformacionCriterios
            Inherits System.ComponentModel.Component


            ''' <summary>
            ''' Only stored and returned through ModuloActivo; none of the methods below check it
            ''' before building menus or columns.
            ''' </summary>
            Private bModuloActivo As Boolean = False
            Private iIdTipoPropietario As Integer               ' Contiene el IdTipoPropietario del que actúa el formulario

            ''' <summary>
            ''' Must name a column of the grid's DataTable: it is the join key with the mark table's
            ''' owner column and the lookup key when edits are synchronised.
            ''' </summary>
            Private sCampoID As String
            Const iIdTipoMarcador As Integer = 2
            ''' <summary>
            ''' Serves both as the text of the top menu that is searched for and as the suffix
            ''' appended to every mark-table column, so changing it affects the menu match and the
            ''' merged column names together.
            ''' </summary>
            Const sNombreMarcador As String = "Criterios"

            ''' <summary>
            ''' Filled from the marker's default filter when a marker is checked and emptied when it
            ''' is unchecked.
            ''' </summary>
            Private sCadenaValoresFiltro As String
            Private sParametroFiltro As String = "@IdsValorCriterios"

            ''' <summary>
            ''' Zero means no marker is shown; MostrarColumnas does nothing while it is not
            ''' positive.
            ''' </summary>
            Private iIdMarcadorActivo As Integer = 0


            ''' <summary>
            ''' Assigned only in CargaMenuMostrarMarcador; every other method reads the grid through
            ''' it, so that call has to come first.
            ''' </summary>
            Private myFormulario As ControlUX.GalvaraFormBusqueda
            ''' <summary>
            ''' Shared state: MostrarColumnas loads it and renames its columns, the edit paths add,
            ''' change or delete its rows, GuardarDatos sends its pending changes and
            ''' OcultarColumnas uses its column names to strip the merged columns.
            ''' </summary>
            Private myDataTableMarcas As DataTable              ' datos del marcador con valor del marcador activo

            ''' <summary>
            ''' These names already carry the "Criterios" suffix because MostrarColumnas appends
            ''' sNombreMarcador to each mark-table column, e.g. IdMarcadorValor becomes
            ''' IdMarcadorValorCriterios, and the merged grid table uses the same names.
            ''' </summary>
            Private sIdMarcadorValor As String = "IdMarcadorValorCriterios"    '  Id del MarcadorValor en cuestión
            Private sIdPropietario As String = "IdPropietarioCriterios"        '  Valor por el que se identifica
            Private sObservaciones As String = "ObservacionesCriterios"        '  Posibles observaciones
            Private sIdMarca As String = "IdMarcaCriterios"
            Private sColor As String = "ColorCriterios"


            ' #########################
            ' ## PROPIEDADES PÚBLICAS
            ' #########################

            ''' <summary>
            ''' Obtiene o establece si en este formulario está activo el módulo (se necesita un registro en la tabla de propietarios).
            ''' </summary>
            <Browsable(True)> _
            <Description("Obtiene o establece si en este formulario está activo el módulo (se necesita un registro en la tabla de propietarios).")> _
            <DefaultValue(False)> _
            <Category("Varios (módulo de Criterios)")> _
            Public Property ModuloActivo() As Boolean
                Get
                    Return bModuloActivo
                End Get
                Set(ByVal value As Boolean)
                    bModuloActivo = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene o establece el IdTipoPropietario de este formulario.
            ''' </summary>
            <Browsable(True)> _
            <Description("Obtiene o establece el IdTipoPropietario de este formulario.")> _
            <DefaultValue(0)> _
            <Category("Varios (módulo de Criterios)")> _
            Public Property IdTipoPropietario() As Integer
                Get
                    Return iIdTipoPropietario
                End Get
                Set(ByVal value As Integer)
                    iIdTipoPropietario = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene el IdTipoMarcador de este formulario.
            ''' </summary>
            <Browsable(False)> _
            <Description("Obtiene el IdTipoMarcador de este formulario.")> _
            <DefaultValue(1)> _
            <Category("Varios (módulo de Criterios)")> _
            Public ReadOnly Property IdTipoMarcador() As Integer
                Get
                    Return iIdTipoMarcador
                End Get
            End Property

            ''' <summary>
            ''' Obtiene el nombre del marcador de este formulario.
            ''' </summary>
            <Browsable(False)> _
            <Description("Obtiene el nombre del marcador de este formulario.")> _
            <DefaultValue(1)> _
            <Category("Varios (módulo de Criterios)")> _
            Public ReadOnly Property NombreMarcador() As String
                Get
                    Return sNombreMarcador
                End Get
            End Property

            ''' <summary>
            ''' Obtiene o establece la cadena de valores por la que se filtrará el formulario de busqueda.
            ''' </summary>
            <Browsable(False)> _
            <Description("Obtiene o establece la cadena de valores por la que se filtrará el formulario de busqueda.")> _
            <DefaultValue("")> _
            <Category("Varios (módulo de Criterios)")> _
            Public Property CadenaValoresFiltro() As String
                Get
                    Return sCadenaValoresFiltro
                End Get
                Set(ByVal value As String)
                    sCadenaValoresFiltro = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene el nombre del parámetro de filtrado para el marcador.
            ''' </summary>
            <Browsable(False)> _
            <Description("Obtiene el nombre del parámetro de filtrado para el marcador.")> _
            <DefaultValue("")> _
            <Category("Varios (módulo de Criterios)")> _
            Public ReadOnly Property ParametroFiltro() As String
                Get
                    Return sParametroFiltro
                End Get
            End Property


            ''' <summary>
            ''' Obtiene o establece el nombre del campo ID de la tabla/procedimiento que rellena el grid.
            ''' </summary>
            <Browsable(True)> _
            <Description("Obtiene o establece el nombre del campo ID de la tabla/procedimiento que rellena el grid.")> _
            <DefaultValue("")> _
            <Category("Varios (módulo de Criterios)")> _
            Public Property CampoID() As String
                Get
                    Return sCampoID
                End Get
                Set(ByVal value As String)
                    sCampoID = value
                End Set
            End Property


            ''' <summary>
            ''' Obtiene el Id del criterio actualmente activo (visualizado).
            ''' </summary>
            <Browsable(False)> _
            <Description("Obtiene el Id del criterio actualmente activo (visualizado).")> _
            <DefaultValue(0)> _
            <Category("Varios (módulo de Criterios)")> _
            Public ReadOnly Property IdMarcadorActivo() As Integer
                Get
                    Return iIdMarcadorActivo
                End Get
            End Property

            ''' <summary>
            ''' Only the key is kept and the string half is discarded; unlike the menu handler,
            ''' setting this neither refreshes the filter nor the columns.
            ''' </summary>
            Public WriteOnly Property MarcadorActivo() As KeyValuePair(Of Integer, String)
                Set(ByVal value As KeyValuePair(Of Integer, String))
                    Me.iIdMarcadorActivo = value.Key
                End Set
            End Property

            ' #########################
            ' ## MÉTODOS PUBLICOS
            ' #########################


            ''' <summary>
            ''' Coloca el check en el menu del marcador en concreto
            ''' </summary>
            Public Sub CargaMenuMostrarMarcador(ByRef form As ControlUX.GalvaraFormBusqueda)

                ' Stays Nothing when no top menu has the marker name, and then the whole menu
                ' setup is skipped.
                Dim uxMenu As ToolStripMenuItem = Nothing
                Dim uxMenuMostrar, uxMenuItem As ToolStripMenuItem
                Dim oParam As New Datos.GestorParametros
                Dim dtMarcador As DataTable
                Dim oRow As DataRow

                Try
                    Me.myFormulario = form
                    ' Obtenemos el menú "Criterios"
                    For Each uxMenuTmp As ToolStripMenuItem In myFormulario.MenuStrip.Items
                        ' Matching is on the visible text; if several items share it, the last one
                        ' wins.
                        If uxMenuTmp.Text = Me.sNombreMarcador Then
                            uxMenu = uxMenuTmp
                        End If
                    Next

                    If Not uxMenu Is Nothing Then

                        ' Obtenemos el submenu "Mostar criterios"
                        uxMenuMostrar = uxMenu.DropDownItems("Mostrar " & LCase(Me.sNombreMarcador))

                        ' The submenu is created on the first call; later calls reuse it and clear
                        ' its children, so repeated calls do not duplicate the marker entries.
                        If uxMenuMostrar Is Nothing Then
                            uxMenuMostrar = uxMenu.DropDownItems.Add("Mostrar " & LCase(Me.sNombreMarcador))
                            ' The Name is set so that the lookup by key finds this submenu on the
                            ' next call.
                            uxMenuMostrar.Name = "Mostrar " & LCase(Me.sNombreMarcador)
                        Else
                            uxMenuMostrar.DropDownItems.Clear()
                        End If

                        ' The image comes from the shared resource manager and is cast to Image.
                        uxMenuMostrar.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("DerechaNaranja16"), Image)

                        'obtiene las opciones de Mostrar criterios    por cada propietario
                        oParam.Add("@IdTipoMarcador", Me.iIdTipoMarcador)
                        oParam.Add("@IdTipoPropietario", Me.iIdTipoPropietario)
                        ' Each returned row becomes one menu entry, using its Nombre and
                        ' IdMarcador columns.
                        dtMarcador = Datos.Select("up_mc_Marcador_Select", oParam)

                        If Not dtMarcador Is Nothing Then
                            For Each oRow In dtMarcador.Rows
                                uxMenuItem = uxMenuMostrar.DropDownItems.Add(CStr(oRow("Nombre")))
                                ' Clicking toggles the check; keeping only one entry checked is
                                ' left to the handler.
                                uxMenuItem.CheckOnClick = True
                                ' The handler reads IdMarcador back from Tag as an Integer.
                                uxMenuItem.Tag = oRow("IdMarcador")

                                ' Attached once for each new item; the old items were cleared, so
                                ' no item carries two subscriptions.
                                AddHandler uxMenuItem.CheckedChanged, AddressOf MenuSeleccionMarcador_CheckedChanged

                            Next
                        End If
                    End If

                Catch ex As Exception
                    ' Failures are logged against the form and not rethrown, so the menu may end
                    ' up partly filled.
                    ControlErrores.Log(ex, form)
                End Try
            End Sub



            ''' <summary>
            ''' Switches the active marker: a checked entry makes it the only checked one, loads its
            ''' default filter and rebuilds the columns, while an unchecked entry clears everything.
            ''' </summary>
            Private Sub MenuSeleccionMarcador_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

                Try
                    Dim uxMenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

                    If uxMenuItem.Checked Then
                        ' Si se ha señalado el marcador automáticamente se desselecciona el resto
                        For Each muxMenuItemHermano As ToolStripMenuItem In CType(uxMenuItem.OwnerItem, ToolStripMenuItem).DropDownItems
                            If muxMenuItemHermano IsNot uxMenuItem Then
                                ' The handler is detached while siblings are unchecked; otherwise
                                ' their CheckedChanged would run the else branch, reset the active
                                ' id to 0 and remove the columns just being shown.
                                RemoveHandler muxMenuItemHermano.CheckedChanged, AddressOf MenuSeleccionMarcador_CheckedChanged
                                muxMenuItemHermano.Checked = False
                                AddHandler muxMenuItemHermano.CheckedChanged, AddressOf MenuSeleccionMarcador_CheckedChanged
                            End If
                        Next

                        ' The Tag was filled from IdMarcador in CargaMenuMostrarMarcador.
                        iIdMarcadorActivo = CType(uxMenuItem.Tag, Integer)

                        Dim myDtFiltroMarcador As DataTable = Datos.Select("up_mc_Marcador_FiltroPorDefecto_Select", "@IdMarcador", iIdMarcadorActivo)
                        ' The filter is the CadenaIdsFiltro of the first returned row; with no
                        ' rows the filter is empty.
                        If myDtFiltroMarcador.Rows.Count > 0 Then
                            CadenaValoresFiltro = myDtFiltroMarcador.Rows(0).Item("CadenaIdsFiltro").ToString
                        Else
                            CadenaValoresFiltro = String.Empty
                        End If

                        ' Order matters: OcultarColumnas must run while myDataTableMarcas still
                        ' holds the previous marker's columns, because MostrarColumnas then
                        ' replaces that table.
                        OcultarColumnas()
                        MostrarColumnas()
                    Else
                        ' Unchecking the only checked entry leaves no marker: both the id and the
                        ' filter are reset and only the removal step runs.
                        iIdMarcadorActivo = 0
                        CadenaValoresFiltro = String.Empty
                        OcultarColumnas()
                    End If

                Catch ex As Exception
                    ControlErrores.Log(ex, myFormulario)
                End Try

            End Sub


            ''' <summary>
            ''' Al filtrar se carga la columna de Marcador
            ''' </summary>
            Public Sub MostrarColumnas()

                Try
                    Dim uxGridBusqueda As DataGridView = myFormulario.GridPrincipal
                    Dim dtDatosMarcador, dt As DataTable
                    Dim uxcolumnMarcador As New DataGridViewComboBoxColumn
                    Dim uxColumnObservaciones As New DataGridViewTextBoxColumn

                    ' The grid's DataSource is read as a DataTable; the new columns are merged
                    ' into this same table and rebound.
                    dt = uxGridBusqueda.DataSource

                    ' Nothing happens without an active marker or when the grid has no data yet.
                    If iIdMarcadorActivo > 0 AndAlso Not dt Is Nothing Then
                        ' Se obtienen los valores posibles del marcador, la definicion, color ...
                        dtDatosMarcador = Datos.Select("up_mc_MarcadorValor_Select", "@IdMarcador", iIdMarcadorActivo)

                        ' A "Sin Asignar" row is put at index 0 with an empty IdMarcadorValor, so
                        ' cells without a mark still map to a combo item and choosing it sends
                        ' grid_CellEndEdit into its delete branch.
                        Dim uxrowOpcion As DataRow = dtDatosMarcador.NewRow()
                        uxrowOpcion("Nombre") = "Sin Asignar"
                        dtDatosMarcador.Rows.InsertAt(uxrowOpcion, 0)

                        ' Binds to the merged column named like IdMarcadorValorCriterios, which
                        ' exists only after the join below.
                        uxcolumnMarcador.DataPropertyName = Me.sIdMarcadorValor
                        uxcolumnMarcador.DisplayMember = "Nombre"
                        uxcolumnMarcador.ValueMember = "IdMarcadorValor"
                        uxcolumnMarcador.DataSource = dtDatosMarcador
                        ' These column names are how OcultarColumnas and PintaGrid find the two
                        ' columns again.
                        uxcolumnMarcador.Name = "uxColumnCriterios"
                        uxcolumnMarcador.HeaderText = Me.sNombreMarcador
                        uxcolumnMarcador.ReadOnly = False

                        uxcolumnMarcador.Width = 100
                        uxcolumnMarcador.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                        uxcolumnMarcador.Resizable = DataGridViewTriState.True

                        uxColumnObservaciones.DataPropertyName = Me.sObservaciones
                        uxColumnObservaciones.Name = "uxColumnObservacionCriterios"
                        uxColumnObservaciones.HeaderText = "Observacion"
                        uxColumnObservaciones.ReadOnly = False

                        uxColumnObservaciones.Width = 100
                        uxColumnObservaciones.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                        uxColumnObservaciones.Resizable = DataGridViewTriState.True
                        ' The mark table for this marker must have IdMarcadorValor, IdPropietario,
                        ' Observaciones and IdMarca columns, because after suffixing they have to
                        ' match the field names above.
                        Me.myDataTableMarcas = Datos.Select("up_mc_Marca_Select", "@IdMarcador", iIdMarcadorActivo)


                        If Not Me.myDataTableMarcas Is Nothing Then
                            For Each uxcolumn As DataColumn In Me.myDataTableMarcas.Columns
                                ' e.g. IdPropietario becomes IdPropietarioCriterios, which equals
                                ' sIdPropietario and is the column used for the join.
                                uxcolumn.ColumnName &= Me.sNombreMarcador
                            Next

                            ' Se quitan los manejadores por si acaso       
                            ' Quitar el evento sorted ralentiza la ordenacion
                            RemoveHandler uxGridBusqueda.Sorted, AddressOf grid_Changed
                            ' Detached before rebinding so that the column removals and additions
                            ' below do not each trigger PintaGrid, and so that re-adding them
                            ' later does not double the subscriptions.
                            RemoveHandler uxGridBusqueda.ColumnAdded, AddressOf grid_Changed
                            RemoveHandler uxGridBusqueda.ColumnRemoved, AddressOf grid_Changed

                            ' The grid is unbound before the DataTable gains columns, and then
                            ' rebound with CargaGrid.
                            uxGridBusqueda.DataSource = Nothing

                            ' Se unen las tablas y se meten los datos
                            ControlUX.UnirColumnasTablasManteniendoTipos(dt, myDataTableMarcas, Me.sCampoID, Me.sIdPropietario)

                            ' Se quita temporalmente el readonly por si estuviera puesto y se pone las columnas como readonly (para que solo sean editable la observacion y la columna de marcador 22.07.09
                            If uxGridBusqueda.ReadOnly = True Then
                                ' The grid stays editable overall, but all existing columns become
                                ' read-only, so only the two columns inserted next can be edited;
                                ' an already editable grid is left as it was.
                                uxGridBusqueda.ReadOnly = False
                                For Each uxcolumna As DataGridViewColumn In uxGridBusqueda.Columns
                                    uxcolumna.ReadOnly = True
                                Next
                            End If
                            ' The marker combo goes first and the observation column second, in
                            ' front of the search's own columns.
                            uxGridBusqueda.Columns.Insert(0, uxcolumnMarcador)
                            uxGridBusqueda.Columns.Insert(1, uxColumnObservaciones)
                            ControlUX.CargaGrid(dt, uxGridBusqueda)

                            ' OcultarColumnas detaches this handler, and the menu handler always
                            ' calls it before this method, so normally only one subscription
                            ' exists.
                            AddHandler uxGridBusqueda.CellEndEdit, AddressOf grid_CellEndEdit

                            ' Quitar el evento sorted ralentiza la ordenacion
                            AddHandler uxGridBusqueda.Sorted, AddressOf grid_Changed
                            ' Reattached so that later sorting or column changes repaint the
                            ' colours, which the grid does not keep on its own.
                            AddHandler uxGridBusqueda.ColumnAdded, AddressOf grid_Changed
                            AddHandler uxGridBusqueda.ColumnRemoved, AddressOf grid_Changed


                        End If

                        ' Se actualiza el grid 
                        PintaGrid()
                    End If

                Catch ex As Exception
                    ControlErrores.Log(ex, myFormulario)
                End Try

            End Sub

            ''' <summary>
            ''' Actualiza los valores cambiados a la tabla
            ''' </summary>
            Private Sub GuardarDatos()

                ' Wraps the shared mark table, so whatever rows the edit paths added, changed or
                ' deleted are what gets sent.
                Dim oGestorDt As New Datos.GestorEnlaces(Me.myDataTableMarcas)

                Try

                    With oGestorDt
                        ' Separate insert, update and delete procedures are given so that each
                        ' kind of row change can be sent with its own one.
                        .ProcedimientoInsert = "up_mc_Marca_Insert"
                        .ProcedimientoUpdate = "up_mc_Marca_Update"
                        .ProcedimientoDelete = "up_mc_Marca_Delete"

                        ' Each mark-table column is paired with the parameter of the same meaning;
                        ' the names have to match the suffixed columns.
                        .Add(Me.sIdMarca, "@IdMarca", True)
                        .Add(Me.sIdMarcadorValor, "@IdMarcadorValor")
                        .Add(Me.sIdPropietario, "@IdPropietario")
                        .Add(Me.sObservaciones, "@Observaciones")

                        ' Every call also sends the global IdIdentidad as @IdIdentidad.
                        .ParametrosExtra.Add("@IdIdentidad", Declaraciones.GLOBAL_IdIdentidad)

                        .Actualiza()
                    End With
                Catch ex As Exception
                    ControlErrores.Log(ex, Me.myFormulario)

                End Try
            End Sub

            ''' <summary>
            ''' Oculta las columnas del criterio al pasar a otro marcador
            ''' </summary>
            Public Sub OcultarColumnas()
                Try
                    Dim uxGridBusqueda As DataGridView = myFormulario.GridPrincipal

                    ' Acts only when the marker column exists, so calling it twice or before any
                    ' marker was shown does nothing.
                    If uxGridBusqueda.Columns("uxColumnCriterios") IsNot Nothing Then
                        uxGridBusqueda.Columns.Remove(uxGridBusqueda.Columns("uxColumnCriterios"))
                        ' The observation column is assumed to exist whenever the marker column
                        ' does, as MostrarColumnas always inserts both.
                        uxGridBusqueda.Columns.Remove(uxGridBusqueda.Columns("uxColumnObservacionCriterios"))

                        ' Se quitan los datos del datasource
                        Dim dt As DataTable = uxGridBusqueda.DataSource
                        ' Every DataTable column whose name matches a suffixed mark-table column
                        ' is removed, which strips the merged columns and keeps the search's own
                        ' ones.
                        For Each uxcolumn As DataColumn In myDataTableMarcas.Columns
                            If dt.Columns(uxcolumn.ColumnName) IsNot Nothing Then
                                dt.Columns.Remove(uxcolumn.ColumnName)
                            End If
                        Next

                        ' AcceptChanges drops the pending row states left by the merge and by
                        ' edits on the grid's table.
                        dt.AcceptChanges()
                        ' Detached here so that the next MostrarColumnas can attach it again
                        ' without doubling it.
                        RemoveHandler uxGridBusqueda.CellEndEdit, AddressOf grid_CellEndEdit
                    End If
                Catch ex As Exception
                    ControlErrores.Log(ex, myFormulario)
                End Try
            End Sub

            ''' <summary>
            ''' Actualiza el valor cambiado en la tabla y en el datatable de marcadorvalores
            ''' </summary>
            Private Sub grid_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
                ' Runs when a cell edit ends; it mirrors the edited row into the mark table, saves
                ' it and copies the values to every grid row of the same owner.
                Try
                    Dim uxDt As DataTable = myFormulario.GridPrincipal.DataSource
                    ' The values are read from the bound DataRow, which already holds the value
                    ' just edited.
                    Dim uxFilaDt As DataRow = CType(myFormulario.GridPrincipal.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
                    Dim sIdPropietario As Object = uxFilaDt.Item(Me.sCampoID)
                    ' DBNull here means "Sin Asignar" was chosen.
                    Dim Valor As Object = uxFilaDt.Item(Me.sIdMarcadorValor)
                    ' A missing observation is saved as an empty string.
                    Dim sObservacion As Object = Datos.IsNullOrNothing(uxFilaDt.Item(Me.sObservaciones), String.Empty)

                    ' Looks up the existing mark of this owner by the suffixed owner column.
                    Dim uxDataRow As DataRow = Datos.CompruebaValorRegistro(myDataTableMarcas, Me.sIdPropietario, CStr(sIdPropietario))

                    ' Actualiza el datatable
                    If Not Valor Is DBNull.Value Then
                        If Not uxDataRow Is Nothing Then
                            ' An existing mark is updated in place, so its IdMarca stays the same
                            ' and GuardarDatos treats it as a change.
                            uxDataRow(Me.sIdMarcadorValor) = CInt(Valor)
                            uxDataRow(Me.sObservaciones) = CStr(sObservacion)
                        Else
                            ' With no mark yet, a new row is added and GuardarDatos treats it as
                            ' an insert.
                            uxDataRow = myDataTableMarcas.NewRow
                            uxDataRow(Me.sIdMarcadorValor) = CInt(Valor)
                            uxDataRow(Me.sIdPropietario) = CInt(sIdPropietario)
                            uxDataRow(Me.sObservaciones) = CStr(sObservacion)

                            myDataTableMarcas.Rows.Add(uxDataRow)
                        End If
                    Else
                        If Not uxDataRow Is Nothing Then
                            ' Clearing the marker deletes the whole mark row, so its observation
                            ' is lost even if it was just typed.
                            uxDataRow.Delete()
                        End If
                    End If

                    ' Actualiza la base de datos
                    GuardarDatos()

                    ' Sincroniza con el datasource
                    For Each uxRow As DataRow In Datos.CompruebaValorRegistros(uxDt, Me.sCampoID, CStr(sIdPropietario))
                        ' Every grid row with the same owner id gets the same values, e.g. if
                        ' owner 7 is listed three times all three rows show the new mark.
                        uxRow(Me.sIdMarcadorValor) = Valor
                        uxRow(Me.sObservaciones) = sObservacion
                    Next

                    ' Se fuerza el repintado del grid
                    PintaGrid()
                Catch ex As Exception
                    ControlErrores.Log(ex, myFormulario)
                End Try
            End Sub


            ''' <summary>
            ''' Repaints after sorting or column changes, since these events rebuild or reorder the
            ''' grid rows and their cell styles.
            ''' </summary>
            Private Sub grid_Changed(ByVal sender As Object, ByVal e As System.EventArgs)

                ' Se fuerza el repintado del grid
                PintaGrid()

            End Sub


            ''' <summary>
            ''' Metodo para cuando se pulsa Marcar. O marca de un color o quita el color del el/los registros seleccionados
            ''' </summary>
            ''' <param name="valor">Valor del marcador que se asigna, o Nothing para quitarlo</param>
            Public Sub MarcarLineasSeleccionadas(ByVal valor As Object)
                Try
                    Dim uxRow As DataRow

                    Dim IdPropietario As Integer
                    Dim uxGridBusqueda As DataGridView = myFormulario.GridPrincipal
                    Dim uxDataTable As DataTable = uxGridBusqueda.DataSource

                    ' Nothing is changed or saved when no cells are selected.
                    If uxGridBusqueda.SelectedCells.Count > 0 Then

                        ' It goes by selected cells, not rows, so a row with several selected
                        ' cells is processed several times, each time with the same result.
                        For Each uxCell As DataGridViewCell In uxGridBusqueda.SelectedCells

                            uxRow = CType(uxCell.OwningRow.DataBoundItem, DataRowView).Row
                            ' The owner id is read from CampoID and must be convertible to
                            ' Integer.
                            IdPropietario = CInt(uxRow.Item(Me.sCampoID))

                            'Actualiza el datatable de marcadorvalores
                            Dim dr As DataRow = Datos.CompruebaValorRegistro(myDataTableMarcas, Me.sIdPropietario, CStr(IdPropietario))

                            ' A value of Nothing means removing the mark; any other value sets or
                            ' creates it.
                            If Not valor Is Nothing Then
                                If Not dr Is Nothing Then
                                    ' Only the marker value changes here; existing observations
                                    ' are kept, and new rows get none.
                                    dr.Item(Me.sIdMarcadorValor) = valor
                                Else
                                    dr = myDataTableMarcas.NewRow
                                    dr.Item(Me.sIdMarcadorValor) = valor
                                    dr.Item(Me.sIdPropietario) = IdPropietario
                                    myDataTableMarcas.Rows.Add(dr)
                                End If
                            ElseIf Not dr Is Nothing Then
                                ' Removing the mark deletes the row, observation included.
                                dr.Delete()
                            End If

                            'Actualiza el datasource
                            For Each r As DataRow In Datos.CompruebaValorRegistros(uxDataTable, Me.sCampoID, CStr(IdPropietario))
                                ' Nothing becomes DBNull so the combo shows "Sin Asignar".
                                r.Item(Me.sIdMarcadorValor) = If(valor IsNot Nothing, valor, DBNull.Value)
                            Next

                        Next

                        'Actualiza la base de datos
                        GuardarDatos()

                        ' Se pide el repintado del grid
                        PintaGrid()
                    End If

                Catch ex As Exception
                    ControlErrores.Log(ex, myFormulario)
                End Try
            End Sub


            ''' <summary>
            ''' Pinta las celdas del grid con los colores de los valores de marcador de la tabla.
            ''' </summary>
            Private Sub PintaGrid()

                Try

                    Dim uxGridBusqueda As DataGridView = myFormulario.GridPrincipal

                    ' Exits when the marker columns are not shown, which is also the case during
                    ' rebinding.
                    If uxGridBusqueda.DataSource Is Nothing OrElse uxGridBusqueda.Columns("uxColumnCriterios") Is Nothing OrElse uxGridBusqueda.Columns("uxColumnObservacionCriterios") Is Nothing Then Exit Sub

                    Dim uxColor As Color
                    ' Called without parameters, unlike in MostrarColumnas; each marker value is
                    ' then looked up in this result by IdMarcadorValor.
                    Dim dtValoresMarcadores As DataTable = Datos.Select("up_mc_MarcadorValor_Select")


                    For Each uxFila As DataGridViewRow In uxGridBusqueda.Rows
                        Dim uxValor As Object = uxFila.Cells("uxColumnCriterios").Value
                        ' Cells without a mark, including "Sin Asignar", get a white background.
                        If Not Datos.IsNullOrNothing(uxValor) Then

                            Dim uxDataRow As DataRow = Datos.CompruebaValorRegistro(dtValoresMarcadores, "IdMarcadorValor", CStr(uxValor))
                            ' Color is stored as an integer ARGB value, e.g. -65536 gives opaque
                            ' red.
                            uxColor = Color.FromArgb(CInt(uxDataRow("Color")))
                            ' Only the observation cell is coloured, not the combo cell.
                            uxFila.Cells("uxColumnObservacionCriterios").Style.BackColor = uxColor

                        Else
                            uxFila.Cells("uxColumnObservacionCriterios").Style.BackColor = Color.White
                        End If
                    Next

                Catch ex As Exception
                    ControlErrores.Log(ex, myFormulario)
                End Try
            End Sub


        End Class
    End Class
End Namespace
