Imports Recursos.PaqueteIdiomaMenuGrid

Imports System.Collections.Generic


Imports System.Drawing.Printing
Imports System.Threading.Thread
Imports System.Windows.Forms
Imports Recursos.Comun
Imports Recursos.Comun.ColoresPredeterminados

Partial Public Class MenuGrid
    Inherits ContextMenuStrip


    ''' <summary>
    ''' Filter menu labels longer than this are cut to this length plus " ...". A 60-character value
    ''' shows its first 50 characters and then " ...", and the full text goes in the tooltip.
    ''' </summary>
    Public Const MaxMenuTextChars As Integer = 50

    'Listado de ColumnaGridInfo con estado inicial del grid

    'Listado de ColumnaGridInfo con orden ancho y visibilidad de columnas del grid


    Private Sub CreaMenuFormulario()

        Try
            ' The event is raised only while base insertion is requested and not yet done. This
            ' method never sets bInsertadosElementosBase itself.
            If bInsertarElementosBase = True And bInsertadosElementosBase = False Then
                RaiseEvent InsertarElementosBaseChanged(Me, New EventArgs())
            End If


            Dim bMenuClonado As ToolStripMenuItem
            Dim bBotonMenu As ToolStripButton
            'ANTES de esta función  se deben haber ejecutado el SetContextMenuStrip y el SetFormulario. 


            Dim Fb As ControlUX.GalvaraFormBusqueda = TryCast(myForm, ControlUX.GalvaraFormBusqueda)
            ' Only this form type has a MenuStrip to clone. For any other form the method returns
            ' before creating the "Acciones" item and leaves bIntegradoMenuAcciones unset.
            If Fb Is Nothing Then Exit Sub

            myMenuFormulario = New ToolStripMenuItem
            myMenuFormulario.Text = "Acciones"
            myMenuFormulario.Image = GLOBAL_ResourceManager.GetObject("PuntoAzulClaroReducido16")
            ' If there is no "other options" menu, the "Acciones" item is still filled but is not
            ' attached anywhere.
            If myMenuOtrasOpciones IsNot Nothing Then
                myMenuOtrasOpciones.DropDownItems.Insert(0, myMenuFormulario)
            End If

            For Each MenuElemento As ToolStripMenuItem In Fb.MenuStrip.Items
                If MenuElemento.Visible = True Then
                    ' Top-level menus with no child entries are skipped, so empty headers never
                    ' appear in the copy.
                    If MenuElemento.DropDownItems.Count = 0 Then Continue For
                    bMenuClonado = myMenuFormulario.DropDownItems.Add(MenuElemento.Text)
                    bMenuClonado.Image = GLOBAL_ResourceManager.GetObject("PuntoAzulClaroReducido16")
                    bMenuClonado.Tag = MenuElemento.Tag
                    For Each SubMenuElemento As ToolStripItem In MenuElemento.DropDownItems
                        ' A child entry is copied only when its Tag holds a visible
                        ' ToolStripButton. The third argument of Add is the click handler, so that
                        ' button's Tag must hold an EventHandler, which the copied entry then runs
                        ' on click.
                        If TypeOf (SubMenuElemento.Tag) Is ToolStripButton Then
                            bBotonMenu = SubMenuElemento.Tag
                            If bBotonMenu.Visible = True Then
                                bMenuClonado.DropDownItems.Add(SubMenuElemento.Text, SubMenuElemento.Image, bBotonMenu.Tag)
                            End If
                        End If
                    Next
                End If
            Next


            bIntegradoMenuAcciones = True

        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Takes a snapshot of every column's auto-size mode, width, position and visibility before any
    ''' saved settings are applied. ColumnaEstaOcultaDesdeInicio reads this list.
    ''' </summary>
    Private Sub GuardaEstadoInicial()
        myListColumnasInicial = New List(Of ColumnaGridInfo)
        For Each col As DataGridViewColumn In myDataGridView.Columns
            myListColumnasInicial.Add(New ColumnaGridInfo(col, col.AutoSizeMode, col.Width, col.DisplayIndex, col.Visible))
        Next
        bEstadoInicialGuardado = True
    End Sub

    ''' <summary>
    ''' Fill columns are recalculated to share the free space, which would override widths set
    ''' explicitly. Switching them to None lets saved widths stay as given.
    ''' </summary>
    Private Sub QuitaAutoSizeFill()
        For Each col As DataGridViewColumn In myDataGridView.Columns
            If col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill Then
                col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
        Next
    End Sub

    ''' <summary>
    ''' Click handler for the filter-by-value entries; the entry's Tag holds the value to match. In
    ''' hide mode it hides non-matching rows directly; otherwise it builds a row filter expression
    ''' for ManejarVistaDeDatos.
    ''' </summary>
    Private Sub FiltraPorValor(sender As Object, e As System.EventArgs)
        Try
            Dim bMenuItem As ToolStripItem = sender

            If bOcultarColumnas = True Then
                ' DataGridView refuses to hide the row that holds the current cell, so the current
                ' cell is cleared first.
                myDataGridView.CurrentCell = Nothing
                For Each row As DataGridViewRow In myDataGridView.Rows
                    ' Null cells are mapped to NullKey before comparing, so an entry tagged
                    ' NullKey matches exactly the empty cells.
                    If CStr(IsNullOrNothing(row.Cells(myColumnaActual.Name).Value, NullKey)) = CogeTextoSinNulos(bMenuItem.Tag) Then
                        row.Visible = True
                    Else
                        row.Visible = False
                    End If
                Next
            Else
                ' A filter such as "= 'x'" can never match a null, so the NullKey tag becomes an
                ' IS NULL test instead.
                If CogeTextoSinNulos(bMenuItem.Tag) = NullKey Then
                    ManejarVistaDeDatos("[" & myColumnaActual.DataPropertyName & "] IS NULL", String.Empty)
                Else
                    ' Brackets allow column names with spaces, and single quotes are doubled. For
                    ' example, the value it's becomes 'it''s' inside the expression.
                    ManejarVistaDeDatos("[" & myColumnaActual.DataPropertyName & "] = '" & CogeTextoSinNulos(bMenuItem.Tag).Replace("'", "''") & "'", String.Empty)
                End If
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, myForm)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the filter submenu from the current column's distinct values, with one entry per
    ''' formatted text and a count of matching rows. Only DataTable and DataView sources are
    ''' handled; any other source leaves the menu unchanged.
    ''' </summary>
    Private Sub CargaFiltrarPorValor()
        Dim bWarningMaxValues As Boolean
        Dim bClaveMenu As String = String.Empty
        Dim bNumeroKeys As Integer
        Dim bClaveKey As Object = Nothing
        Dim bTextoKey As String


        Dim bTipoDataSource As String = TypeName(myDataGridView.DataSource)
        If bTipoDataSource <> "DataTable" AndAlso bTipoDataSource <> "DataView" Then Exit Sub
        ' The SortedDictionary keeps entries sorted by display text using the default string
        ' comparer, which sets the order of the menu.
        myListColumnaValorInfo = New SortedDictionary(Of String, ColumnaValorInfo)
        For Each row As DataGridViewRow In myDataGridView.Rows
            ' A row whose cell cannot be read is skipped without notice.
            Try
                bClaveMenu = CogeTextoSinNulos(row.Cells(myColumnaActual.Name).FormattedValue)
                If bClaveMenu Is Nothing Then
                    bClaveMenu = NullKey
                End If

                ' The raw value, not the formatted text, becomes the filter value. DBNull is
                ' replaced by NullKey so that FiltraPorValor takes its IS NULL branch.
                If row.Cells(myColumnaActual.Name).Value Is DBNull.Value Then
                    bClaveKey = NullKey
                Else
                    bClaveKey = row.Cells(myColumnaActual.Name).Value
                End If

                ' When a row repeats a display text, only the count goes up. The raw value from
                ' the first row with that text is the one kept.
                If myListColumnaValorInfo.ContainsKey(bClaveMenu) Then
                    Dim bColumnaValorInfo As ColumnaValorInfo =
                        myListColumnaValorInfo(bClaveMenu)
                    bColumnaValorInfo.AumentarRepeticion()
                Else
                    myListColumnaValorInfo.Add(bClaveMenu, New ColumnaValorInfo(bClaveMenu, bClaveKey))
                End If
            Catch ex As Exception
            End Try
        Next

        myMenuFiltrarPorValor.DropDownItems.Clear()
        Dim bItemMenu As ToolStripItem
        For Each bColumnaValorInfo As ColumnaValorInfo In myListColumnaValorInfo.Values


            ' The limit is checked before each entry is added, so the warning appears only when
            ' there are more than MaxKeys distinct values. In that case the first MaxKeys entries
            ' in sorted order are shown.
            If bNumeroKeys = MaxKeys Then
                bWarningMaxValues = True
                Exit For
            Else
                If String.IsNullOrEmpty(bColumnaValorInfo.Texto) Then
                    bTextoKey = EmptyString
                Else
                    If bColumnaValorInfo.Texto.Length > MaxMenuTextChars Then
                        bTextoKey = bColumnaValorInfo.Texto.Substring(0, MaxMenuTextChars) & " ..."
                    Else
                        bTextoKey = bColumnaValorInfo.Texto
                    End If
                End If
                ' Line breaks are flattened after truncation, so the text "a" + CrLf + "b" is
                ' shown as "a b".
                bTextoKey = bTextoKey.Replace(vbCrLf, " ")
                bTextoKey = bTextoKey.Trim(" "c)

                bColumnaValorInfo.TextoMostrar = bTextoKey

                ' The label includes the row count, for example "Madrid (3)". The Tag keeps the
                ' raw value that FiltraPorValor compares against.
                bItemMenu = myMenuFiltrarPorValor.DropDownItems.Add(bTextoKey & " (" & bColumnaValorInfo.Repeticiones & ")", GLOBAL_ResourceManager.GetObject("PuntoAzulClaroReducido16"), AddressOf FiltraPorValor)
                bItemMenu.Tag = bColumnaValorInfo.Valor
                bItemMenu.ToolTipText = bColumnaValorInfo.Texto
                bNumeroKeys += 1
            End If

        Next
        If bWarningMaxValues Then
            ' The warning entry has no click handler, so it only informs the user.
            bItemMenu = myMenuFiltrarPorValor.DropDownItems.Add("Máximo de " & MaxKeys & " valores alcanzado ...", GLOBAL_ResourceManager.GetObject("PuntoAzulClaroReducido16"))
        End If
    End Sub


    ''' <summary>
    ''' Rebuilt on every call so that each Coge* function serializes the grid's current state.
    ''' </summary>
    Private Sub CreaListColumnasPersonalizado()
        myListColumnasPersonalizado = New List(Of ColumnaGridInfo)
        For Each col As DataGridViewColumn In myDataGridView.Columns
            myListColumnasPersonalizado.Add(New ColumnaGridInfo(col, col.AutoSizeMode, col.Width, col.DisplayIndex, col.Visible))
        Next
    End Sub

    ''' <summary>
    ''' Writes "name=width" for each column, using 0 for hidden columns. For example,
    ''' "Nombre=120,Fecha=0"; an empty grid gives "".
    ''' </summary>
    Private Function CogeAnchoColumnas() As String
        Dim bCadena As String = String.Empty
        Dim bSeparador As Char = ","
        Dim bIguala As Char = "="

        CreaListColumnasPersonalizado()

        For Each columnaInfo As ColumnaGridInfo In myListColumnasPersonalizado
            If columnaInfo.VisibleEstado Then
                bCadena = bCadena & columnaInfo.Columna.Name & bIguala & columnaInfo.AnchoEstado & bSeparador
            Else
                bCadena = bCadena & columnaInfo.Columna.Name & bIguala & "0" & bSeparador
            End If
        Next

        bCadena = bCadena.TrimEnd(bSeparador)
        Return bCadena
    End Function

    ''' <summary>
    ''' Reads text in the form produced by CogeAnchoColumnas. An entry without "=", or with a width
    ''' that is not a number, throws inside the Try and is skipped.
    ''' </summary>
    Private Sub EstableceAnchoColumnas(ByVal cadena As String)
        Dim bSeparador As Char = ","
        Dim bIguala As Char = "="
        Dim bListaOrdenColumnas As String() = cadena.Split(bSeparador)
        Dim bIrOrdenColumnas As String()
        Dim bNombreColumna As String
        Dim bVisible As String
        For Each bOrdenColumna As String In bListaOrdenColumnas
            Try
                bIrOrdenColumnas = bOrdenColumna.Split(bIguala)
                bNombreColumna = bIrOrdenColumnas(0)
                bVisible = bIrOrdenColumnas(1)
                If myDataGridView.Columns.Contains(bNombreColumna) Then
                    ' Auto-sizing is turned off first so that the width assigned below is not
                    ' recalculated.
                    myDataGridView.Columns(bNombreColumna).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    ' A width of 0 means the column was hidden when it was saved.
                    If CInt(bVisible) = 0 Then
                        myDataGridView.Columns(bNombreColumna).Visible = False
                    Else
                        'si está ocultada desde inicio, no se pone visible, para que no pueda venir cargada del grid o configuracion grid con columnas visibles que sean ocultas por defecto
                        If Not ColumnaEstaOcultaDesdeInicio(bNombreColumna) Then
                            myDataGridView.Columns(bNombreColumna).Visible = True
                            myDataGridView.Columns(bNombreColumna).Width = CInt(bVisible)
                        End If
                    End If
                End If
            Catch
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Also returns True for a column missing from the initial snapshot, so a column added later is
    ''' never made visible by a saved width.
    ''' </summary>
    Private Function ColumnaEstaOcultaDesdeInicio(ByVal columna As String) As Boolean
        For Each CI As ColumnaGridInfo In myListColumnasInicial
            If CI.ColumnaNombreInterno = columna Then
                If CI.VisibleEstado Then
                    Return False
                Else
                    Return True
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Writes "name=DisplayIndex" for every column, hidden ones included.
    ''' </summary>
    Private Function CogeOrdenColumnas() As String
        Dim bCadena As String = String.Empty
        Dim bSeparador As Char = ","
        Dim bIguala As Char = "="
        CreaListColumnasPersonalizado()
        For Each columnaInfo As ColumnaGridInfo In myListColumnasPersonalizado
            bCadena = bCadena & columnaInfo.Columna.Name & bIguala & columnaInfo.DisplayIndexEstado & bSeparador
        Next
        bCadena = bCadena.TrimEnd(bSeparador)
        Return bCadena
    End Function

    ''' <summary>
    ''' Saved entries are placed in a DataTable so they can be sorted by index. Each DisplayIndex is
    ''' then assigned from left to right, which shifts the other columns predictably. The text must
    ''' be non-empty and every entry must contain "=", because this parsing loop has no Try around
    ''' it.
    ''' </summary>
    Private Sub EstableceOrdenColumnas(ByVal cadena As String)
        Dim bSeparador As Char = ","
        Dim bIguala As Char = "="
        Dim bListaOrdenColumnas As String() = cadena.Split(bSeparador)
        Dim bIrOrdenColumnas As String()
        Dim bListOrdenColumnas As DataTable
        Dim bRowsOrdenColumnas As DataRow()
        Dim bIncremento As Integer = 0
        Dim bDetallesForm As ControlUX.GalvaraFormBusqueda = TryCast(myForm, ControlUX.GalvaraFormBusqueda)
        bListOrdenColumnas = New System.Data.DataTable
        bListOrdenColumnas.Columns.Add("Indice", GetType(System.Int32))
        bListOrdenColumnas.Columns.Add("Columna", GetType(System.String))

        ' When the detail module is active and the saved text predates the detail icon column,
        ' that column is placed first and every saved index moves up by one. For example,
        ' "A=0,B=1" becomes icon 0, A 1, B 2.
        If bDetallesForm IsNot Nothing _
            AndAlso bDetallesForm.InformacionDetalles.ModuloDetallesActivo _
            AndAlso bDetallesForm.InformacionDetalles.Cargado _
            AndAlso InStr(cadena, "uxColumnIconoDetalle") = 0 Then

            bListOrdenColumnas.Rows.Add(bListOrdenColumnas.NewRow())
            bListOrdenColumnas.Rows(bListOrdenColumnas.Rows.Count - 1).Item("Indice") = 0
            bListOrdenColumnas.Rows(bListOrdenColumnas.Rows.Count - 1).Item("Columna") = "uxColumnIconoDetalle"
            bIncremento = 1
        End If

        For Each bOrdenColumna As String In bListaOrdenColumnas

            bIrOrdenColumnas = bOrdenColumna.Split(bIguala)


            bListOrdenColumnas.Rows.Add(bListOrdenColumnas.NewRow)
            bListOrdenColumnas.Rows(bListOrdenColumnas.Rows.Count - 1).Item("Indice") = CInt(bIrOrdenColumnas(1)) + bIncremento
            bListOrdenColumnas.Rows(bListOrdenColumnas.Rows.Count - 1).Item("Columna") = bIrOrdenColumnas(0)

        Next

        ' Indice is an Int32 column, so the sort is numeric and 10 comes after 9.
        bRowsOrdenColumnas = bListOrdenColumnas.Select(String.Empty, "Indice")

        ' Layout is suspended so the many DisplayIndex changes are applied in a single pass.
        myDataGridView.SuspendLayout()

        For Each bRow As DataRow In bRowsOrdenColumnas
            Try
                If myDataGridView.Columns.Contains(CStr(bRow("Columna"))) Then
                    ' A saved index beyond the current column count throws here, and that entry is
                    ' skipped.
                    myDataGridView.Columns(CStr(bRow("Columna"))).DisplayIndex = CInt(bRow("Indice"))
                End If
            Catch
            End Try
        Next

        myDataGridView.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Writes "name=direction", where direction is the integer value of OrdenAplicar. It returns ""
    ''' when no sort has been set.
    ''' </summary>
    Private Function CogeOrdenacionColumnas() As String
        Dim bCadena As String = ""
        Dim bSeparador As Char = ","
        Dim bIguala As Char = "="

        If myListOrdenAplicar Is Nothing Then
            Return bCadena
        End If

        For Each columnaOrdenInfo As OrdenarConfigForm.OrdenColumnaGridInfo In myListOrdenAplicar
            bCadena = bCadena & columnaOrdenInfo.Columna.Name & bIguala & CInt(columnaOrdenInfo.OrdenAplicar) & bSeparador
        Next


        bCadena = bCadena.TrimEnd(bSeparador)
        Return bCadena
    End Function

    ''' <summary>
    ''' Reuses the existing list when there is one, so earlier sort entries are discarded. Entries
    ''' without exactly one "=", or naming an unknown column, are dropped.
    ''' </summary>
    Private Sub CreaOrdenacionColumnas(ByVal sCadena As String)
        Dim bSeparador As Char = ","
        Dim bIguala As Char = "="
        Dim bListaOrdenColumnas As String() = sCadena.Split(bSeparador)
        Dim bIrOrdenColumnas As String()

        Dim bNombreColumna As String
        Dim bOrden As String

        If myListOrdenAplicar Is Nothing Then
            myListOrdenAplicar = New List(Of OrdenarConfigForm.OrdenColumnaGridInfo)
        Else
            myListOrdenAplicar.Clear()
        End If


        For Each bOrdenColumna As String In bListaOrdenColumnas
            Try
                bIrOrdenColumnas = bOrdenColumna.Split(bIguala)
                If bIrOrdenColumnas.Length = 2 AndAlso myDataGridView.Columns.Contains(bIrOrdenColumnas(0)) Then
                    bNombreColumna = bIrOrdenColumnas(0)
                    bOrden = bIrOrdenColumnas(1)
                    myListOrdenAplicar.Add(New OrdenarConfigForm.OrdenColumnaGridInfo(myDataGridView.Columns(bNombreColumna),
                                                                           bOrden))
                End If
            Catch
            End Try

        Next

    End Sub

    ''' <summary>
    ''' The list must exist before this runs. DataGridView.Sort replaces the previous sort on each
    ''' call, so with several entries the last one decides the final row order.
    ''' </summary>
    Private Sub AplicaOrdenacionColumnas()
        For Each columnaOrdenInfo As OrdenarConfigForm.OrdenColumnaGridInfo In myListOrdenAplicar
            'ordena cada columna
            myDataGridView.Sort(columnaOrdenInfo.Columna, columnaOrdenInfo.OrdenAplicar)
        Next
    End Sub


    ''' <summary>
    ''' Writes "name=WrapMode", where NotSet is 0, True is 1 and False is 2.
    ''' </summary>
    Private Function CogeMultilineaColumnas() As String
        Dim bCadena As String = String.Empty
        Dim bSeparador As Char = ","
        Dim bIguala As Char = "="

        CreaListColumnasPersonalizado()

        For Each columnaInfo As ColumnaGridInfo In myListColumnasPersonalizado
            bCadena = bCadena & columnaInfo.Columna.Name & bIguala & CInt(columnaInfo.Columna.DefaultCellStyle.WrapMode) & bSeparador
        Next

        bCadena = bCadena.TrimEnd(bSeparador)
        Return bCadena
    End Function

    ''' <summary>
    ''' An empty string returns at once and leaves the row auto-size mode unchanged.
    ''' </summary>
    Private Sub EstableceMultilineaColumnas(ByVal cadena As String)
        Dim bHayMlinea As Boolean
        Dim bSeparador As Char = ","
        Dim bIguala As Char = "="
        If cadena = String.Empty Then Exit Sub
        Dim bListaMultilineaColumnas As String() = cadena.Split(bSeparador)
        Dim bIrMultilineaColumnas As String()
        Dim bNombreColumna As String
        Dim bModoMultilinea As String
        For Each bMultilineaColumna As String In bListaMultilineaColumnas
            Try
                bIrMultilineaColumnas = bMultilineaColumna.Split(bIguala)
                bNombreColumna = bIrMultilineaColumnas(0)
                bModoMultilinea = bIrMultilineaColumnas(1)

                If myDataGridView.Columns.Contains(bNombreColumna) Then
                    ' Only True (stored as 1) enables wrapping. NotSet and False both end up as False.
                    If CInt(bModoMultilinea) = DataGridViewTriState.True Then
                        bHayMlinea = True
                        If myDataGridView.Columns(bNombreColumna).Visible Then
                            ' Wrapped text reads from the top, so right-aligned columns become
                            ' TopRight and all others become TopLeft.
                            If myDataGridView.Columns(bNombreColumna).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight _
                                Or myDataGridView.Columns(bNombreColumna).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight _
                                Or myDataGridView.Columns(bNombreColumna).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight Then
                                myDataGridView.Columns(bNombreColumna).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
                            Else
                                myDataGridView.Columns(bNombreColumna).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
                            End If
                            If myDataGridView.Columns(bNombreColumna).Visible Then
                                myDataGridView.Columns(bNombreColumna).DefaultCellStyle.WrapMode = DataGridViewTriState.True
                                ' The column is sized to its cell content once and then fixed, so
                                ' later edits do not resize it.
                                myDataGridView.Columns(bNombreColumna).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
                                myDataGridView.Columns(bNombreColumna).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                            End If
                        End If

                    Else
                        ' Any value other than True turns wrapping off and fixes the column width.
                        myDataGridView.Columns(bNombreColumna).DefaultCellStyle.WrapMode = DataGridViewTriState.False
                        myDataGridView.Columns(bNombreColumna).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    End If

                End If
            Catch
            End Try
        Next
        ' Rows grow to fit wrapped text only if at least one column wraps.
        If bHayMlinea Then
            myDataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        Else
            myDataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        End If

    End Sub


    ''' <summary>
    ''' Prints the grid as a screenshot, so only what the control currently shows on screen reaches
    ''' the page.
    ''' </summary>
    Private Sub myPrintDocument_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles myPrintDocument.PrintPage
        ' Create a new Bitmap object with the width and 
        ' the height of the Datagridview so that it can hold 
        ' all of the Datagridview pixels
        Using bmDataGridView As New Bitmap(myDataGridView.Width, myDataGridView.Height)
        ' Repaints first so that pending changes appear in the captured image.
        myForm.Refresh()
        ' used to write DataGridView pixels to Bitmap
        myDataGridView.DrawToBitmap(bmDataGridView, New Rectangle(0, 0, myDataGridView.Width, myDataGridView.Height))

        ' use PrintPage event to draw Bitmap to PrintPageEventArg's
        ' Graphics object
        e.Graphics.DrawImage(bmDataGridView, New Point(0, 0))
        End Using

        ' specify the orientation of the printing 
        e.PageSettings.Landscape = True

        ' PrintPage event to raised once
        e.HasMorePages = False


    End Sub

End Class
