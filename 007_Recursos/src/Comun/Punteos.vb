' Adds a "Punteos" marker feature to a search form. The marker menu is filled from the database.
' Checking one marker sets it as the single active one, and two editable columns (value combo and
' observation) are inserted into the form's main grid, bound to the per-owner mark rows of that
' marker. Edits, whether made cell by cell or applied to the selection, go into a shared mark
' table, are saved through stored procedures, are copied to every grid row of the same owner, and
' the observation cells are then repainted in the value's colour. The shared state is
' myFormulario, iIdMarcadorActivo and myDataTableMarcas. CargaMenuMostrarMarcador must run first,
' because it is the only place myFormulario is assigned.
Namespace Comun
''' <summary>
''' Outer class that only groups the nested Informacion component.
''' </summary>
Public Class Punteos

    ''' <summary>
    ''' Kept out of the designer toolbox. It is a Component, so a form can still hold it as a field
    ''' and set its browsable properties.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(False)> _
    Public Class Informacion
        Inherits System.ComponentModel.Component
        Private Const iIdTipoMarcador As Integer = 1
        ''' <summary>
        ''' Used in four ways: as the top-level menu text to search for, lowercased in the "Mostrar
        ''' punteos" submenu name, as the header of the value column, and as the suffix appended to
        ''' every column loaded from up_mc_Marca_Select.
        ''' </summary>
        Private Const sNombreMarcador As String = "Punteos"
        Private sParametroFiltro As String = "@IdsValorPunteos"
        Private iIdMarcadorActivo As Integer = 0
        Private myFormulario As ControlUX.GalvaraFormBusqueda
        ''' <summary>
        ''' Mark rows of the active marker. They are loaded in MostrarColumnas, edited by
        ''' grid_CellEndEdit and MarcarLineasSeleccionadas, and saved by GuardarDatos. Its column
        ''' names also tell OcultarColumnas which columns to strip from the grid table.
        ''' </summary>
        Private myDataTableMarcas As DataTable
        ''' <summary>
        ''' These names already carry the "Punteos" suffix, so they match the mark table only after
        ''' MostrarColumnas has renamed its columns. For example, IdMarcadorValor becomes
        ''' IdMarcadorValorPunteos.
        ''' </summary>
        Private sIdMarcadorValor As String = "IdMarcadorValorPunteos"
        Private sIdPropietario As String = "IdPropietarioPunteos"
        Private sObservaciones As String = "ObservacionesPunteos"
        Private sIdMarca As String = "IdMarcaPunteos"
        Private sColor As String = "ColorPunteos"



        <System.ComponentModel.Category("Varios (módulo de Punteos)")> _
        <System.ComponentModel.Browsable(True)> _
        <System.ComponentModel.DefaultValue(False)> _
        <System.ComponentModel.Description("Obtiene o establece si en este formulario está activo el módulo (se necesita un registro en la tabla de propietarios).")> _
        Public Property ModuloActivo() As Boolean

        <System.ComponentModel.Category("Varios (módulo de Punteos)")> _
        <System.ComponentModel.DefaultValue(0)> _
        <System.ComponentModel.Browsable(True)> _
        <System.ComponentModel.Description("Obtiene o establece el IdTipoPropietario de este formulario.")> _
        Public Property IdTipoPropietario() As Integer

        ''' <summary>
        ''' Overwritten every time a marker is checked or unchecked: it takes the marker's default
        ''' filter string, or empty when there is none or no marker is active.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
        <System.ComponentModel.Category("Varios (módulo de Punteos)")> _
        <System.ComponentModel.DefaultValue("")> _
        <System.ComponentModel.Description("Obtiene o establece la cadena de valores por la que se filtrará el formulario de busqueda.")> _
        Public Property CadenaValoresFiltro() As String

        ''' <summary>
        ''' Column of the grid table that identifies the owner. Its value is matched against
        ''' sIdPropietario in the mark table, so it must be set before any marker is shown or
        ''' edited.
        ''' </summary>
        <System.ComponentModel.Description("Obtiene o establece el nombre del campo ID de la tabla/procedimiento que rellena el grid.")> _
        <System.ComponentModel.Browsable(True)> _
        <System.ComponentModel.Category("Varios (módulo de Punteos)")> _
        <System.ComponentModel.DefaultValue("")> _
        Public Property CampoID() As String

        <System.ComponentModel.Category("Varios (módulo de Punteos)")> _
        <System.ComponentModel.Browsable(False)> _
        <System.ComponentModel.Description("Obtiene el Id del criterio actualmente activo (visualizado).")> _
        <System.ComponentModel.DefaultValue(0)> _
        Public ReadOnly Property IdMarcadorActivo() As Integer
            Get
                Return iIdMarcadorActivo
            End Get
        End Property

        <System.ComponentModel.Browsable(False)> _
        <System.ComponentModel.Category("Varios (módulo de Punteos)")> _
        <System.ComponentModel.DefaultValue(1)> _
        <System.ComponentModel.Description("Obtiene el IdTipoMarcador de este formulario.")> _
        Public ReadOnly Property IdTipoMarcador() As Integer
            Get
                Return iIdTipoMarcador
            End Get
        End Property

        <System.ComponentModel.DefaultValue(1)> _
        <System.ComponentModel.Category("Varios (módulo de Punteos)")> _
        <System.ComponentModel.Description("Obtiene el nombre del marcador de este formulario.")> _
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property NombreMarcador() As String
            Get
                Return sNombreMarcador
            End Get
        End Property

        <System.ComponentModel.Description("Obtiene el nombre del parámetro de filtrado para el marcador.")> _
        <System.ComponentModel.Category("Varios (módulo de Punteos)")> _
        <System.ComponentModel.DefaultValue("")> _
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property ParametroFiltro() As String
            Get
                Return sParametroFiltro
            End Get
        End Property

        ''' <summary>
        ''' Only the key is stored; the string part is ignored. Setting it changes the active id
        ''' without touching the menu checks or the grid columns.
        ''' </summary>
        Public WriteOnly Property MarcadorActivo() As KeyValuePair(Of Integer, String)
            Set(value As KeyValuePair(Of Integer, String))
                iIdMarcadorActivo = value.Key
            End Set
        End Property

        ''' <summary>
        ''' Finds the top-level menu item whose text equals "Punteos". Under it, the "Mostrar
        ''' punteos" submenu is created or emptied and then refilled with one checkable item per
        ''' marker. If no such top-level item exists, nothing is built.
        ''' </summary>
        Public Sub CargaMenuMostrarMarcador(ByRef form As ControlUX.GalvaraFormBusqueda)
            Dim uxMenuMarcadores As ToolStripMenuItem = Nothing
            Dim MenuMostrarMarcador As ToolStripMenuItem
            Dim uxMenuMostrarMarcador As ToolStripMenuItem
            Dim gp As New Datos.GestorParametros
            Try
                myFormulario = form

                For Each ArrayMenu As ToolStripMenuItem In myFormulario.MenuStrip.Items
                    ' No Exit For, so if several items share the text, the last one wins.
                    If ArrayMenu.Text = sNombreMarcador Then uxMenuMarcadores = ArrayMenu
                Next

                If Not uxMenuMarcadores Is Nothing Then

                    uxMenuMostrarMarcador = CType(uxMenuMarcadores.DropDownItems("Mostrar " & LCase(sNombreMarcador)), ToolStripMenuItem)
                    If uxMenuMostrarMarcador Is Nothing Then
                        uxMenuMostrarMarcador = CType(uxMenuMarcadores.DropDownItems.Add("Mostrar " & LCase(sNombreMarcador)), ToolStripMenuItem)
                        uxMenuMostrarMarcador.Name = "Mostrar " & LCase(sNombreMarcador)
                    Else
                        ' Emptied on reuse so that calling this again does not duplicate the
                        ' marker entries.
                        uxMenuMostrarMarcador.DropDownItems.Clear()
                    End If

                    uxMenuMostrarMarcador.Image = GLOBAL_ResourceManager.GetObject("Derecha16")

                    gp.Add("@IdTipoMarcador", iIdTipoMarcador)
                    gp.Add("@IdTipoPropietario", IdTipoPropietario)

                    Dim dtMarcadorSeleccion As DataTable = Datos.Select("up_mc_Marcador_Select", gp)

                    If Not dtMarcadorSeleccion Is Nothing Then
                        For Each drMarcador As DataRow In dtMarcadorSeleccion.Rows
                            MenuMostrarMarcador = CType(uxMenuMostrarMarcador.DropDownItems.Add(drMarcador("Nombre").ToString), ToolStripMenuItem)
                            MenuMostrarMarcador.CheckOnClick = True
                            MenuMostrarMarcador.Tag = drMarcador("IdMarcador")
                            ' The handler is attached before Checked is set below. Because of
                            ' this, a marker flagged VerAlInicio immediately runs the selection
                            ' logic and shows its columns.
                            AddHandler MenuMostrarMarcador.CheckedChanged, AddressOf MenuSeleccionMarcador_CheckedChanged
                            ' If several rows have VerAlInicio = 1, each check unchecks the
                            ' earlier ones through the handler, so only the last one stays active.
                            If CInt(drMarcador("VerAlInicio")) = 1 Then MenuMostrarMarcador.Checked = True
                        Next
                    End If
                End If
            Catch ex As System.Exception
                Call ControlErrores.Log(ex, form)
            End Try
        End Sub

        ''' <summary>
        ''' Keeps the markers mutually exclusive and switches the grid over. Checking a marker loads
        ''' its default filter and rebuilds the columns. Unchecking one clears the active id and
        ''' filter and removes the columns.
        ''' </summary>
        Private Sub MenuSeleccionMarcador_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                Dim MenuMostrarMarcador As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

                If MenuMostrarMarcador.Checked Then
                    For Each MenuDeMarcadores As ToolStripMenuItem In CType(MenuMostrarMarcador.OwnerItem, ToolStripMenuItem).DropDownItems
                        If Not MenuDeMarcadores Is MenuMostrarMarcador Then
                            ' The handler is detached while siblings are unchecked. Otherwise each
                            ' sibling would run the Else branch, resetting iIdMarcadorActivo to 0
                            ' and hiding the columns in the middle of the switch.
                            RemoveHandler MenuDeMarcadores.CheckedChanged, AddressOf MenuSeleccionMarcador_CheckedChanged
                            MenuDeMarcadores.Checked = False
                            AddHandler MenuDeMarcadores.CheckedChanged, AddressOf MenuSeleccionMarcador_CheckedChanged
                        End If
                    Next
                    ' Tag holds the IdMarcador stored when the menu was built.
                    iIdMarcadorActivo = MenuMostrarMarcador.Tag
                    Dim dtMarcadorFiltroPorDefecto As DataTable = Datos.Select("up_mc_Marcador_FiltroPorDefecto_Select", "@IdMarcador", iIdMarcadorActivo)
                    If dtMarcadorFiltroPorDefecto.Rows.Count > 0 Then
                        CadenaValoresFiltro = dtMarcadorFiltroPorDefecto.Rows(0)("CadenaIdsFiltro").ToString
                    Else
                        CadenaValoresFiltro = String.Empty
                    End If
                    ' Hiding first removes the previous marker's columns and its CellEndEdit
                    ' handler. Without this, MostrarColumnas would insert columns with duplicate
                    ' names and attach the edit handler a second time.
                    OcultarColumnas()
                    MostrarColumnas()
                Else
                    iIdMarcadorActivo = 0
                    CadenaValoresFiltro = String.Empty
                    OcultarColumnas()
                End If
            Catch ex As System.Exception
                Call ControlErrores.Log(ex, myFormulario)
            End Try
        End Sub

        ''' <summary>
        ''' Does nothing unless a marker is active and the grid is bound to a DataTable.
        ''' </summary>
        Public Sub MostrarColumnas()
            Try
                Dim grid As DataGridView = myFormulario.GridPrincipal
                Dim dt As DataTable = grid.DataSource
                If iIdMarcadorActivo > 0 AndAlso Not dt Is Nothing Then
                    Dim columnComboContador As New DataGridViewComboBoxColumn()
                    Dim columnObservaciones As New DataGridViewTextBoxColumn()


                    Dim dtPunteos As DataTable = Datos.Select("up_mc_MarcadorValor_Select", "@IdMarcador", iIdMarcadorActivo)
                    ' The extra first row has no IdMarcadorValor, so grid rows whose value is
                    ' DBNull display "Sin Asignar". Choosing it in the combo writes DBNull back.
                    Dim drTextoPorDefecto As DataRow = dtPunteos.NewRow
                    drTextoPorDefecto("Nombre") = "Sin Asignar"
                    dtPunteos.Rows.InsertAt(drTextoPorDefecto, 0)
                    ' Bound to the suffixed value column that the grid table holds for the mark
                    ' data.
                    columnComboContador.DataPropertyName = sIdMarcadorValor
                    columnComboContador.DisplayMember = "Nombre"
                    columnComboContador.ValueMember = "IdMarcadorValor"
                    columnComboContador.DataSource = dtPunteos
                    columnComboContador.Name = "uxColumnPunteos"
                    columnComboContador.HeaderText = sNombreMarcador
                    columnComboContador.ReadOnly = False
                    columnComboContador.Width = 100
                    columnComboContador.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    columnComboContador.Resizable = System.Windows.Forms.DataGridViewTriState.True

                    columnObservaciones.DataPropertyName = sObservaciones
                    columnObservaciones.Name = "uxColumnObservacionPunteos"
                    columnObservaciones.HeaderText = "Observacion"
                    columnObservaciones.ReadOnly = False
                    columnObservaciones.Width = 100
                    columnObservaciones.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    columnObservaciones.Resizable = System.Windows.Forms.DataGridViewTriState.True

                    myDataTableMarcas = Datos.Select("up_mc_Marca_Select", "@IdMarcador", iIdMarcadorActivo)
                    If Not myDataTableMarcas Is Nothing Then

                        ' Appends the suffix to each loaded column. For example, Observaciones
                        ' becomes ObservacionesPunteos, matching sObservaciones, so the mark
                        ' columns line up with the names the rest of the class uses.
                        For Each columna As DataColumn In myDataTableMarcas.Columns
                            With columna
                                .ColumnName = .ColumnName & sNombreMarcador
                            End With
                        Next

                        ' These handlers are detached during the rebuild so that clearing the
                        ' source and inserting columns do not repaint repeatedly. Removing them
                        ' before adding them again below also avoids stacking duplicate
                        ' subscriptions on repeated calls.
                        RemoveHandler grid.Sorted, AddressOf grid_Changed
                        RemoveHandler grid.ColumnAdded, AddressOf grid_Changed
                        RemoveHandler grid.ColumnRemoved, AddressOf grid_Changed

                        grid.DataSource = Nothing
                        ' Receives the grid table, the mark table and the two owner key names
                        ' while the grid is detached. OcultarColumnas later removes from the grid
                        ' table every column named like a mark column.
                        ControlUX.UnirColumnasTablasManteniendoTipos(dt, myDataTableMarcas, CampoID, sIdPropietario)

                        ' A read-only grid is made editable, but every existing column is locked.
                        ' As a result, only the two inserted columns (ReadOnly = False) accept
                        ' edits.
                        If grid.ReadOnly Then
                            grid.ReadOnly = False
                            For Each columna As DataGridViewColumn In grid.Columns
                                columna.ReadOnly = True
                            Next
                        End If

                        grid.Columns.Insert(0, columnComboContador)
                        grid.Columns.Insert(1, columnObservaciones)

                        ControlUX.CargaGrid(dt, grid)

                        ' This is added without a prior RemoveHandler. It relies on
                        ' OcultarColumnas having detached it before each new call.
                        AddHandler grid.CellEndEdit, AddressOf grid_CellEndEdit
                        AddHandler grid.Sorted, AddressOf grid_Changed
                        AddHandler grid.ColumnAdded, AddressOf grid_Changed
                        AddHandler grid.ColumnRemoved, AddressOf grid_Changed
                    End If
                    ' This runs even when the mark table came back Nothing. In that case it exits
                    ' early, because the marker columns were never inserted.
                    PintaGrid()
                End If

            Catch ex As System.Exception
                Call ControlErrores.Log(ex, myFormulario)
            End Try
        End Sub

        Private Sub GuardarDatos()
            Dim eMarca As New Datos.GestorEnlaces(myDataTableMarcas)
            Try
                With eMarca
                    .ProcedimientoInsert = "up_mc_Marca_Insert"
                    .ProcedimientoUpdate = "up_mc_Marca_Update"
                    .ProcedimientoDelete = "up_mc_Marca_Delete"
                    .Add(sIdMarca, "@IdMarca", True)
                    .Add(sIdMarcadorValor, "@IdMarcadorValor")
                    .Add(sIdPropietario, "@IdPropietario")
                    .Add(sObservaciones, "@Observaciones")
                    .ParametrosExtra.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                    .Actualiza()
                End With
            Catch ex As System.Exception
                Call ControlErrores.Log(ex, myFormulario)
            End Try
        End Sub

        ''' <summary>
        ''' Reverses MostrarColumnas. It removes the two grid columns, drops the suffixed mark
        ''' columns from the bound table and detaches the edit handler. When the marker columns are
        ''' not present, nothing happens.
        ''' </summary>
        Public Sub OcultarColumnas()
            Try
                Dim grid As DataGridView = myFormulario.GridPrincipal
                If Not grid.Columns("uxColumnPunteos") Is Nothing Then
                    grid.Columns("uxColumnPunteos").Visible = False
                    grid.Columns("uxColumnObservacionPunteos").Visible = False

                    grid.Columns.Remove(grid.Columns("uxColumnPunteos"))
                    grid.Columns.Remove(grid.Columns("uxColumnObservacionPunteos"))

                    Dim dt As DataTable = grid.DataSource

                    ' Only names actually present in the grid table are removed, so columns the
                    ' join did not add are not an error.
                    For Each columna As DataColumn In myDataTableMarcas.Columns
                        If Not dt.Columns(columna.ColumnName) Is Nothing Then dt.Columns.Remove(columna.ColumnName)
                    Next

                    RemoveHandler grid.CellEndEdit, AddressOf grid_CellEndEdit
                End If
            Catch ex As System.Exception
                Call ControlErrores.Log(ex, myFormulario)
            End Try
        End Sub

        ''' <summary>
        ''' Runs after any cell edit. It syncs the edited row's value and observation into the mark
        ''' table, saves, and copies the result to the other grid rows of the same owner.
        ''' </summary>
        Private Sub grid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
            Try
                Dim dtGrid As DataTable = CType(myFormulario.GridPrincipal.DataSource, DataTable)
                Dim drFila As DataRow = CType(myFormulario.GridPrincipal.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
                Dim IdPropietario As Object = drFila.Item(CampoID)
                Dim ValorPunteo As Object = drFila.Item(sIdMarcadorValor)
                ' A missing observation is stored as an empty string rather than DBNull.
                Dim Observación As Object = IsNullOrNothing(drFila.Item(sObservaciones), String.Empty)
                Dim drRegistroValorPunteos As DataRow = CompruebaValorRegistro(myDataTableMarcas, sIdPropietario, IdPropietario)


                ' DBNull here means "Sin Asignar" was chosen. In that case the owner's mark row is
                ' deleted instead of updated.
                If Not ValorPunteo Is DBNull.Value Then
                    If Not drRegistroValorPunteos Is Nothing Then
                        drRegistroValorPunteos(sIdMarcadorValor) = CType(ValorPunteo, Integer)
                        drRegistroValorPunteos(sObservaciones) = CType(Observación, String)
                    Else
                        drRegistroValorPunteos = myDataTableMarcas.NewRow
                        drRegistroValorPunteos(sIdMarcadorValor) = CType(ValorPunteo, Integer)
                        drRegistroValorPunteos(sIdPropietario) = CType(IdPropietario, Integer)
                        drRegistroValorPunteos(sObservaciones) = CType(Observación, String)
                        myDataTableMarcas.Rows.Add(drRegistroValorPunteos)
                    End If
                Else
                    If Not drRegistroValorPunteos Is Nothing Then drRegistroValorPunteos.Delete()
                End If

                ' Saving happens per edit, so each finished cell reaches the database immediately.
                GuardarDatos()

                ' An owner can appear on several grid rows. For example, if owner 42 is on two
                ' rows, editing one also updates the other, so both show the same value and
                ' colour.
                For Each drModificar In CompruebaValorRegistros(dtGrid, CampoID, CStr(IdPropietario))
                    drModificar(sIdMarcadorValor) = ValorPunteo
                    drModificar(sObservaciones) = Observación
                Next

                PintaGrid()
            Catch ex As System.Exception
                Call ControlErrores.Log(ex, myFormulario)
            End Try

        End Sub

        ''' <summary>
        ''' Sorting and column changes are followed by a repaint so that the colours again match
        ''' each row's value.
        ''' </summary>
        Private Sub grid_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
            PintaGrid()
        End Sub

        ''' <summary>
        ''' Colours each row's observation cell from its value's Color field, or white when there is
        ''' no value. It exits if the grid is unbound or either marker column is missing.
        ''' </summary>
        Private Sub PintaGrid()
            Try
                Dim grid As DataGridView = myFormulario.GridPrincipal
                If Not grid.DataSource Is Nothing Then
                    If grid.Columns("uxColumnPunteos") Is Nothing Then Exit Sub
                    If grid.Columns("uxColumnObservacionPunteos") Is Nothing Then Exit Sub
                Else
                    Exit Sub
                End If
                Dim dtPunteos As DataTable = Datos.Select("up_mc_MarcadorValor_Select")
                For Each row As DataGridViewRow In grid.Rows
                    Dim ValorPunteo As Object = row.Cells("uxColumnPunteos").Value
                    ' The colour is looked up by value id in the value list loaded above.
                    If Not IsNullOrNothing(ValorPunteo) Then
                        Dim drColor As DataRow = CompruebaValorRegistro(dtPunteos, "IdMarcadorValor", ValorPunteo)
                        Dim colMiColor As Color = color.FromArgb(drColor("Color"))
                        'Cambiamos el color de la celda de observación en lugar de la de punteo, puesto que tiene todo el ancho de la celda y se aprecia mejor el color.
                        row.Cells("uxColumnObservacionPunteos").Style.BackColor = colMiColor
                    Else
                        row.Cells("uxColumnObservacionPunteos").Style.BackColor = Color.White
                    End If
                Next
            Catch ex As System.Exception
                Call ControlErrores.Log(ex, myFormulario)
            End Try

        End Sub

        ''' <summary>
        ''' Applies one value to the owner of every selected cell, or deletes the owner's mark when
        ''' valor is Nothing. All changes are saved in a single call after the loop. Observations
        ''' are left unchanged.
        ''' </summary>
        Public Sub MarcarLineasSeleccionadas(ByVal valor As Object)
            Try
                Dim drRegistroPropietario As DataRow
                Dim grid As DataGridView = myFormulario.GridPrincipal
                Dim dtGrid As DataTable = grid.DataSource
                Dim IdPropietario As Integer
                Dim drRegistroMarca As DataRow
                If grid.SelectedCells.Count > 0 Then
                    For Each objCeldaActual As DataGridViewCell In grid.SelectedCells
                        ' Several selected cells in the same row are processed once each. From the
                        ' second pass on, the mark row created on the first pass is found and
                        ' updated, so no duplicate is added.
                        drRegistroPropietario = CType(objCeldaActual.OwningRow.DataBoundItem, DataRowView).Row
                        IdPropietario = drRegistroPropietario(CampoID)
                        drRegistroMarca = CompruebaValorRegistro(myDataTableMarcas, sIdPropietario, IdPropietario)
                        If Not valor Is Nothing Then
                            If Not drRegistroMarca Is Nothing Then
                                drRegistroMarca(sIdMarcadorValor) = valor
                            Else
                                drRegistroMarca = myDataTableMarcas.NewRow
                                drRegistroMarca(sIdMarcadorValor) = valor
                                drRegistroMarca(sIdPropietario) = IdPropietario
                                myDataTableMarcas.Rows.Add(drRegistroMarca)
                            End If
                        Else
                            If Not drRegistroMarca Is Nothing Then drRegistroMarca.Delete()
                        End If
                        ' Nothing is turned into DBNull for the grid table so that those rows show
                        ' "Sin Asignar".
                        For Each drModificar In CompruebaValorRegistros(dtGrid, CampoID, CStr(IdPropietario))
                            drModificar(sIdMarcadorValor) = If(valor IsNot Nothing, valor, DBNull.Value)
                        Next
                    Next
                    GuardarDatos()
                    PintaGrid()
                End If
            Catch ex As System.Exception
                Call ControlErrores.Log(ex, myFormulario)
            End Try
        End Sub

    End Class

End Class

End Namespace
