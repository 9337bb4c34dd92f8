' Adds a pop-up detail grid to a main DataGridView. An icon column is inserted into the main grid,
' and a click on that icon loads the clicked row's detail lines. The lines come either from a
' stored procedure queried through Datos.Select with the row's id, or from a preset DataTable, and
' appear in a secondary grid placed next to the clicked cell. CargaIconoDetalle must run first: it
' records the main grid and id names, sets the detail grid to hidden and read-only, and wires the
' events. MostrarGrid then shows or toggles the pop-up. Sorting, scrolling, rebinding,
' current-cell changes and some form resizes hide it through OcultarGrid.
Namespace Comun
Public Class Detalles

    ''' <summary>
    ''' Component hidden from the toolbox. All handlers share gGridPrincipal, gGridDetalles,
    ''' iRowIndex and iAnchoDisponible, so one instance serves one main grid and one detail grid at
    ''' a time.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(False)> _
    Public Class InformacionDetalles
        Inherits System.ComponentModel.Component

        Dim curAnterior As Cursor

        ''' <summary>
        ''' Holds the icon column most recently inserted by CargaIconoDetalle; an icon column
        ''' already present in the grid is found by name and reused instead.
        ''' </summary>
        Private WithEvents myColumnIcono As DataGridViewImageColumn
        ''' <summary>
        ''' When False, MostrarGrid and CambiarTamano do nothing, although the icon column is still
        ''' inserted and the handlers are still wired.
        ''' </summary>
        Private bModuloDetallesActivo As Boolean
        Private gGridDetalles As System.Windows.Forms.DataGridView
        ''' <summary>
        ''' Name of the stored procedure passed to Datos.Select when no preset DataTableLineas is
        ''' supplied.
        ''' </summary>
        Private sProcecimientoSelect As String
        ''' <summary>
        ''' Parameter name used for the query; its value is read from the clicked row's column named
        ''' by sNombreIdRegistro.
        ''' </summary>
        Private sNombreId As String
        Private sNombreIdRegistro As String
        ''' <summary>
        ''' Row of the last click in the icon or lupa column, or -1 before any click; MostrarGrid
        ''' compares it to decide whether a second click on the same row hides the pop-up.
        ''' </summary>
        Private iRowIndex As Integer = -1
        ''' <summary>
        ''' Name filter for BuscarGrid; when empty, the first grid found in the form is accepted.
        ''' </summary>
        Private sNombreGridDetallesClaseModi As String
        ''' <summary>
        ''' Set only when CargaIconoDetalle creates a blank detail grid itself, so that MostrarGrid
        ''' lets that grid auto-generate its columns from the data.
        ''' </summary>
        Private bGenerarColumnas As Boolean = False

        Private WithEvents gGridPrincipal As System.Windows.Forms.DataGridView
        ''' <summary>
        ''' Horizontal space measured by the last MostrarGrid placement; CambiarTamano caps the
        ''' pop-up width to it, and while it is 0 no cap applies.
        ''' </summary>
        Private iAnchoDisponible As Integer

        <System.ComponentModel.DefaultValueAttribute(False), _
         System.ComponentModel.Description("Obtiene o establece si en este formulario está activo los detalles."), _
         System.ComponentModel.Category("Varios (Detalles)"), _
         System.ComponentModel.Browsable(True)> _
        Public Property ModuloDetallesActivo() As Boolean
            Get
                Return bModuloDetallesActivo
            End Get
            Set(ByVal Value As Boolean)
                bModuloDetallesActivo = Value
            End Set
        End Property

        <System.ComponentModel.DefaultValueAttribute(""), _
         System.ComponentModel.Category("Varios (Detalles)"), _
         System.ComponentModel.Description("Obtiene o establece el procedimiento del cual se cargarán los datos en el grid de detalle."), _
         System.ComponentModel.Browsable(True)> _
        Public Property ProcecimientoSelect() As String
            Get
                Return sProcecimientoSelect
            End Get
            Set(ByVal Value As String)
                sProcecimientoSelect = Value
            End Set
        End Property

        <System.ComponentModel.DefaultValueAttribute(""), _
         System.ComponentModel.Category("Varios (Detalles)"), _
         System.ComponentModel.Description("Obtiene o establece el grid que contiene los detalles que se quieren mostrar."), _
         System.ComponentModel.Browsable(True)> _
        Public Property GridDetalles() As System.Windows.Forms.DataGridView
            Get
                Return gGridDetalles
            End Get
            Set(ByVal Value As System.Windows.Forms.DataGridView)
                gGridDetalles = Value
            End Set
        End Property

        <System.ComponentModel.DefaultValueAttribute(""), _
         System.ComponentModel.Category("Varios (Detalles)"), _
         System.ComponentModel.Description("Obtiene o establece el nombre grid que contiene los detalles que se quieren mostrar en la clase de modi."), _
         System.ComponentModel.Browsable(True)> _
        Public Property NombreGridDetallesClaseModi() As String
            Get
                Return sNombreGridDetallesClaseModi
            End Get
            Set(ByVal Value As String)
                sNombreGridDetallesClaseModi = Value
            End Set
        End Property

        ''' <summary>
        ''' Becomes True only once the detail grid has been configured and the event handlers wired.
        ''' </summary>
        Public Property Cargado() As Boolean = False
        ''' <summary>
        ''' One-shot: if set before a click, these parameters are used as they are instead of being
        ''' built from the row, then cleared once the pop-up has been handled.
        ''' </summary>
        Public Property Parametros() As Datos.GestorParametros
        ''' <summary>
        ''' One-shot preset data: when set, a copy is shown and no query runs. It takes precedence
        ''' over Parametros and is cleared after use, so a caller must set it again before each
        ''' click.
        ''' </summary>
        Public Property DataTableLineas() As DataTable
        ''' <summary>
        ''' When False, visible link columns of a predefined detail grid are replaced by plain text
        ''' columns before binding.
        ''' </summary>
        Public Property MostrarColumnasLink() As Boolean


        ''' <summary>
        ''' Obtiene o establece el texto del tooltip para la columna que salta los detalles
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(""), _
         System.ComponentModel.Category("Varios (Detalles)"), _
         System.ComponentModel.Description("Obtiene o establece el ToolTipText de la columna de detalles."), _
         System.ComponentModel.Browsable(True)> _
        Public Property ToolTipText() As String

        ''' <summary>
        ''' Obtiene o establece la posicion de la columna para los detalles
        ''' </summary>
        <System.ComponentModel.Browsable(True), _
        System.ComponentModel.DefaultValue(""), _
        System.ComponentModel.Description("Indica el indice donde aparecera la columna con la lupita."), _
        System.ComponentModel.Category("Varios (Detalles)")> _
        Public Property PosicionColumnaLupa() As Integer = 0


        ''' <summary>
        ''' Obtiene o establece el icono que aparecerá
        ''' </summary>
        <System.ComponentModel.Browsable(True), _
        System.ComponentModel.Category("Varios (Detalles)"), _
        System.ComponentModel.DefaultValue(""), _
        System.ComponentModel.Description("Indica el icono que se mostrará.")> _
        Public Property Icono() As String = "Lupa16"

        ''' <summary>
        ''' Reuses an existing column named uxColumnIconoDetalle, refreshing only its tooltip, or
        ''' inserts a new one at PosicionColumnaLupa. A new column is inserted only when a detail
        ''' grid exists, and the whole setup is skipped without one. Without a detail grid only
        ''' gGridPrincipal is recorded and Cargado stays unchanged.
        ''' </summary>
        Public Sub CargaIconoDetalle(ByVal grid As DataGridView, ByVal NombreId As String, ByVal NombreIdRegistro As String, ByVal formulario As ControlUX.GalvaraForm)
            Dim bEncontrado As Boolean = False

            Me.gGridPrincipal = grid
            If grid.Columns.Count > 0 Then
                For i As Integer = 0 To grid.Columns.Count - 1
                    If grid.Columns(i).Name = "uxColumnIconoDetalle" Then
                        grid.Columns(i).ToolTipText = ToolTipText
                        bEncontrado = True
                        Exit For
                    End If
                Next
            End If

            ' With no detail grid there is nothing to show, so no icon column is added.
            If Not bEncontrado AndAlso Me.gGridDetalles IsNot Nothing Then
                myColumnIcono = New DataGridViewImageColumn
                myColumnIcono.Name = "uxColumnIconoDetalle"
                myColumnIcono.HeaderText = ""
                myColumnIcono.Width = 30
                myColumnIcono.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                myColumnIcono.Resizable = DataGridViewTriState.True
                myColumnIcono.Image = CType(GLOBAL_ResourceManager.GetObject(Icono), System.Drawing.Image)
                myColumnIcono.SortMode = DataGridViewColumnSortMode.NotSortable
                myColumnIcono.ToolTipText = ToolTipText
                ' No se puede poner aquí con la propiedad, ya que lo coloca en el formato y da error si no hay que sacarle detalles
                grid.Columns.Insert(PosicionColumnaLupa, myColumnIcono)
            End If

            If Me.gGridDetalles IsNot Nothing Then

                ' Reparenting puts the pop-up in the same container as the main grid, so that cell
                ' coordinates plus the main grid's Location, as computed in MostrarGrid, map
                ' directly onto the pop-up's Left and Top.
                Me.gGridDetalles.Parent = grid.Parent
                sNombreId = NombreId
                sNombreIdRegistro = NombreIdRegistro

                Me.gGridDetalles.AllowUserToAddRows = False
                Me.gGridDetalles.AllowUserToDeleteRows = False
                Me.gGridDetalles.AllowUserToOrderColumns = False
                Me.gGridDetalles.ReadOnly = True
                ' The pop-up stays hidden until an icon click shows it.
                Me.gGridDetalles.Visible = False

                ' Each handler is removed before being added, so calling CargaIconoDetalle again
                ' does not subscribe it twice and cannot make it fire twice per event.
                RemoveHandler Me.gGridPrincipal.CellMouseClick, AddressOf MostrarGrid
                AddHandler Me.gGridPrincipal.CellMouseClick, AddressOf MostrarGrid
                RemoveHandler Me.gGridPrincipal.Sorted, AddressOf OcultarGridSorted
                AddHandler Me.gGridPrincipal.Sorted, AddressOf OcultarGridSorted
                RemoveHandler Me.gGridPrincipal.Scroll, AddressOf OcultarGridScroll
                AddHandler Me.gGridPrincipal.Scroll, AddressOf OcultarGridScroll
                RemoveHandler Me.gGridPrincipal.DataBindingComplete, AddressOf OcultarGridDataBinding
                AddHandler Me.gGridPrincipal.DataBindingComplete, AddressOf OcultarGridDataBinding
                RemoveHandler Me.gGridPrincipal.CellToolTipTextNeeded, AddressOf gGridPrincipal_CellToolTipTextNeeded
                AddHandler Me.gGridPrincipal.CellToolTipTextNeeded, AddressOf gGridPrincipal_CellToolTipTextNeeded
                ' The form's ResizeEnd is tied to OcultarGridResizeEnd, which hides the pop-up
                ' only when it would hang below the main grid.
                RemoveHandler formulario.ResizeEnd, AddressOf OcultarGridResizeEnd
                AddHandler formulario.ResizeEnd, AddressOf OcultarGridResizeEnd
                RemoveHandler Me.gGridDetalles.Paint, AddressOf PaintGrid
                AddHandler Me.gGridDetalles.Paint, AddressOf PaintGrid
                RemoveHandler Me.gGridDetalles.ColumnWidthChanged, AddressOf CambiarTamano
                AddHandler Me.gGridDetalles.ColumnWidthChanged, AddressOf CambiarTamano
                RemoveHandler Me.gGridPrincipal.CurrentCellChanged, AddressOf OcultarGridCurrentCellChanged
                AddHandler Me.gGridPrincipal.CurrentCellChanged, AddressOf OcultarGridCurrentCellChanged

                Me.Cargado = True
            End If

        End Sub


        Public Sub CargaIconoDetalle(ByVal myFormulario As ControlUX.GalvaraFormBusqueda)
            If Me.gGridDetalles Is Nothing Then
                Dim formularioBusqueda As ControlUX.GalvaraFormBusqueda20 = TryCast(myFormulario, ControlUX.GalvaraFormBusqueda20)
                If (formularioBusqueda IsNot Nothing) Then
                    Dim myFormModi As ControlUX.GalvaraFormModi20 = formularioBusqueda.CogeFormularioAccion(ControlUX.TipoAccionEstandarFormulario.Nuevo)
                    Me.gGridDetalles = BuscarGrid(myFormModi)
                End If
            End If

            ' Si aún no lo ha encontrado lo creamos
            If Me.gGridDetalles Is Nothing Then
                ' Flagged before creation so that MostrarGrid turns on AutoGenerateColumns for
                ' this column-less grid.
                bGenerarColumnas = True
                Me.gGridDetalles = New System.Windows.Forms.DataGridView
                myFormulario.ToolStripContainer.ContentPanel.Controls.Add(Me.gGridDetalles)
            End If
            Me.CargaIconoDetalle(myFormulario.GridPrincipal, _
                            myFormulario.NombreId, _
                            myFormulario.NombreIdRegistro, _
                            CType(myFormulario, ControlUX.GalvaraForm))
        End Sub

        ''' <summary>
        ''' Overload for GalvaraFormModi20 that only converts the form to GalvaraForm and delegates.
        ''' </summary>
        Public Sub CargaIconoDetalle(ByVal grid As DataGridView, ByVal NombreId As String, ByVal NombreIdRegistro As String, ByVal formulario As ControlUX.GalvaraFormModi20)
            Me.CargaIconoDetalle(grid, NombreId, NombreIdRegistro, CType(formulario, ControlUX.GalvaraForm))
        End Sub

        ''' <summary>
        ''' Depth-first search over child controls. It returns the first control whose runtime class
        ''' name is DataGridView or MultiDataGridView and that passes the name filter. It recurses
        ''' only into the listed container types, skips a control whose check throws, and returns
        ''' Nothing when no match is found.
        ''' </summary>
        Private Function BuscarGrid(ByVal myControlPadre As System.Windows.Forms.Control) As System.Windows.Forms.DataGridView
            Dim myGrid As System.Windows.Forms.DataGridView
            For Each myControl As System.Windows.Forms.Control In myControlPadre.Controls
                Try
                    Select Case TypeName(myControl)
                        Case "DataGridView", "MultiDataGridView"
                            ' A grid whose name does not match the filter is skipped without
                            ' searching inside it, and the loop moves on to the next sibling.
                            If Me.sNombreGridDetallesClaseModi <> "" AndAlso myControl.Name <> sNombreGridDetallesClaseModi Then Continue For
                            Return CType(myControl, System.Windows.Forms.DataGridView)
                        Case "GroupBox", "Panel", "TabControl", "TabPage", "SplitContainer", "SplitterPanel", "TableLayoutPanel", "FlowLayoutPanel", "ToolStripContainer"
                            myGrid = BuscarGrid(myControl)
                            If myGrid IsNot Nothing Then
                                Return myGrid
                            End If
                    End Select
                Catch
                End Try
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Handles clicks on the main grid. A click on the icon cell of a data row shows that row's
        ''' details, or hides them if the same row's pop-up is already open. Any other click in
        ''' column 0 or the lupa column, and any click elsewhere, hides the pop-up.
        ''' </summary>
        Private Sub MostrarGrid(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
            Dim dsDatos As DataTable
            Dim bLeft As Boolean
            Dim iHeightGridDetalles As Integer
            Dim iTop As Integer
            Dim iWidth As Integer = 0
            Dim iLeft As Integer
            Dim iHeight As Integer = 0
            Dim iExtra As Integer = 16
            Dim iAnchura As Integer
            Dim iAltura As Integer
            Dim iMargen As Integer = 3
            Dim iArribaReal As Integer
            Dim iDerechaReal As Integer
            Dim bArriba As Boolean

            Dim myDataRow As DataRow
            Dim myPointCellActual As Point
            Dim i As Integer
            Dim bEncontrado As Boolean
            Dim j As Integer
            Dim myLinkColumn As DataGridViewLinkColumn
            Dim myNewTextColumn As DataGridViewTextBoxColumn
            Dim myGrid As DataGridView

            If ModuloDetallesActivo Then
                ' Column 0 is always considered; PosicionColumnaLupa is also considered when it is
                ' not 0. For example, with lupa position 2, clicks on columns 0 and 2 pass, and
                ' the column-name check then decides. Header clicks with RowIndex -1 fall to the
                ' hiding branch.
                If (e.ColumnIndex = 0 OrElse _
                        (PosicionColumnaLupa <> 0 And e.ColumnIndex = PosicionColumnaLupa)) AndAlso e.RowIndex >= 0 Then
                    myGrid = TryCast(sender, System.Windows.Forms.DataGridView)
                    If myGrid IsNot Nothing AndAlso myGrid.Columns(e.ColumnIndex).Name = "uxColumnIconoDetalle" Then
                        ' A second click on the same row's icon while the pop-up is visible acts
                        ' as a toggle and closes it.
                        If iRowIndex = e.RowIndex And Me.gGridDetalles.Visible = True Then ' SI es el mismo registro, y ya está visible, lo ocultamos
                            Me.gGridDetalles.Visible = False
                        Else
                            ' The wait cursor is set only on GalvaraFormBusqueda20 forms and is
                            ' reset after the pop-up is handled.
                            If TypeOf myGrid.FindForm() Is ControlUX.GalvaraFormBusqueda20 Then
                                TryCast(myGrid.FindForm(), ControlUX.GalvaraFormBusqueda20).Cursor = Cursors.WaitCursor
                            End If
                            myDataRow = ControlUX.CogeRegistro(myGrid.Rows(e.RowIndex))

                            ' Parameters are built from the row only when the caller supplied
                            ' neither parameters nor preset lines; preset lines need no query
                            ' parameters.
                            If Me.Parametros Is Nothing And Me.DataTableLineas Is Nothing Then
                                Me.Parametros = New Datos.GestorParametros

                                Me.Parametros.Add(sNombreId, myDataRow.Item(sNombreIdRegistro))
                            End If
                            If Me.DataTableLineas Is Nothing Then
                                ' Queries the configured procedure; otherwise a copy of the preset
                                ' table is used, so removing columns below does not alter the
                                ' caller's table.
                                dsDatos = Datos.Select(sProcecimientoSelect, Me.Parametros)
                            Else
                                dsDatos = Me.DataTableLineas.Copy
                            End If

                            ' Both inputs are consumed here, so the next click builds fresh
                            ' parameters from its own row.
                            Me.Parametros = Nothing
                            Me.DataTableLineas = Nothing

                            ' Nothing returned, or no rows, hides the pop-up instead of showing an
                            ' empty grid.
                            If Not dsDatos Is Nothing AndAlso dsDatos.Rows.Count > 0 Then

                                ' For a grid without columns, every data column whose name starts
                                ' with Id is dropped. The loop runs backwards so removals do not
                                ' shift unvisited indexes. For example, [IdLinea, Articulo, Idx]
                                ' loses index 2 and then index 0, leaving Articulo.
                                If gGridDetalles.Columns.Count = 0 Then
                                    For i = dsDatos.Columns.Count - 1 To 0 Step -1
                                        If Microsoft.VisualBasic.Left(dsDatos.Columns(i).ColumnName, 2) = "Id" Then   'comprueba si es un Id, para quitarlo del mostrado
                                            dsDatos.Columns.RemoveAt(i)
                                        End If
                                    Next
                                Else
                                    ' Recorremos las columnas del origen de datos, comprobemos que esten en el grid y eliminamos los que no esten en él
                                    For i = dsDatos.Columns.Count - 1 To 0 Step -1
                                        ' A data column survives only if some grid column binds to
                                        ' it through DataPropertyName; unmatched ones are removed,
                                        ' again iterating backwards.
                                        bEncontrado = False
                                        For j = 0 To gGridDetalles.Columns.Count - 1
                                            If dsDatos.Columns(i).ColumnName = gGridDetalles.Columns(j).DataPropertyName Then
                                                bEncontrado = True
                                                Exit For
                                            End If
                                        Next
                                        If Not bEncontrado Then
                                            dsDatos.Columns.RemoveAt(i)
                                        End If
                                    Next
                                    ' Recorremos las columnas del grid detalle si to es vacio, y reemplazamos las columnas link por text
                                    If Not Me.MostrarColumnasLink Then
                                        ' Each visible link column is swapped for a text column of
                                        ' the same header, binding and width, inserted at the same
                                        ' index i, so column order is kept. Every column then gets
                                        ' Tahoma 8.25 black text, and a column bound to Destino is
                                        ' hidden.
                                        For i = 0 To gGridDetalles.Columns.Count - 1
                                            myLinkColumn = TryCast(gGridDetalles.Columns(i), DataGridViewLinkColumn)
                                            If myLinkColumn IsNot Nothing AndAlso myLinkColumn.Visible Then
                                                myNewTextColumn = New DataGridViewTextBoxColumn
                                                With myNewTextColumn
                                                    .Name = "myColumn" & myLinkColumn.Name
                                                    .HeaderText = myLinkColumn.HeaderText
                                                    .DataPropertyName = myLinkColumn.DataPropertyName
                                                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                                    .MinimumWidth = myLinkColumn.Width
                                                    .Width = myLinkColumn.Width
                                                End With
                                                gGridDetalles.Columns.Remove(myLinkColumn.Name)
                                                gGridDetalles.Columns.Insert(i, myNewTextColumn)
                                            End If

                                            gGridDetalles.Columns(i).DefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
                                            gGridDetalles.Columns(i).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                                            If gGridDetalles.Columns(i).DataPropertyName = "Destino" Then
                                                gGridDetalles.Columns(i).Visible = False
                                            End If
                                        Next
                                    End If
                                End If

                                ' A predefined grid keeps only its designed columns; only a grid
                                ' created by this class generates columns from the data.
                                Me.gGridDetalles.AutoGenerateColumns = Me.bGenerarColumnas
                                Me.gGridDetalles.ScrollBars = ScrollBars.Both

                                ' Binds the filtered data into the detail grid through
                                ' ControlUX.CargaGrid; the grid is then made visible so that its
                                ' rows and cells have measurable sizes.
                                ControlUX.CargaGrid(dsDatos, gGridDetalles, False, ControlUX.MetodoFormato.Antiguo)

                                ' Obtenemos el tamaño del grid detalles para poder situarlo una vez visible

                                gGridDetalles.SuspendLayout()
                                ' Lo mostramos - para poder medirlo
                                gGridDetalles.Visible = True

                                ' Obtenemos la altura que se va a ocupar, para dejarlo indicado.
                                iHeightGridDetalles = gGridDetalles.ColumnHeadersHeight

                                ' Needed height is the header height, plus each row's first-cell
                                ' height, plus a 3-pixel margin. For example, a 23-pixel header
                                ' and 4 rows of 22 give 23 + 88 + 3 = 114.
                                For i = 0 To gGridDetalles.Rows.Count - 1
                                    iHeightGridDetalles += gGridDetalles.Rows(i).Cells(0).Size.Height
                                Next
                                iHeightGridDetalles += iMargen

                                ' Obtemos la anchura de las columnas
                                iWidth = gGridDetalles.RowHeadersWidth
                                ' Needed width is the row-header width, plus the widths of the
                                ' first row's visible cells, plus 3.
                                For i = 0 To gGridDetalles.Columns.Count - 1
                                    If gGridDetalles.Columns(i).Visible Then
                                        iWidth += gGridDetalles.Rows(0).Cells(i).Size.Width
                                    End If
                                Next
                                iWidth += iMargen

                                ' Cell location is relative to the main grid; adding
                                ' myGrid.Location below converts it to the shared parent's
                                ' coordinates.
                                myPointCellActual = myGrid.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True).Location

                                iHeight = myGrid.CurrentCell.Size.Height
                                iAnchura = myGrid.CurrentCell.Size.Width

                                'La medida de la derecha la coge del margen superior izquierda y no la inferior derecha
                                'necesita para mostrars la medida de la anchura
                                iDerechaReal = myPointCellActual.X + myGrid.Location.X + iAnchura

                                ' Obterner el espacio que va ocupar el grid
                                iAltura = myGrid.Height - myPointCellActual.Y - iHeight - iExtra
                                ' Space measures inside the main grid. iAltura is the space below
                                ' the cell minus 16, iArribaReal the space above the cell under
                                ' the headers, and iAnchura the space right of the cell minus 16.
                                ' For a 600x400 grid, a cell at (0,100) of 30x22 and 23-pixel
                                ' headers, these are 262, 77 and 554.
                                iArribaReal = myPointCellActual.Y - myGrid.ColumnHeadersHeight
                                iLeft = myPointCellActual.X
                                iAnchura = myGrid.Width - myPointCellActual.X - iAnchura - iExtra

                                ' By default the pop-up starts at the clicked cell's right edge.
                                ' If its width exceeds the right-hand space and the left-hand
                                ' space is larger, it is right-aligned to the cell's left edge at
                                ' min(width, left space). Otherwise it takes the whole right-hand
                                ' space. Both narrowed cases add 16 to the height for a horizontal
                                ' scrollbar.
                                bLeft = True
                                iAnchoDisponible = iAnchura

                                ' Si tiene suficiente anchura lo situamos centrado debajo del botón
                                If iWidth > iAnchura Then
                                    ' Pero si no tiene anchura, realizamos estudio sobre izquierda y derecha

                                    ' Si ni tan siquiera cabe en el espacio de la derecha
                                    If iLeft > iAnchura Then

                                        ' Comprobamos si estamos en El espacio minimo a ocupar
                                        If iWidth < iLeft Then
                                            gGridDetalles.Width = iWidth
                                        Else
                                            gGridDetalles.Width = iLeft
                                        End If
                                        ' Ajustamos la altura para que no se lo pille el SCROLL de la derecha
                                        iHeightGridDetalles += iExtra

                                        'Al ponerse mucho más pequeño es conveniente ampliar la anchura detectada
                                        bLeft = True
                                        ' Recalculated so that the pop-up's right edge meets the
                                        ' clicked cell's left edge, using the width just set.
                                        iAnchoDisponible = iLeft

                                        ' Ahora recalculamos la posicion desde la derecha.
                                        iDerechaReal = myPointCellActual.X + myGrid.Location.X - GridDetalles.Width

                                    Else
                                        ' Dejamos la anchura máxima.
                                        gGridDetalles.Width = iAnchura
                                        ' Ajustamos la altura para que no se lo pille el SCROLL de la derecha
                                        iHeightGridDetalles += iExtra
                                    End If
                                Else
                                    ' Fits to the right: the pop-up gets exactly its needed width.
                                    gGridDetalles.Width = iWidth
                                End If

                                ' Necesitamos tenerlo para saber el ancho disponible de lo que queda hasta la derecha de la ventana 
                                gGridDetalles.Left = iDerechaReal

                                ' Entre debajo o detras de Arriba teniendo en cuenta con respecto al total  
                                ' Necesitamos saber si preferimos ponerlo Arriba y/o si tenemos suficiente altura para ponerlo mejor por debajo
                                bArriba = False
                                ' The pop-up goes above only when the space below is both too
                                ' small and smaller than the space above. In the example, 114
                                ' needed against 262 below keeps it below. 300 needed against 262
                                ' below and 77 above also keeps it below, with the height clipped
                                ' to 262.
                                If iAltura < iHeightGridDetalles AndAlso iAltura < iArribaReal Then
                                    bArriba = True
                                    iTop = iArribaReal
                                Else
                                    iTop = iAltura
                                End If

                                ' Si es mas pequeño, intentamos ponerlo completamente
                                If iHeightGridDetalles < iTop Then
                                    ' Fits completely: placed above, its bottom touches the cell's
                                    ' top; placed below, its top is the cell's bottom.
                                    gGridDetalles.Height = iHeightGridDetalles
                                    If bArriba Then
                                        gGridDetalles.Top = myPointCellActual.Y + myGrid.Location.Y - iHeightGridDetalles
                                    Else
                                        gGridDetalles.Top = myPointCellActual.Y + myGrid.Location.Y + iHeight
                                    End If
                                Else
                                    ' Clipped to the available height. The resulting vertical
                                    ' scrollbar needs room, so the width grows by 16 without
                                    ' exceeding iAnchoDisponible. For example, 300 becomes 316
                                    ' with 554 available, and 310 with only 310 available.
                                    gGridDetalles.Height = iTop
                                    If bArriba Then
                                        gGridDetalles.Top = myPointCellActual.Y + myGrid.Location.Y - iTop
                                    Else
                                        gGridDetalles.Top = myPointCellActual.Y + myGrid.Location.Y + iHeight
                                    End If
                                    ' Si al achicarlo, se ha cogido un anchura menor que la disponible, entonces la ajustamos
                                    If gGridDetalles.Width < iAnchoDisponible Then
                                        If gGridDetalles.Width + iExtra < iAnchoDisponible Then
                                            gGridDetalles.Width += iExtra
                                        Else
                                            gGridDetalles.Width = iAnchoDisponible
                                        End If
                                    End If
                                End If

                                ' Brought to the front so the pop-up overlays the main grid in
                                ' their shared parent.
                                gGridDetalles.BringToFront()
                                gGridDetalles.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                                gGridDetalles.ResumeLayout()

                            Else
                                gGridDetalles.Visible = False
                            End If


                            If TypeOf myGrid.FindForm() Is ControlUX.GalvaraFormBusqueda20 Then
                                TryCast(myGrid.FindForm(), ControlUX.GalvaraFormBusqueda20).Cursor = Cursors.Default
                            End If
                        End If
                    Else
                        ' The click fell in column 0 or the lupa column but not on the icon
                        ' column, so the pop-up is hidden.
                        Me.gGridDetalles.Visible = False

                    End If
                    ' Recorded for every qualifying click, including the hiding ones, so the
                    ' toggle compares against the latest row.
                    iRowIndex = e.RowIndex
                Else
                    ' Clicks outside the icon or lupa column, or on header rows, close the pop-up.
                    Me.gGridDetalles.Visible = False

                End If
            End If

        End Sub

        ''' <summary>
        ''' Public and null-safe, so callers can close the pop-up even before a detail grid exists.
        ''' </summary>
        Public Sub OcultarGrid()
            If Me.gGridDetalles IsNot Nothing Then
                Me.gGridDetalles.Visible = False
            End If
        End Sub

        Private Sub OcultarGridSorted(ByVal sender As Object, ByVal e As EventArgs)
            Me.OcultarGrid()
        End Sub
        Private Sub OcultarGridScroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
            Me.OcultarGrid()
        End Sub
        Private Sub OcultarGridDataBinding(ByVal sender As Object, ByVal e As DataGridViewBindingCompleteEventArgs)
            Me.OcultarGrid()
        End Sub
        Private Sub OcultarGridResizeEnd(ByVal sender As Object, ByVal e As EventArgs)
            ' Both grids share a parent, so their bottoms compare directly: the pop-up is hidden
            ' only if it now extends below the main grid.
            If Me.gGridPrincipal.Top + Me.gGridPrincipal.Height < Me.gGridDetalles.Top + Me.gGridDetalles.Height Then
                Me.OcultarGrid()
            End If
        End Sub
        Private Sub PaintGrid(ByVal sender As Object, ByVal e As PaintEventArgs)
            If Me.gGridDetalles IsNot Nothing Then
                ' Reasserts the single border on every paint of the detail grid.
                Me.gGridDetalles.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
            End If
        End Sub
        Private Sub CambiarIcono(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
        End Sub

        ''' <summary>
        ''' Recomputes the pop-up width when the user resizes a detail column. The width is row
        ''' headers plus visible columns plus 18 plus 3, capped at iAnchoDisponible when that is
        ''' set. For example, 41 + 100 + 150 gives 312, which becomes 300 with 300 available; with
        ''' 400 available the result is 312 - 18 = 294.
        ''' </summary>
        Private Sub CambiarTamano(ByVal sender As Object, ByVal e As EventArgs)
            Dim iWidth As Integer = 0
            Dim iHeight As Integer = 0
            Dim iExtra As Integer = 18
            Dim iMargen As Integer = 3

            If Me.ModuloDetallesActivo Then
                iWidth = gGridDetalles.RowHeadersWidth
                For i As Integer = 0 To gGridDetalles.Columns.Count - 1
                    If gGridDetalles.Columns(i).Visible Then
                        iWidth += gGridDetalles.Columns(i).Width
                    End If
                Next

                iWidth += iExtra + iMargen

                If iAnchoDisponible <> 0 AndAlso iWidth > iAnchoDisponible Then
                    gGridDetalles.Width = iAnchoDisponible
                Else
                    gGridDetalles.Width = iWidth - iExtra
                End If

            End If

        End Sub

        Public Overridable Sub CogeParametros(ByVal mygestorParametros As Datos.GestorParametros)
        End Sub

        Public Sub gGridPrincipal_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As DataGridViewCellToolTipTextNeededEventArgs)
            ' Supplies the configured tooltip for data cells of the icon column; header cells with
            ' index -1 are excluded.
            If e.RowIndex > -1 AndAlso _
                e.ColumnIndex > -1 AndAlso _
                CType(sender, System.Windows.Forms.DataGridView).Columns(e.ColumnIndex).Name = "uxColumnIconoDetalle" Then
                e.ToolTipText = Me.ToolTipText
            End If
        End Sub


        Private Sub OcultarGridCurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' Any move of the main grid's current cell closes the pop-up.
            Me.OcultarGrid()
        End Sub
    End Class

End Class
End Namespace
