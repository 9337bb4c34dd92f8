' Adds an observations icon column to a search form's main grid. A click on that column shows a
' popup ObservacionesForm for the clicked record, hosted in a bordered panel next to the cell.
' CargaIconoObservacion prepares the grid and wires its events, MostrarObservaciones reads the
' record id and builds and positions the panel and form, and CerrarFormularioObservaciones tears
' both down. The close runs on every sort, scroll, data source change, current-cell change and
' form resize. The form and panel are Shared fields, so at most one popup exists across all
' instances, and opening one closes any other first.
Imports System.ComponentModel
Imports Recursos.Comun

Namespace Observaciones

    ''' <summary>
    '''Objeto que engloba la información del módulo de observaciones
    ''' </summary>
    <ToolboxItem(False)> _
    Public Class InformacionObservaciones
        Inherits System.ComponentModel.Component

#Region " Campos del módulo de observaciones "
        ''' <summary>
        ''' Must be True before MostrarObservaciones does anything; with False a click on the icon
        ''' returns at once, though CargaIconoObservacion still adds the columns and handlers.
        ''' </summary>
        Private bModuloObservacionesActivo As Boolean = False
        ''' <summary>
        ''' Copied onto the popup form as its IdTipoPropietario each time a popup opens.
        ''' </summary>
        Private iIdTipoPropietario As Integer = 0
        Private myListaIdCampoEspecificoTipoPropietario As New List(Of Integer)
        ''' <summary>
        ''' Shared by all instances, so a click in any grid closes a popup opened from another grid.
        ''' </summary>
        Private Shared myObservacionesForm As ObservacionesForm
        ''' <summary>
        ''' Assigned when this instance creates the icon column.
        ''' </summary>
        Private WithEvents myColumnIcono As DataGridViewTextBoxColumn
        ''' <summary>
        ''' -1 until a data cell of the icon column is clicked; afterwards it holds the row index of
        ''' the last such click, whether or not the popup opened.
        ''' </summary>
        Private iRowIndex As Integer = -1
        ''' <summary>
        ''' Room in pixels to the right of the clicked cell, written by MostrarObservaciones through
        ''' Me. and compared with the popup width to choose the side.
        ''' </summary>
        Private iAnchoDisponible As Integer
        ''' <summary>
        ''' Bordered host control for the popup; Shared like the form and cleared on each close.
        ''' </summary>
        Private Shared myPanel As Panel
        ''' <summary>
        ''' Scratch index used while inserting; it ends as the icon column's position.
        ''' </summary>
        Private iNumeroColumna As Integer

#End Region

#Region " Properties "

        <Category("Varios (módulo de observaciones)"), Browsable(True), DefaultValue(False), Description("Obtiene o establece si en este formulario está activo el módulo de observaciones (ver los campos).")> _
        Public Property ModuloObservacionesActivo() As Boolean
            Get
                Return bModuloObservacionesActivo
            End Get
            Set(ByVal Value As Boolean)
                bModuloObservacionesActivo = Value
            End Set
        End Property

        <Category("Varios (módulo de observaciones)"), Browsable(True), DefaultValue(0), Description("Obtiene o establece el IdTipoPropietario de este formulario.")> _
        Public Property IdTipoPropietario() As Integer
            Get
                Return iIdTipoPropietario
            End Get
            Set(ByVal Value As Integer)
                iIdTipoPropietario = Value
            End Set
        End Property

        <Category("Varios (módulo de observaciones)"), Browsable(True), DefaultValue(0), Description("Obtiene o establece si se cargan iconos de forma mas llamativa.")> _
        Public Property IconosLLamativos() As Boolean = False

        <Browsable(False), DefaultValue(0)> _
        Public Property NumeroObservaciones() As Integer

#End Region

#Region " Métodos "

        ''' <summary>
        ''' The two columns are added only once, detected by the icon column's name. The handlers
        ''' below are detached and attached again on every call, so each is attached once.
        ''' </summary>
        Public Sub CargaIconoObservacion(ByVal myFormulario As Recursos.Comun.ControlUX.GalvaraFormBusqueda)

            Dim bColumnaExistente As Boolean = False
            Dim myColumnNumeroObservaciones As DataGridViewTextBoxColumn
            With myFormulario.GridPrincipal

                ' When found, only the tooltip is reset and the loop stops at the first match; the
                ' hidden count column is not checked on its own.
                If .Columns.Count > 0 Then

                    Dim i As Integer
                    For i = 0 To .Columns.Count - 1
                        If .Columns(i).Name = "uxColumnIconoObservacion" Then
                            .Columns(i).ToolTipText = "Observaciones"
                            bColumnaExistente = True
                            Exit For
                        End If
                    Next i
                End If

                If Not bColumnaExistente Then

                    ' Both columns go at the end of the grid. For example, on a grid with 5
                    ' columns the hidden count column takes index 5, and after ColumnCount is read
                    ' again the icon column takes index 6.
                    iNumeroColumna = .ColumnCount
                    myColumnNumeroObservaciones = New DataGridViewTextBoxColumn
                    With myColumnNumeroObservaciones
                        .Name = "uxColumnNumeroObservaciones"
                        ' Binds to the NumeroObservaciones member of each bound row;
                        ' MostrarObservaciones reads this cell to decide whether the popup starts
                        ' in new-observation mode.
                        .DataPropertyName = "NumeroObservaciones"
                        .Visible = False
                    End With
                    .Columns.Insert(iNumeroColumna, myColumnNumeroObservaciones)

                    iNumeroColumna = .ColumnCount
                    myColumnIcono = New DataGridViewTextBoxColumn()
                    With myColumnIcono
                        .Name = "uxColumnIconoObservacion"
                        .HeaderText = "Obs"
                        ' Fixed 30-pixel width that is not changed by column auto-sizing, and no
                        ' sorting because the column has no bound data.
                        .Width = 30
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                        .Resizable = DataGridViewTriState.True
                        .SortMode = DataGridViewColumnSortMode.NotSortable
                        .ToolTipText = "Observaciones"
                    End With

                    .Columns.Insert(iNumeroColumna, myColumnIcono)

                End If

            End With
            RemoveHandler myFormulario.GridPrincipal.CellMouseClick, AddressOf MostrarObservaciones
            RemoveHandler myFormulario.GridPrincipal.CurrentCellChanged, AddressOf CerrarObservacionesGridCurrentCellChanged
            RemoveHandler myFormulario.GridPrincipal.Sorted, AddressOf CerrarObservacionesGridSorted
            RemoveHandler myFormulario.GridPrincipal.Scroll, AddressOf CerrarObservacionesGridScroll
            RemoveHandler myFormulario.GridPrincipal.CellToolTipTextNeeded, AddressOf gGridPrincipal_CellToolTipTextNeeded
            RemoveHandler myFormulario.GridPrincipal.DataSourceChanged, AddressOf CerrarObservacionesGridSorted
            RemoveHandler myFormulario.ResizeEnd, AddressOf CerrarObservacionesGridResizeEnd
            AddHandler myFormulario.GridPrincipal.CellMouseClick, AddressOf MostrarObservaciones
            AddHandler myFormulario.GridPrincipal.CurrentCellChanged, AddressOf CerrarObservacionesGridCurrentCellChanged
            AddHandler myFormulario.GridPrincipal.Sorted, AddressOf CerrarObservacionesGridSorted
            AddHandler myFormulario.GridPrincipal.Scroll, AddressOf CerrarObservacionesGridScroll
            AddHandler myFormulario.GridPrincipal.CellToolTipTextNeeded, AddressOf gGridPrincipal_CellToolTipTextNeeded
            AddHandler myFormulario.GridPrincipal.DataSourceChanged, AddressOf CerrarObservacionesGridSorted
            AddHandler myFormulario.ResizeEnd, AddressOf CerrarObservacionesGridResizeEnd

        End Sub

        ''' <summary>
        ''' Handles every cell click on the grid. It first closes any open popup, then opens a popup
        ''' for the row's record only when a data row of the icon column was clicked.
        ''' </summary>
        Private Sub MostrarObservaciones(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)

            Dim newHeight As Integer = Nothing, newWidth As Integer = 0
            Dim iTop As Integer
            Dim iAnchoDisponible As Integer
            Dim iAltoDisponible As Integer
            Dim iAltoDisponibleRepintar As Integer
            Dim iAltoDisponibleSubirControl As Integer
            Dim iNuevoAncho As Integer
            Dim iNuevoAlto As Integer
            Dim iIdPropietarioActual = 0
            Dim bGirar As Boolean
            Dim filaRegistro As DataRow

            If Not ModuloObservacionesActivo Then Exit Sub
            ' Read before closing, because closing sets the form to Nothing; the id check further
            ' down uses it so that a second click on the same record's icon closes the popup
            ' instead of reopening it.
            If Not myObservacionesForm Is Nothing Then iIdPropietarioActual = myObservacionesForm.IdPropietario
            CerrarFormularioObservaciones()

            Dim gGridPrincipal As DataGridView
            gGridPrincipal = TryCast(sender, DataGridView) : If gGridPrincipal Is Nothing Then Exit Sub

            ' Header clicks (RowIndex -1) and clicks on other columns end here after the close
            ' above, so any other click in the grid only dismisses the popup.
            If gGridPrincipal.Columns("uxColumnIconoObservacion") IsNot Nothing AndAlso e.ColumnIndex = gGridPrincipal.Columns("uxColumnIconoObservacion").Index AndAlso e.RowIndex >= 0 Then

                Dim formulario As Recursos.Comun.ControlUX.GalvaraFormBusqueda20 = TryCast(gGridPrincipal.FindForm(), Recursos.Comun.ControlUX.GalvaraFormBusqueda20)
                ' The id column name and AntesUtilizarRegistros come from this form type; on any
                ' other form the click only closes the popup.
                If formulario Is Nothing Then Exit Sub
                formulario.AntesUtilizarRegistros()
                filaRegistro = Recursos.Comun.ControlUX.CogeRegistro(gGridPrincipal.Rows(e.RowIndex))

                ' A record id of zero or less triggers a second AntesUtilizarRegistros call before
                ' the id is read again; if it is still not positive, a message is shown instead of
                ' the popup.
                If CInt(filaRegistro. _
                Item(formulario.NombreIdRegistro)) <= 0 Then
                    formulario.AntesUtilizarRegistros()
                End If

                If CInt(filaRegistro. _
                Item(formulario.NombreIdRegistro)) <= 0 Then

                    MsgBox("No se pueden mostrar las observaciones relacionadas con el registro.", MsgBoxStyle.Information, "Módulo de observaciones.")

                Else

                    ' Same record as the popup just closed: stopping here turns the click into a
                    ' close toggle.
                    If iIdPropietarioActual = CInt(filaRegistro. _
                    Item(formulario.NombreIdRegistro)) Then Exit Sub

                    ' Wait cursor only on the path that builds the popup; it is reset to Default
                    ' further down on every path through this block.
                    If Not formulario Is Nothing Then formulario.Cursor = Cursors.WaitCursor

                    ' 2 Páneles y 1 formulario debido a fallos del rectangulo que se queda pintado al hacer scroll
                    '  - Uno panel con borde sin relleno
                    '  - Otro panel con relleno sin borde
                    '  - Uno formulario
                    If Datos.IsNullOrNothing(myPanel) Then
                        myPanel = New Panel()
                    End If
                    ' CerrarFormularioObservaciones above leaves this field Nothing whenever a
                    ' form existed, so a new ObservacionesForm is built here on each opening.
                    If Datos.IsNullOrNothing(myObservacionesForm) Then
                        ' El formulario se crea una vez y se va ocultando y 
                        'mostrando cuando se necesite y no cuando se muestren las 
                        'observaciones se laque el control. enaaotro caso se peta 
                        'por eso.
                        myObservacionesForm = New ObservacionesForm()
                    End If
                    ' Drawing of both controls is suspended while they are positioned, sized and
                    ' filled, and resumed only after the form is attached to the panel.
                    ControlUX.SuspendDrawing(myPanel)
                    ControlUX.SuspendDrawing(myObservacionesForm)


                    myObservacionesForm.IdTipoPropietario = iIdTipoPropietario
                    myObservacionesForm.IdPropietario = CInt(filaRegistro.Item(formulario.NombreIdRegistro))
                    myObservacionesForm.DataGridViewRowActual = gGridPrincipal.Rows(e.RowIndex)
                    'CALCULAMOS la anchura y el alto de la ventana de observaciones
                    newHeight = myObservacionesForm.Height
                    newWidth = myObservacionesForm.Width

                    'Cogemos el punto donde se encuentra el cursor para utilizarlo como anchura y alta mocimas útiles
                    Dim pLocation As Point = gGridPrincipal.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True).Location

                    'Obtenemos la anchura y el alto de la celda por defecto disponibiles
                    Dim iDefaultCellWidth As Integer = gGridPrincipal.CurrentCell.Size.Width
                    ' Both sizes come from the grid's CurrentCell rather than from the clicked
                    ' cell's rectangle; the offsets below use them.
                    Dim iDefaultCellHeight As Integer = gGridPrincipal.CurrentCell.Size.Height


                    'Cogemos la posición máxima en la que pinto el observaciones el ancho del cell de la celda (el mínimo necesario para el botón que se clicka
                    iTop = pLocation.X + gGridPrincipal.Location.X - myObservacionesForm.Width
                    'Miramos cuanto ancho que tiene debajo el cell de la celda
                    iAltoDisponible = gGridPrincipal.Height - pLocation.Y - iDefaultCellHeight
                    'Miramos cuanto ancho que tiene por encima el cell de la celda
                    iAltoDisponibleSubirControl = pLocation.Y - gGridPrincipal.ColumnHeadersHeight
                    'Miramos cuanto ancho que tiene a la derecha del cell de la celda
                    Me.iAnchoDisponible = gGridPrincipal.Width - pLocation.X - iDefaultCellWidth
                    ' Cell coordinates are relative to the grid, so the grid's Location is added.
                    ' Example: grid at X 10 and 600 wide, cell at X 400 and 30 wide, form 300
                    ' wide. Room on the right is 170, less than 300, so Left is 400+10-300 = 110
                    ' and the popup ends where the cell begins; with enough room, Left would be
                    ' 440, the cell's right edge.
                    If (Me.iAnchoDisponible < myObservacionesForm.Width) Then
                        myPanel.Left = iTop
                    Else
                        myPanel.Left = iTop + iDefaultCellWidth + myObservacionesForm.Width
                    End If
                    'iAltoDisponibleRepintar
                    bGirar = False
                    ' If the room below the cell is smaller than the form, the popup flips above
                    ' the cell, and the room above down to the column headers becomes the limit.
                    ' Example: grid 400 high, cell at Y 300 and 20 high, form 150 high, headers
                    ' 25: below is 80 and above is 275, so it flips.
                    If iAltoDisponible < newHeight Then
                        bGirar = True
                        iAltoDisponibleRepintar = iAltoDisponibleSubirControl
                    Else
                        iAltoDisponibleRepintar = iAltoDisponible
                    End If

                    ' When the form fits, a flipped popup ends at the cell's top edge (150 above Y
                    ' in the example). When it does not fit, a flipped popup starts just under the
                    ' headers; an unflipped one always starts under the cell.
                    If (newHeight < iAltoDisponibleRepintar) Then
                        If bGirar Then
                            myPanel.Top = pLocation.Y + gGridPrincipal.Location.Y - newHeight
                        Else
                            myPanel.Top = pLocation.Y + gGridPrincipal.Location.Y + iDefaultCellHeight
                        End If
                    Else
                        If bGirar Then
                            myPanel.Top = pLocation.Y + gGridPrincipal.Location.Y - iAltoDisponibleRepintar
                        Else
                            myPanel.Top = pLocation.Y + gGridPrincipal.Location.Y + iDefaultCellHeight
                        End If

                    End If

                    myPanel.Width = myObservacionesForm.Width
                    myPanel.Height = myObservacionesForm.Height

                    myPanel.BorderStyle = BorderStyle.FixedSingle
                    ' Added to the grid's parent, whose coordinate space matches the Left and Top
                    ' computed above, so the popup can extend outside the grid's own bounds.
                    gGridPrincipal.Parent.Controls.Add(myPanel)

                    ' Rows whose hidden count cell gives 0, with 0 passed as the fallback to
                    ' Datos.IsNullOrNothing, open the form in new-observation mode.
                    If CInt(Datos.IsNullOrNothing(DirectCast(sender, DataGridView).Rows(e.RowIndex).Cells("uxColumnNumeroObservaciones").Value, 0)) = 0 Then
                        myObservacionesForm.NuevaObservacion = True
                    End If

                    ' The panel is raised over the grid, then the form is attached to it and
                    ' raised too, before drawing resumes.
                    myPanel.BringToFront()
                    ControlUX.AcoplarFormularioAControl(CType(myPanel, Control), CType(myObservacionesForm, ControlUX.GalvaraForm))
                    myObservacionesForm.BringToFront()
                    ControlUX.ResumeDrawing(myPanel)
                    ControlUX.ResumeDrawing(myObservacionesForm)

                End If

                If Not formulario Is Nothing Then formulario.Cursor = Cursors.Default

                iRowIndex = e.RowIndex

            End If

        End Sub


        ''' <summary>
        ''' Returns at once when no popup form exists. Otherwise it detaches the form from the
        ''' panel, closes it and clears both Shared references, so the next MostrarObservaciones
        ''' builds the popup from scratch.
        ''' </summary>
        Public Sub CerrarFormularioObservaciones()

            If myObservacionesForm Is Nothing Then Exit Sub
            ' Drawing stays suspended while the form is detached and closed, and is resumed just
            ' before the panel is hidden.
            If Not Datos.IsNullOrNothing(myPanel) Then ControlUX.SuspendDrawing(myPanel)

            ControlUX.DesacoplarFormularioDeControl(CType(myPanel, Control), CType(myObservacionesForm, ControlUX.GalvaraForm))
            myObservacionesForm.Close()
            myObservacionesForm = Nothing

            If Not Datos.IsNullOrNothing(myPanel) Then
                ControlUX.ResumeDrawing(myPanel)
                myPanel.Visible = False
                myPanel.Dispose()
            End If
            ' The panel is hidden and disposed, which also removes it from its parent's Controls.
            ' Then this reference is dropped.
            myPanel = Nothing

        End Sub

        ''' <summary>
        ''' Also attached to DataSourceChanged. This and the other close handlers dismiss the popup
        ''' because its Left and Top were fixed from cell coordinates at opening and no longer match
        ''' the cell after a sort, scroll, reload or resize.
        ''' </summary>
        Private Sub CerrarObservacionesGridSorted(ByVal sender As Object, ByVal e As EventArgs)
            CerrarFormularioObservaciones()
        End Sub

        Private Sub CerrarObservacionesGridScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
            CerrarFormularioObservaciones()
        End Sub

        Private Sub CerrarObservacionesGridDataBinding(ByVal sender As Object, ByVal e As DataGridViewBindingCompleteEventArgs)

        End Sub

        ''' <summary>
        ''' Closes the popup on any change of current cell, including moves made with the keyboard.
        ''' </summary>
        Private Sub CerrarObservacionesGridCurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs)
            CerrarFormularioObservaciones()
        End Sub

        Private Sub CerrarObservacionesGridResizeEnd(ByVal sender As Object, ByVal e As EventArgs)
            CerrarFormularioObservaciones()
        End Sub

        ''' <summary>
        ''' Sets the tooltip only on data cells of the icon column; headers and other columns keep
        ''' whatever the grid supplies.
        ''' </summary>
        Public Sub gGridPrincipal_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs)

            If e.RowIndex > -1 AndAlso e.ColumnIndex > -1 AndAlso CType(sender, DataGridView).Columns(e.ColumnIndex).Name = "uxColumnIconoObservacion" Then
                e.ToolTipText = "Observaciones"
            End If

        End Sub

        ''' <summary>
        ''' Public handler with an event signature whose only effect is closing the popup.
        ''' </summary>
        Public Sub CargarIconos(ByVal sender As Object, ByVal e As EventArgs)
            CerrarFormularioObservaciones()
        End Sub

#End Region


    End Class

End Namespace
