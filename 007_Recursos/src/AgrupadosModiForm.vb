' Builds a grouped summary of another form's grid. The user picks grouping fields, with days,
' months or years for dates, and value functions: Contador, Suma, Máximo, Mínimo and Media, plus
' "%", "Acumulado" and "% de" columns derived from other value columns. The choices live in two
' DataTables, myTableCampos for grouping fields and myTableValores for value functions.
' RecalculaResultados turns them into the result grid: it copies and sorts the source rows, writes
' one output row per run of equal keys, fills the derived columns and appends a totals row.
' Derived rows point at other value rows by their position (IndiceColumna, IndiceColumna2), so
' every insert or delete renumbers those positions. Definitions are loaded and saved through
' stored procedures keyed by the form's Id.
#Region " Imports "

Imports System.Text
Imports System.Drawing
Imports Recursos.Comun
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.Datos
Imports Recursos.Comun.Genericos
Imports Recursos.Comun.Office

#End Region

''' <summary>
''' Edit form built on a base class whose hooks it overrides. PostInicializacion reads
''' DataGridGeneral and DataTableGeneral, so both must be set before it runs. The grid columns
''' always come in the same order: the grouping columns in myTableCampos order, then one column per
''' myTableValores row in the same order, then a hidden "Tag" column.
''' </summary>
Public Class AgrupadosModiForm
    Inherits Comun.ControlUX.GalvaraFormModi20

#Region " Declaraciones "

    'Indice del resultado seleccionado
    Dim iResultadoSeleccionado As Integer
    ''' <summary>
    ''' iResultadoSeleccionado is the result-grid column last right-clicked.
    ''' iIndiceValorSeleccionado is that column minus the number of grouping columns, which is the
    ''' row of myTableValores behind a value column. It is negative when a grouping column was
    ''' clicked. Both are set by the mouse handlers and read later by the menu clicks.
    ''' </summary>
    Dim iIndiceValorSeleccionado As Integer
    'Lista de campos
    Private myTableCampos As New DataTable
    'Lista de valores
    Private myTableValores As New DataTable
    'Indices de los valores a borrar
    Private myListValoresBorrar As New List(Of Integer)
    'Sobreescribimos
    Private _DataTableGeneral As DataTable
    'Sobreescribimos
    Private _DataGridGeneral As DataGridView
    Private _NombreFormularioProcedencia As String
    ''' <summary>
    ''' When not empty it is copied into the form's Tag during PreInicializacion.
    ''' </summary>
    Private _IconoFormularioProcedencia As String
    ''' <summary>
    ''' When True, PreInicializacion switches data access to Personalizado, and for a new grouping
    ''' the name box and save button are hidden.
    ''' </summary>
    Private _ModoWebService As Boolean

#End Region


#Region "Propiedades"

    ''' <summary>
    ''' The source rows to group. RecalculaResultados always works on a copy, so the null and date
    ''' rewrites it makes never reach this table. RecalculaResultadosNuevos replaces it with the
    ''' source grid's new DataSource.
    ''' </summary>
    Public Property DataTableGeneral() As DataTable
        Get
            Return Me._DataTableGeneral
        End Get
        Set(ByVal value As DataTable)
            Me._DataTableGeneral = value
        End Set
    End Property

    ''' <summary>
    ''' The grid whose visible bound columns decide which fields PostInicializacion offers.
    ''' FormClosed detaches RecalculaResultadosNuevos from its DataSourceChanged event.
    ''' </summary>
    Public Property DataGridGeneral() As DataGridView
        Get
            Return Me._DataGridGeneral
        End Get
        Set(ByVal value As DataGridView)
            Me._DataGridGeneral = value
        End Set
    End Property

    Public Property NombreFormularioProcedencia() As String
        Get
            Return Me._NombreFormularioProcedencia
        End Get
        Set(ByVal value As String)
            Me._NombreFormularioProcedencia = value
        End Set
    End Property

    Public Property IconoFormularioProcedencia() As String
        Get
            Return Me._IconoFormularioProcedencia
        End Get
        Set(ByVal value As String)
            Me._IconoFormularioProcedencia = value
        End Set
    End Property

    Public Property ModoWebService() As Boolean
        Get
            Return Me._ModoWebService
        End Get
        Set(ByVal value As Boolean)
            Me._ModoWebService = value
        End Set
    End Property

#End Region

#Region " Métodos "

#Region "Implementaciones"

#Region " Implementaciones por defecto "

    ''' <summary>
    ''' Gives both working tables their schema, so a new grouping can take rows before anything is
    ''' loaded. In myTableValores, CampoValor is the display name and CampoValorNombre the source
    ''' column. CampoValor2 names the second column of a "% de". Porcentaje is 1 for percentage
    ''' rows. IndiceColumna and IndiceColumna2 are positions of other myTableValores rows. Total
    ''' keeps a percentage's denominator.
    ''' </summary>
    Public Overrides Sub PreInicializacion()

        Try
            Me.Text = "Agrupados de " & NombreFormularioProcedencia
            If Not String.IsNullOrEmpty(IconoFormularioProcedencia) Then
                Me.Tag = IconoFormularioProcedencia
            End If

            ' Only sets custom data access. No other branch here looks at the web service flag.
            If (Me.ModoWebService) Then
                iTipoAccesoDatos = TipoAccesoDatosFormulario.Personalizado
            End If

            With Me.myTableCampos.Columns
                .AddRange(New DataColumn() {New DataColumn("Campo", Type.GetType("System.String")), New DataColumn("CampoNombre", Type.GetType("System.String")), New DataColumn("Fecha", Type.GetType("System.String"))})
            End With
            With Me.myTableValores.Columns
                .AddRange(New DataColumn() {New DataColumn("Funcion", Type.GetType("System.String")), New DataColumn("CampoValor", Type.GetType("System.String")), New DataColumn("CampoValor2", Type.GetType("System.String")), New DataColumn("CampoValorNombre", Type.GetType("System.String")), New DataColumn("Porcentaje", Type.GetType("System.Int32")), New DataColumn("Decimales", Type.GetType("System.Int32")), New DataColumn("IndiceColumna", Type.GetType("System.Int32")), New DataColumn("IndiceColumna2", Type.GetType("System.Int32")), New DataColumn("Total", Type.GetType("System.Double"))})
            End With
        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' CargarDatos
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function CargarDatos() As DataTable
        ' The form gets its data through DataTableGeneral, not through this hook, so it returns an
        ' empty table.
        Return New DataTable
    End Function

    ''' <summary>
    ''' CargarControles
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub CargarControles()

        Try

            'Si es un nuevo elemento, nada
            If Id = 0 Then
                ' A new grouping (Id = 0) has nothing stored to load. Only the name box and save
                ' button are toggled, and both are hidden in web service mode.
                uxtxtNombreAgrupado.Visible = Not ModoWebService
                uxbtnGuardar.Visible = Not ModoWebService
                Exit Sub
            End If

            Dim sqlCampos As String = "up_Agrupados_Campos_Select"
            Dim sqlValores As String = "up_Agrupados_Valores_Select"

            ' Both tables are replaced by the stored procedure results, which drops the
            ' PreInicializacion schema. Later code reads columns by name, so the results must
            ' carry the same column names.
            Me.myTableCampos = Comun.Datos.Select(sqlCampos, "@IdAgrupado", Id)
            Me.myTableValores = Comun.Datos.Select(sqlValores, "@IdAgrupado", Id)

            Dim DrowCampos As DataRow
            Dim DrowValores As DataRow

            'Borramos del Listview los campos seleccionado agrupacion campos
            For Each DrowCampos In Me.myTableCampos.Rows
                ' A stored date field's Campo looks like "Fecha(Meses)". For those rows the text
                ' before "(" is the list key. CompruebaVisiblesFechas removes that key only once
                ' Días, Meses and Años are all present. Non-date rows are removed from the list
                ' directly. PostInicializacion clears and refills both lists, so these removals
                ' only hold if it has already run.
                CompruebaVisiblesFechas(If(IsDBNull(DrowCampos("Fecha")), DrowCampos("Campo").ToString, Mid(DrowCampos("Campo").ToString, 1, InStr(DrowCampos("Campo").ToString, "(", CompareMethod.Binary) - 1)))
                'Si no tiene fecha
                If IsDBNull(DrowCampos("Fecha")) Then
                    Me.uxlstCampos.Items.RemoveByKey(DrowCampos("Campo").ToString)
                End If
            Next
            ' Marks the loaded rows as unchanged.
            Me.myTableCampos.AcceptChanges()


            'Borramos del ListView los campos seleccionados de agrupacion valores
            For Each DrowValores In Me.myTableValores.Rows
                ' A value field leaves the list only when Suma, Máximo, Mínimo and Media all exist
                ' for it. Contador is removed as soon as it appears, because only one Contador
                ' column is allowed.
                CompruebaVisiblesFunciones(DrowValores("CampoValor").ToString)
                If DrowValores("Funcion").ToString = "Contador" Then
                    Me.uxlstValores.Items.RemoveByKey("Contador")
                End If
            Next
            Me.myTableValores.AcceptChanges()


            ' Builds the result grid from the loaded definition.
            Me.RecalculaResultados()



        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Fills both pick lists from the source grid's visible bound columns. A column's kind comes
    ''' from the runtime type of its first non-null value in DataTableGeneral. A column whose values
    ''' are all null is not offered at all. DateTime values give a date field. Numeric values give
    ''' an entry in both lists. Anything else is a grouping field only. For example, a column whose
    ''' first value is a Decimal can be grouped on and also summed.
    ''' </summary>
    Public Overrides Sub PostInicializacion()
        Try
            Me.uxlstCampos.Clear()
            Me.uxlstValores.Clear()

            ' Contador is always offered first because it needs no source column.
            Me.uxlstValores.Items.Add(New EltoListView("Contador", "Contador", False))

            'Carga de atributos
            For Each myColumna As DataGridViewColumn In Me.DataGridGeneral.Columns
                If myColumna.Visible AndAlso Not String.IsNullOrEmpty(myColumna.DataPropertyName) Then
                    For Each myFila As DataRow In Me.DataTableGeneral.Rows
                        If Not IsDBNull(myFila(myColumna.DataPropertyName)) Then
                            ' The type is taken from the value object, not from the DataColumn's
                            ' DataType.
                            Select Case myFila(myColumna.DataPropertyName).GetType.Name
                                Case "DateTime"
                                    Me.uxlstCampos.Items.Add(New EltoListView(myColumna.HeaderText, myColumna.DataPropertyName, True))

                                Case "Byte", "Decimal", "Double", "Int32", "Int64", "Int16",
                                    "Single", "UInt32", "UInt64", "UInt16", "Integer"

                                    Me.uxlstCampos.Items.Add(New EltoListView(myColumna.HeaderText, myColumna.DataPropertyName, False))
                                    Me.uxlstValores.Items.Add(New EltoListView(myColumna.HeaderText, myColumna.DataPropertyName, False))
                                Case Else
                                    Me.uxlstCampos.Items.Add(New EltoListView(myColumna.HeaderText, myColumna.DataPropertyName, False))
                            End Select
                            ' Only the first non-null value is inspected, then the scan moves to
                            ' the next column.
                            Exit For
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

#End Region

#End Region

#Region " Eventos "

    ''' <summary>
    ''' Detaches the data-change handler from the source grid, so the closed form is no longer
    ''' called when the source data changes.
    ''' </summary>
    Private Sub AgrupadosModiForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler Me.DataGridGeneral.DataSourceChanged, AddressOf RecalculaResultadosNuevos
    End Sub

    ''' <summary>
    ''' Runs after the user sorts the result grid by a header. The totals row is taken out, and
    ''' "Tag" is made the first sort key. In ascending order a null Tag sorts before "Total", so the
    ''' re-added totals row ends up last. The running-sum columns depend on row order, so they are
    ''' recomputed in the new display order, along with any "%" taken from them.
    ''' </summary>
    Public Sub uxgrdResultados_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrdResultados.Sorted

        Try

            ' With no value functions there is no totals row and no order-dependent column, so
            ' there is nothing to redo.
            If myTableValores.Rows.Count = 0 Then Exit Sub

            Me.BorrarTotal()
            Dim ContadorAcumulado As Double
            Dim tabla As DataTable = DirectCast(Me.uxgrdResultados.DataSource, DataTable)
            ' If the current sort text ends in DESC, "[Tag]," is put in front of it. Any other
            ' non-empty sort also gets the prefix plus " DESC" at the end. With no sort at all,
            ' the view sorts by Tag descending.
            If Len(tabla.DefaultView.Sort) > 3 AndAlso Strings.Right(tabla.DefaultView.Sort, 4) = "DESC" Then
                tabla.DefaultView.Sort = "[Tag]," & tabla.DefaultView.Sort

            ElseIf Len(tabla.DefaultView.Sort) > 0 Then
                tabla.DefaultView.Sort = "[Tag]," & tabla.DefaultView.Sort & " DESC"

            Else
                tabla.DefaultView.Sort = "[Tag] DESC"

            End If

            For Indice1 As Integer = 0 To myTableValores.Rows.Count - 1

                'Si es un acumulado
                If myTableValores.Rows(Indice1)("Funcion").ToString = "Acumulado" Then
                    ContadorAcumulado = 0
                    For Indice2 As Integer = 0 To Me.uxgrdResultados.RowCount - 1
                        ' The target column is the grouping count plus this value's index. The
                        ' source column is the grouping count plus IndiceColumna. With two
                        ' grouping fields, an Acumulado at value 3 over value 1 writes column 5
                        ' from column 3. Values 5, 5, 20 read top to bottom become 5, 10, 30.
                        Me.uxgrdResultados.Rows(Indice2).Cells(myTableCampos.Rows.Count + Indice1).Value = ContadorAcumulado + CType(Me.uxgrdResultados.Rows(Indice2).Cells(myTableCampos.Rows.Count + CType(myTableValores.Rows(Indice1)("IndiceColumna"), Integer)).Value, Double)
                        ContadorAcumulado = ContadorAcumulado + CType(Me.uxgrdResultados.Rows(Indice2).Cells(myTableCampos.Rows.Count + CType(myTableValores.Rows(Indice1)("IndiceColumna"), Integer)).Value, Double)
                    Next
                ElseIf myTableValores.Rows(Indice1)("Funcion").ToString = "%" AndAlso myTableValores.Rows(CType(myTableValores.Rows(Indice1)("IndiceColumna"), Integer))("Funcion").ToString = "Acumulado" Then
                    For Indice2 As Integer = 0 To Me.uxgrdResultados.RowCount - 1
                        Me.uxgrdResultados.Rows(Indice2).Cells(myTableCampos.Rows.Count + Indice1).Value = Format(CType(Me.uxgrdResultados.Rows(Indice2).Cells(CType(myTableValores.Rows(Indice1).Item("IndiceColumna"), Integer) + myTableCampos.Rows.Count).Value, Double) * 100 / CType(myTableValores.Rows(Indice1).Item("Total"), Double), "##,##0.00")
                    Next
                End If
            Next

            ' The totals row is rebuilt from the rows as they now stand. The last grid row is then
            ' painted pale green and bold.
            CType(Me.uxgrdResultados.DataSource, DataTable).Rows.Add(AñadirTotal(CType(Me.uxgrdResultados.DataSource, DataTable)))
            For Each celda As DataGridViewCell In Me.uxgrdResultados.Rows(Me.uxgrdResultados.RowCount - 1).Cells
                celda.Style.BackColor = Color.PaleGreen
                celda.Style.Font = New Font(celda.InheritedStyle.Font, FontStyle.Bold)
            Next

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Funcion que cambia el ancho del grid de resultados.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uxbtnMover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnMover.Click
        ' Toggles the results box between sharing the window with the field panel (uxgbx) and
        ' covering it. Example: uxgbx at Left 10 with Width 200, and the results at Left 215.
        ' Expanding widens the results by 205 and moves them to 10. Collapsing takes away 200 + 5
        ' and puts them back at 215. The button image shows which way the next click goes.
        Try

            If Me.uxgbxResultados.Left <> Me.uxgbx.Left Then
                Me.uxgbxResultados.Width = Me.uxgbxResultados.Width + (Me.uxgbxResultados.Left - Me.uxgbx.Left)
                Me.uxgbxResultados.Left = Me.uxgbx.Left
                Me.uxgbxResultados.BringToFront()
                Me.uxgbx.Visible = False
                Me.uxbtnMover.Image = CType(GLOBAL_ResourceManager.GetObject("Siguiente16"), Image)
            Else
                Me.uxgbxResultados.Width = Me.uxgbxResultados.Width - Me.uxgbx.Width - 5
                Me.uxgbxResultados.Left = Me.uxgbx.Left + Me.uxgbx.Width + 5
                Me.uxgbxResultados.BringToFront()
                Me.uxgbx.Visible = True
                Me.uxbtnMover.Image = CType(GLOBAL_ResourceManager.GetObject("Anterior16"), Image)
            End If
            ' The grouping-name panel follows the results box's left edge in both layouts.
            Me.uxpnlAgrupado.Left = Me.uxgbxResultados.Left

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnGrafica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnGrafica.Click
        ' The chart form receives the result grid itself, not a copy, and is shown modally.
        Dim frmGraficas As New GraficasForm
        frmGraficas.DataGrid = Me.uxgrdResultados
        frmGraficas.NombreFormularioProcedencia = Me.Text
        frmGraficas.ShowDialog()
    End Sub

    ''' <summary>
    ''' AñadirCampo: Añade el campo al datatable para poder agrupar.
    ''' </summary>
    ''' <param name="sTexto">Texto de la cabecera del agrupamiento.</param>
    ''' <param name="iIndice">Indice en el ListView para identificarlo.</param>
    ''' <remarks></remarks>
    Private Sub AñadirCampo(ByVal sTexto As String, ByVal iIndice As Integer)

        ' A non-date field becomes a grouping row at once and leaves the list. A date field adds
        ' nothing here. It opens the granularity menu, and the Días, Meses and Años click handlers
        ' add the row. Those handlers read uxlstCampos.SelectedItems(0), so the field must still
        ' be selected.
        Try

            ' Even a drag-drop call needs a live selection, because the date menu handlers read
            ' it.
            If Me.uxlstCampos.SelectedItems.Count = 0 Then Exit Sub

            Dim fila As DataRow

            If CType(Me.uxlstCampos.Items(iIndice), EltoListView).EsFecha Then

                Me.uxToolStripMenuItemDias.Visible = True
                Me.uxToolStripMenuItemMeses.Visible = True
                Me.uxToolStripMenuItemAños.Visible = True

                For Each fila In Me.myTableCampos.Rows
                    If InStr(fila("Campo").ToString, "(", CompareMethod.Binary) > 0 Then
                        ' Stored date rows are matched by their name before "(". For example,
                        ' "Fecha(Meses)" hides the Meses item when sTexto is "Fecha", so the same
                        ' granularity cannot be chosen twice.
                        If Mid(fila("Campo").ToString, 1, InStr(fila("Campo").ToString, "(", CompareMethod.Binary) - 1) = sTexto Then
                            Select Case fila("Fecha").ToString
                                Case "Días"
                                    Me.uxToolStripMenuItemDias.Visible = False
                                Case "Meses"
                                    Me.uxToolStripMenuItemMeses.Visible = False
                                Case "Años"
                                    Me.uxToolStripMenuItemAños.Visible = False
                            End Select
                        End If
                    End If
                Next

                ' Adds 25 pixels for each hidden menu item. With two of the three hidden the
                ' offset is 50.
                Dim ajuste As Integer
                If Not Me.uxToolStripMenuItemDias.Visible Then
                    ajuste += 25
                End If
                If Not Me.uxToolStripMenuItemMeses.Visible Then
                    ajuste += 25
                End If
                If Not Me.uxToolStripMenuItemAños.Visible Then
                    ajuste += 25
                End If

                ' The point is relative to the form: the screen cursor minus the form's location.
                ' The menu height and the offset are taken off Y, so the menu opens above the
                ' cursor.
                Me.uxContextMenuStripFechas.Show(Me, New Point(MousePosition.X - Me.Location.X, MousePosition.Y - Me.Location.Y - Me.uxContextMenuStripFechas.Height - ajuste))
                ' The grouping row is added later, when a granularity is clicked.
                Exit Sub

            Else
                fila = Me.myTableCampos.NewRow
                fila("Campo") = sTexto
                fila("CampoNombre") = CType(Me.uxlstCampos.Items(iIndice), EltoListView).NombreCampoBD
                Me.myTableCampos.Rows.Add(fila)

            End If

            ' The field leaves the list so it cannot be grouped twice, and the grid is rebuilt
            ' with the new grouping column.
            If iIndice >= 0 Then Me.uxlstCampos.Items.RemoveAt(iIndice)
            Me.RecalculaResultados()

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' AñadirValor: Añade el campo al datatable que contendrá su valor en el agrupamiento.
    ''' </summary>
    ''' <param name="sTexto">Texto de la cabecera del agrupamiento.</param>
    ''' <param name="iIndice">Indice en el ListView para identificarlo.</param>
    ''' <remarks></remarks>
    Private Sub AñadirValor(ByVal sTexto As String, ByVal iIndice As Integer)
        ' Contador is added at once. Any other field opens the function menu, whose click handlers
        ' add the row.
        Try
            If sTexto = "Contador" Then
                ' The totals row only exists once there is at least one value function, which is
                ' why BorrarTotal is guarded.
                If Me.myTableValores.Rows.Count > 0 Then Me.BorrarTotal()
                Dim filaContador As DataRow = Me.myTableValores.NewRow
                filaContador("CampoValor") = sTexto
                filaContador("Decimales") = 0
                filaContador("Funcion") = sTexto
                filaContador("Porcentaje") = 0
                Me.myTableValores.Rows.Add(filaContador)
                ' Contador leaves the list straight away, because only one count column is
                ' allowed.
                Me.uxlstValores.Items.RemoveAt(iIndice)
                Me.RecalculaResultados()
                Exit Sub
            End If

            ' All four functions are shown again, then the ones this field already has are hidden.
            ' Each field can hold each function at most once.
            Me.uxToolStripMenuItemSuma.Visible = True
            Me.uxToolStripMenuItemMaximo.Visible = True
            Me.uxToolStripMenuItemMinimo.Visible = True
            Me.uxToolStripMenuItemMedia.Visible = True
            Dim fila As DataRow
            For Each fila In Me.myTableValores.Rows
                If fila("CampoValor").ToString = sTexto Then
                    Select Case fila("Funcion").ToString
                        Case "Suma"
                            Me.uxToolStripMenuItemSuma.Visible = False
                        Case "Máximo"
                            Me.uxToolStripMenuItemMaximo.Visible = False
                        Case "Mínimo"
                            Me.uxToolStripMenuItemMinimo.Visible = False
                        Case "Media"
                            Me.uxToolStripMenuItemMedia.Visible = False
                    End Select
                End If
            Next

            Dim ajuste As Integer
            If Not Me.uxToolStripMenuItemSuma.Visible Then
                ajuste += 25
            End If

            If Not Me.uxToolStripMenuItemMaximo.Visible Then
                ajuste += 25
            End If

            If Not Me.uxToolStripMenuItemMinimo.Visible Then
                ajuste += 25
            End If


            If Not Me.uxToolStripMenuItemMedia.Visible Then
                ajuste += 25
            End If

            ' Same placement rule as the date menu: 25 pixels upward for each hidden item.
            Me.uxContextMenuStripFunciones.Show(Me, New Point(MousePosition.X - Me.Location.X, MousePosition.Y - Me.Location.Y - Me.uxContextMenuStripFunciones.Height - ajuste))

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub


    ''' <summary>
    ''' RecalculaResultados: Vuelca en el datagrid los datos agrupados.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RecalculaResultados()
        ' Rebuilds the whole result table from the current definition. It takes a copy of the
        ' source, normalises the grouping columns, sorts by them and scans the rows in that order,
        ' opening a new output row whenever any key changes. Aggregates run on each source row,
        ' derived columns are filled afterwards, and a totals row is appended. Any exception is
        ' only logged, which can leave the grid unbound.
        Try

            Dim DataTableAgrupado As New DataTable
            Dim consulta As String = String.Empty
            Dim myTableCopy As DataTable

            ' The grid is unbound before the rebuild. It is rebound only after every step below
            ' has succeeded.
            uxgrdResultados.DataSource = Nothing
            myTableCopy = Me.DataTableGeneral.Copy

            'Creamos la consulta para el Sort del datatable y añadimos los campos de agrupacion.
            For i As Integer = 0 To Me.myTableCampos.Rows.Count - 1
                ' Collects the sort expression. Grouping by Cliente and then Fecha gives
                ' "Cliente,Fecha,", and the trailing comma is cut before use.
                consulta = consulta & Me.myTableCampos.Rows(i)("CampoNombre").ToString & ","
                Select Case Me.myTableCampos.Rows(i)("Fecha").ToString
                    Case String.Empty
                        For Fila As Integer = 0 To myTableCopy.Rows.Count - 1
                            ' Only String and DateTime columns are touched; a null text becomes
                            ' an empty string (a date column can't hold one, so a null date stays
                            ' null), so all such rows sort and compare through ToString as one group.
                            If myTableCopy.Columns(Me.myTableCampos.Rows(i)("CampoNombre").ToString) IsNot Nothing AndAlso (myTableCopy.Columns(Me.myTableCampos.Rows(i)("CampoNombre").ToString).DataType.FullName = "System.String" OrElse myTableCopy.Columns(Me.myTableCampos.Rows(i)("CampoNombre").ToString).DataType.FullName = "System.DateTime") Then
                                If myTableCopy.Rows(Fila).Item(Me.myTableCampos.Rows(i)("CampoNombre").ToString) Is DBNull.Value _
                                    AndAlso myTableCopy.Columns(Me.myTableCampos.Rows(i)("CampoNombre").ToString).DataType.FullName = "System.String" Then
                                    myTableCopy.Rows(Fila).Item(Me.myTableCampos.Rows(i)("CampoNombre").ToString) = ""
                                End If
                            End If
                        Next
                    ' A null date becomes a 1900 placeholder so the later Format calls always get
                    ' a date. The full date-time stays, and sorting on it keeps every row of one
                    ' day next to each other before they are compared as dd/MM/yyyy.
                    Case "Días"
                        For Fila As Integer = 0 To myTableCopy.Rows.Count - 1
                            If myTableCopy.Rows(Fila).Item(Me.myTableCampos.Rows(i)("CampoNombre").ToString) Is DBNull.Value Then
                                myTableCopy.Rows(Fila).Item(Me.myTableCampos.Rows(i)("CampoNombre").ToString) = "01/01/1900"
                            End If
                        Next

                    ' Each date is moved to day 1 of its month. Day 17 and day 3 of one month then
                    ' hold the same value and sort side by side. The text is converted back into
                    ' the DateTime column.
                    Case "Meses"
                        For Fila As Integer = 0 To myTableCopy.Rows.Count - 1
                            If myTableCopy.Rows(Fila).Item(Me.myTableCampos.Rows(i)("CampoNombre").ToString) Is DBNull.Value Then
                                myTableCopy.Rows(Fila).Item(Me.myTableCampos.Rows(i)("CampoNombre").ToString) = "01/01/1900"
                            Else
                                myTableCopy.Rows(Fila).Item(Me.myTableCampos.Rows(i)("CampoNombre").ToString) = "01/" & Format(CType(myTableCopy.Rows(Fila).Item(Me.myTableCampos.Rows(i)("CampoNombre").ToString), Date), "MM/yyyy")
                            End If
                        Next
                    ' Each date becomes the first of January of its year, so a whole year sorts as
                    ' one run.
                    Case "Años"
                        For Fila As Integer = 0 To myTableCopy.Rows.Count - 1
                            If myTableCopy.Rows(Fila).Item(Me.myTableCampos.Rows(i)("CampoNombre").ToString) Is DBNull.Value Then
                                myTableCopy.Rows(Fila).Item(Me.myTableCampos.Rows(i)("CampoNombre").ToString) = "01/01/1900"
                            Else
                                myTableCopy.Rows(Fila).Item(Me.myTableCampos.Rows(i)("CampoNombre").ToString) = "01/01/" & Format(CType(myTableCopy.Rows(Fila).Item(Me.myTableCampos.Rows(i)("CampoNombre").ToString), Date), "yyyy")
                            End If
                        Next
                End Select
            Next

            ' With no grouping fields the view stays unsorted, and the scan below folds every row
            ' into a single output row.
            If Me.myTableCampos.Rows.Count > 0 Then myTableCopy.DefaultView.Sort = Strings.Left(consulta, Len(consulta) - 1)

            ' ToTable copies the rows in sort order, so row index equals sort order during the
            ' scan.
            Dim myNewTable As DataTable = myTableCopy.DefaultView.ToTable


            For Indice As Integer = 0 To Me.myTableCampos.Rows.Count - 1
                ' Grouping columns are added without a type, so they are strings. AñadirTotal
                ' relies on that to tell them from the Double value columns.
                DataTableAgrupado.Columns.Add(Me.myTableCampos.Rows(Indice)("Campo").ToString)
            Next

            'Creamos los menus de porcentajes para los campos
            Me.uxToolStripMenuItemPorcentajeSobre.DropDownItems.Clear()
            ' The "% sobre" submenu is rebuilt on every pass, with one item per value column whose
            ' Tag is that value's index. uxToolStripMenuPorcentajeColumna_Click reads the Tag as
            ' the second column of a "% de".
            For Indice As Integer = 0 To Me.myTableValores.Rows.Count - 1
                Dim Men As New ToolStripMenuItem
                Men.Tag = Indice
                If Me.myTableValores.Rows(Indice)("Funcion").ToString = "% de" Then
                    ' Header example: "% de Suma Ventas sobre Suma Coste". CampoValor and
                    ' CampoValor2 already carry the function and field of the two columns.
                    DataTableAgrupado.Columns.Add(Me.myTableValores.Rows(Indice)("Funcion").ToString & " " & Me.myTableValores.Rows(Indice)("CampoValor").ToString & " sobre " & Me.myTableValores.Rows(Indice)("CampoValor2").ToString, Type.GetType("System.Double"))
                    Men.Text = Me.myTableValores.Rows(Indice)("Funcion").ToString & " " & Me.myTableValores.Rows(Indice)("CampoValor").ToString & " sobre " & Me.myTableValores.Rows(Indice)("CampoValor2").ToString
                Else
                    ' The header is "Funcion CampoValor", for example "Suma Importe". The delete
                    ' handler gets the field back from the text after the first space, so this
                    ' format must stay.
                    DataTableAgrupado.Columns.Add(Me.myTableValores.Rows(Indice)("Funcion").ToString & " " & Me.myTableValores.Rows(Indice)("CampoValor").ToString, Type.GetType("System.Double"))
                    Men.Text = Me.myTableValores.Rows(Indice)("Funcion").ToString & " " & Me.myTableValores.Rows(Indice)("CampoValor").ToString
                End If
                AddHandler Men.Click, AddressOf uxToolStripMenuPorcentajeColumna_Click
                Me.uxToolStripMenuItemPorcentajeSobre.DropDownItems.Add(Men)
            Next

            ' The last column holds null on data rows and "Total" on the totals row. BorrarTotal
            ' and the Sorted handler find the totals row through it, and it is hidden after
            ' binding.
            DataTableAgrupado.Columns.Add("Tag")

            ' ContadorGroup is the current output row and starts at -1, before any row exists.
            ' ContadorCount is the number of source rows in the current group, which Media needs.
            ' GroupIndex is the first value column.
            Dim ContadorGroup As Integer = -1
            Dim ContadorCount As Integer = 0
            Dim GroupIndex As Integer = myTableCampos.Rows.Count
            Dim EsNuevoGrupo As Boolean = False


            ' Row 0 always opens a group. After that, a row opens a new group only when one of its
            ' keys differs from the current output row. That only groups correctly because
            ' myNewTable is sorted on the same keys.
            For FilaOri As Integer = 0 To myNewTable.Rows.Count - 1
                'Comprobamos si es nuevo grupo
                EsNuevoGrupo = FilaOri = 0
                If Not EsNuevoGrupo Then
                    For Columna As Integer = 0 To Me.myTableCampos.Rows.Count - 1
                        Select Case Me.myTableCampos.Rows(Columna)("Fecha").ToString
                            Case String.Empty
                                ' The output columns are strings, so both sides are compared as
                                ' text.
                                If DataTableAgrupado.Rows(ContadorGroup)(Columna).ToString <> myNewTable.Rows(FilaOri).Item(Me.myTableCampos.Rows(Columna)("CampoNombre").ToString).ToString Then EsNuevoGrupo = True
                            Case "Días"
                                ' The key is compared in the same dd/MM/yyyy text it was written
                                ' with. Two times on one day therefore fall into one group.
                                If DataTableAgrupado.Rows(ContadorGroup)(Columna).ToString <> Format(CType(myNewTable.Rows(FilaOri).Item(Me.myTableCampos.Rows(Columna)("CampoNombre").ToString), Date), "dd/MM/yyyy") Then EsNuevoGrupo = True
                            Case "Meses"
                                If DataTableAgrupado.Rows(ContadorGroup)(Columna).ToString <> Format(CType(myNewTable.Rows(FilaOri).Item(Me.myTableCampos.Rows(Columna)("CampoNombre").ToString), Date), "MM/yyyy") Then EsNuevoGrupo = True
                            Case "Años"
                                If DataTableAgrupado.Rows(ContadorGroup)(Columna).ToString <> Format(CType(myNewTable.Rows(FilaOri).Item(Me.myTableCampos.Rows(Columna)("CampoNombre").ToString), Date), "yyyy") Then EsNuevoGrupo = True
                        End Select
                        If EsNuevoGrupo Then Exit For
                    Next
                End If

                If EsNuevoGrupo Then
                    ' A new group restarts the row count, so Media averages only this group's
                    ' rows.
                    ContadorCount = 0
                    ContadorGroup = ContadorGroup + 1
                    Dim NewFila As DataRow = DataTableAgrupado.NewRow

                    For Columna As Integer = 0 To Me.myTableCampos.Rows.Count - 1
                        Select Case Me.myTableCampos.Rows(Columna)("Fecha").ToString
                            Case String.Empty
                                ' A plain key is copied as is. Date keys are written as text in
                                ' the granularity's format, which the comparison above must match.
                                NewFila(Columna) = myNewTable.Rows(FilaOri).Item(Me.myTableCampos.Rows(Columna)("CampoNombre").ToString)
                            Case "Días"
                                NewFila(Columna) = Format(CType(myNewTable.Rows(FilaOri).Item(Me.myTableCampos.Rows(Columna)("CampoNombre").ToString), Date), "dd/MM/yyyy")
                            Case "Meses"
                                NewFila(Columna) = Format(CType(myNewTable.Rows(FilaOri).Item(Me.myTableCampos.Rows(Columna)("CampoNombre").ToString), Date), "MM/yyyy")
                            Case "Años"
                                NewFila(Columna) = Format(CType(myNewTable.Rows(FilaOri).Item(Me.myTableCampos.Rows(Columna)("CampoNombre").ToString), Date), "yyyy")
                        End Select
                    Next

                    For Elto As Integer = 0 To Me.myTableValores.Rows.Count - 1
                        If Me.myTableValores.Rows(Elto)("Funcion").ToString <> "Mínimo" AndAlso Me.myTableValores.Rows(Elto)("Funcion").ToString <> "Máximo" Then
                            ' Every aggregate starts at 0 except Mínimo and Máximo. The seed of
                            ' 999999999999999999 is replaced by the first smaller value; a group
                            ' whose values never fall below the seed keeps it. Máximo starts at
                            ' -999999999999999999 the same way.
                            NewFila(GroupIndex + Elto) = 0
                        ElseIf Me.myTableValores.Rows(Elto)("Funcion").ToString = "Máximo" Then
                            NewFila(GroupIndex + Elto) = -999999999999999999
                        Else
                            'Para que el primer valor del minimo sea el maximo para poder compararlo bien.
                            NewFila(GroupIndex + Elto) = 999999999999999999
                        End If
                    Next

                    ' The row is added before any aggregate is applied, so the code below can
                    ' reach it through ContadorGroup.
                    DataTableAgrupado.Rows.Add(NewFila)
                End If

                ' The count rises before the aggregates run, so Media sees n including the current
                ' row.
                ContadorCount = ContadorCount + 1

                For NumeroValores As Integer = 0 To Me.myTableValores.Rows.Count - 1

                    Select Case Me.myTableValores.Rows(NumeroValores)("Funcion").ToString
                        Case "Contador"
                            ' Contador adds one per source row in the group.
                            DataTableAgrupado.Rows(ContadorGroup).Item(GroupIndex + NumeroValores) = CType(DataTableAgrupado.Rows(ContadorGroup).Item(GroupIndex + NumeroValores), Integer) + 1
                        Case "Suma"
                            ' The source value goes through IsNullOrNothing with 0 as its second
                            ' argument before being converted to Double.
                            DataTableAgrupado.Rows(ContadorGroup).Item(GroupIndex + NumeroValores) = CType(DataTableAgrupado.Rows(ContadorGroup).Item(GroupIndex + NumeroValores), Double) + CType(IsNullOrNothing(myNewTable.Rows(FilaOri).Item(Me.myTableValores.Rows(NumeroValores)("CampoValorNombre").ToString), 0), Double)
                        Case "Máximo"
                            If CType(DataTableAgrupado.Rows(ContadorGroup).Item(GroupIndex + NumeroValores), Double) < CType(IsNullOrNothing(myNewTable.Rows(FilaOri).Item(Me.myTableValores.Rows(NumeroValores)("CampoValorNombre").ToString), 0), Double) Then
                                DataTableAgrupado.Rows(ContadorGroup).Item(GroupIndex + NumeroValores) = CType(IsNullOrNothing(myNewTable.Rows(FilaOri).Item(Me.myTableValores.Rows(NumeroValores)("CampoValorNombre").ToString), 0), Double)
                            End If
                        Case "Mínimo"
                            If CType(DataTableAgrupado.Rows(ContadorGroup).Item(GroupIndex + NumeroValores), Double) > CType(IsNullOrNothing(myNewTable.Rows(FilaOri).Item(Me.myTableValores.Rows(NumeroValores)("CampoValorNombre").ToString), 0), Double) Then
                                DataTableAgrupado.Rows(ContadorGroup).Item(GroupIndex + NumeroValores) = CType(IsNullOrNothing(myNewTable.Rows(FilaOri).Item(Me.myTableValores.Rows(NumeroValores)("CampoValorNombre").ToString), 0), Double)
                            End If
                        Case "Media"
                            ' Running mean: new = (old × (n − 1) + x) / n. Values 4 then 10 give
                            ' (0 × 0 + 4) / 1 = 4, then (4 × 1 + 10) / 2 = 7.
                            DataTableAgrupado.Rows(ContadorGroup).Item(GroupIndex + NumeroValores) = ((CType(DataTableAgrupado.Rows(ContadorGroup).Item(GroupIndex + NumeroValores), Double) * (ContadorCount - 1)) + CType(IsNullOrNothing(myNewTable.Rows(FilaOri).Item(Me.myTableValores.Rows(NumeroValores)("CampoValorNombre").ToString), 0), Double)) / (ContadorCount)

                    End Select
                Next

            Next

            ' Derived columns are filled only after every base aggregate is final, and in row
            ' order. A derived row is always inserted just after its source, so an Acumulado is
            ' already filled when a "%" that reads it runs.
            For Elto As Integer = 0 To Me.myTableValores.Rows.Count - 1
                Select Case Me.myTableValores.Rows(Elto)("Funcion").ToString
                    Case "%"
                        CalcularPorcentaje(Elto, DataTableAgrupado)
                    Case "Acumulado"
                        CalcularAcumulado(Elto, DataTableAgrupado)
                    Case "% de"
                        CalcularPorcentajeDe(Elto, DataTableAgrupado)
                End Select
            Next

            If Me.myTableValores.Rows.Count > 0 Then
                ' The totals row is added after the derived columns are filled, so
                ' CalcularPorcentaje's sums never include it.
                DataTableAgrupado.Rows.Add(AñadirTotal(DataTableAgrupado))
            End If

            Me.uxgrdResultados.DataSource = DataTableAgrupado
            ' The last column is Tag, which only marks the totals row.
            Me.uxgrdResultados.Columns(uxgrdResultados.ColumnCount - 1).Visible = False

            'Columnas de agrupacion con el color de la cabecera
            For Indice As Integer = 0 To Me.myTableCampos.Rows.Count - 1
                ' Grouping columns take the header colour, stay frozen while scrolling, and get
                ' the Tag "Agrupamiento" that the right-click and delete handlers test.
                Me.uxgrdResultados.Columns(Indice).DefaultCellStyle.BackColor = Me.uxgrdResultados.ColumnHeadersDefaultCellStyle.BackColor
                Me.uxgrdResultados.Columns(Indice).Frozen = True
                Me.uxgrdResultados.Columns(Indice).Tag = "Agrupamiento"
            Next

            'Columnas de porcentaje en azul
            For Indice As Integer = Me.myTableCampos.Rows.Count To Me.uxgrdResultados.Columns.Count - 2
                Me.uxgrdResultados.Columns(Indice).Tag = "Función"
                If Not myTableValores.Rows(Indice - myTableCampos.Rows.Count)("Funcion").ToString = "%" AndAlso Not myTableValores.Rows(Indice - myTableCampos.Rows.Count)("Funcion").ToString = "Acumulado" AndAlso Not myTableValores.Rows(Indice - myTableCampos.Rows.Count)("Funcion").ToString = "% de" Then Continue For
                Me.uxgrdResultados.Columns(Indice).DefaultCellStyle.BackColor = Color.LightCyan
            Next

            FormatoRapidoGrid(Me.uxgrdResultados, DataGridViewAutoSizeColumnsMode.AllCells)

            For Indice As Integer = 0 To Me.myTableValores.Rows.Count - 1
                ' Each value column gets the "N" format with that row's Decimales. For example, 2
                ' gives "N2", which shows 1234.5 with two decimals and group separators for the
                ' current culture.
                Me.uxgrdResultados.Columns(GroupIndex + Indice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                If IsNumeric(Me.myTableValores.Rows(Indice)("Decimales")) Then
                    Me.uxgrdResultados.Columns(GroupIndex + Indice).DefaultCellStyle.Format = "N" & Me.myTableValores.Rows(Indice)("Decimales").ToString
                End If
            Next


            If Me.myTableValores.Rows.Count > 0 Then
                ' With value functions present, the last grid row is the totals row. It is styled
                ' the same way as in the Sorted handler.
                For Each celda As DataGridViewCell In Me.uxgrdResultados.Rows(Me.uxgrdResultados.RowCount - 1).Cells
                    celda.Style.BackColor = Color.PaleGreen
                    celda.Style.Font = New Font(celda.InheritedStyle.Font, FontStyle.Bold)
                Next
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Manejador de eventos de cambios de datos en el grid.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub RecalculaResultadosNuevos(ByVal sender As Object, ByVal e As EventArgs)
        ' Runs when the source grid's data changes. It only rebuilds when the refresh box is
        ' checked. The sender must be a DataGridView bound directly to a DataTable, otherwise the
        ' casts throw and the error is only logged.
        Try
            ' Si se ha elegido actualizar si cambian los datos
            ' se hace el recalculo
            If Me.uxchkRefrescar.Checked Then
                Me.DataGridGeneral = DirectCast(sender, DataGridView)
                Me.DataTableGeneral = DirectCast(DirectCast(sender, DataGridView).DataSource, DataTable)
                RecalculaResultados()
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' AñadirTotal: Añade una fila al grid totalizando los campos numericos.
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <remarks></remarks>
    Private Function AñadirTotal(ByVal Table As DataTable) As DataRow
        ' Builds, but does not add, a totals row for the given table. Only value columns (not
        ' String or DateTime) are totalled. The first column gets the label "Totales" and Tag gets
        ' "Total".
        Try

            Dim filaTotal As DataRow = Table.NewRow
            filaTotal("Tag") = "Total"

            For Columna As Integer = 0 To Table.Columns.Count - 1
                If Table.Columns(Columna).DataType IsNot Type.GetType("System.String") AndAlso Table.Columns(Columna).DataType IsNot Type.GetType("System.DateTime") Then
                    ' A running sum, or a column taken from one, must not be summed again. Its
                    ' total is the value in the last row of the current view order. Example:
                    ' Acumulado 3, 7, 12 totals 12, not 22, while a Suma of 3, 4, 5 totals 12.
                    If myTableValores.Rows(Columna - myTableCampos.Rows.Count)("Funcion").ToString = "Acumulado" OrElse (Not IsDBNull(myTableValores.Rows(Columna - myTableCampos.Rows.Count)("IndiceColumna")) AndAlso myTableValores.Rows(CType(myTableValores.Rows(Columna - myTableCampos.Rows.Count)("IndiceColumna"), Integer))("Funcion").ToString = "Acumulado") Then
                        ' Last row in DefaultView order, so after a grid sort it follows the
                        ' displayed order.
                        filaTotal(Columna) = Table.DefaultView.ToTable.Rows(Table.Rows.Count - 1)(Columna)
                    Else
                        filaTotal(Columna) = Me.CalcularTotal(Table, Columna)
                    End If
                Else
                    If Columna = 0 Then filaTotal(Columna) = "Totales"
                End If
            Next
            Return filaTotal

        Catch ex As Exception
            Log(ex, Me)
            ' On error Nothing is returned to the caller, which passes it straight to Rows.Add.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' BorrarTotal: Borra el total de la tabla.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BorrarTotal()
        Try
            ' Removes the first row whose Tag is not null. Only the totals row sets Tag, so the
            ' data rows stay. The loop stops after one removal.
            Dim myTable As DataTable = DirectCast(uxgrdResultados.DataSource, DataTable)
            For Indice As Integer = 0 To myTable.Rows.Count - 1
                If Not IsDBNull(myTable.Rows(Indice)("Tag")) Then
                    myTable.Rows.RemoveAt(Indice)
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' CalcularTotal: Calcula el total suma en un datatable.
    ''' </summary>
    ''' <param name="mydatatable">Tabla en el que se desea calcular el total.</param>
    ''' <param name="IndiceColumna">Columna a calcular.</param>
    ''' <returns>Total en tipo doble.</returns>
    ''' <remarks></remarks>
    Private Function CalcularTotal(ByVal mydatatable As DataTable, ByVal IndiceColumna As Integer) As Double
        ' Plain sum of one column over every row of the table. Callers run it before the totals
        ' row is added or after BorrarTotal, so the total never counts itself.
        Try
            Dim total As Double
            For Indice As Integer = 0 To mydatatable.Rows.Count - 1
                total = total + CType(mydatatable.Rows(Indice)(IndiceColumna), Double)
            Next
            Return total
        Catch ex As Exception
            Log(ex, Me)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' CalcularPorcentaje: calcula el porcentaje y lo mete en la tabla.
    ''' </summary>
    ''' <param name="Indice">Indice de los valores.</param>
    ''' <param name="Table">Tabla con los valores.</param>
    ''' <remarks></remarks>
    Private Function CalcularPorcentaje(ByVal Indice As Integer, ByVal Table As DataTable) As DataTable

        ' Computes a "%" column as each row's share of a denominator, rounded to two decimals, and
        ' keeps the denominator in myTableValores.Total for the Sorted handler. Example: source
        ' values 1 and 3 give Total 4 and cells 25.00 and 75.00.
        Try

            If Not myTableValores.Rows(CType(myTableValores.Rows(Indice)("IndiceColumna"), Integer))("Funcion").ToString = "Acumulado" Then
                ' For an ordinary source column the denominator is the column sum.
                myTableValores.Rows(Indice)("Total") = CalcularTotal(Table, CType(myTableValores.Rows(Indice)("IndiceColumna"), Integer) + myTableCampos.Rows.Count)
            Else
                ' For an Acumulado source the denominator is its last row, the final running sum,
                ' because summing running values would count earlier rows again. The totals row is
                ' not added yet, so the last row is the last group.
                myTableValores.Rows(Indice)("Total") = CType(Table.Rows(Table.Rows.Count - 1)(CType(myTableValores.Rows(Indice)("IndiceColumna"), Integer) + myTableCampos.Rows.Count), Double)
            End If

            For Fila As Integer = 0 To Table.Rows.Count - 1
                ' Writes the text made by Format into the Double column, so the stored value
                ' carries two decimals.
                Table.Rows(Fila)(myTableCampos.Rows.Count + Indice) = Format(CType(Table.Rows(Fila)(CType(myTableValores.Rows(Indice)("IndiceColumna"), Integer) + myTableCampos.Rows.Count), Double) * 100 / CType(myTableValores.Rows(Indice)("Total"), Double), "##,##0.00")
            Next

            Return Table

        Catch ex As Exception
            Log(ex, Me)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' CalcularAcumulado: Calcula el acumulado y lo mete en la tabla.
    ''' </summary>
    ''' <param name="indice">Indice de los valores.</param>
    ''' <param name="datatable">Tabla con los valores.</param>
    ''' <remarks></remarks>
    Private Function CalcularAcumulado(ByVal indice As Integer, ByVal datatable As DataTable) As DataTable
        ' Contador holds the running sum in table order, which is the sorted group order. The
        ' Sorted handler repeats this in display order.
        Dim Contador As Double = 0

        Try
            For i As Integer = 0 To datatable.Rows.Count - 1
                ' Reads the source column given by IndiceColumna, which need not be the column
                ' immediately to the left. Values 10,
                ' 30, 60 give 10, 40, 100.
                datatable.Rows(i)(Me.myTableCampos.Rows.Count + indice) = Contador + CType(datatable.Rows(i)(Me.myTableCampos.Rows.Count + CType(myTableValores.Rows(indice)("IndiceColumna"), Integer)), Double)
                Contador = Contador + CType(datatable.Rows(i)(Me.myTableCampos.Rows.Count + CType(myTableValores.Rows(indice)("IndiceColumna"), Integer)), Double)
            Next

            Return datatable

        Catch ex As Exception
            Log(ex, Me)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' CalcularPorcentajeDe: Calcula los porcentajes de una columna sobre otra.
    ''' </summary>
    ''' <param name="indice">Posición en el listView.</param>
    ''' <param name="datatable">Tabla con los valores.</param>
    ''' <remarks></remarks>
    Private Function CalcularPorcentajeDe(ByVal indice As Integer, ByVal datatable As DataTable) As DataTable

        ' Percentage of one value column against another, row by row: the IndiceColumna value ×
        ' 100 / the IndiceColumna2 value. Example: Suma Ventas 50 against Suma Coste 200 gives
        ' 25.00.
        Try

            For i As Integer = 0 To datatable.Rows.Count - 1
                datatable.Rows(i)(Me.myTableCampos.Rows.Count + indice) = Format(CType(datatable.Rows(i)(CType(myTableValores.Rows(indice)("IndiceColumna"), Integer) + myTableCampos.Rows.Count), Double) * 100 / CType(datatable.Rows(i)(CType(myTableValores.Rows(indice)("IndiceColumna2"), Integer) + myTableCampos.Rows.Count), Double), "##,##0.00")
            Next

            Return datatable

        Catch ex As Exception
            Log(ex, Me)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' ActualizaFuncionesCascada: Funcion utilizada para refrescar las columnas de los porcentajes y acumulados.
    ''' </summary>
    ''' <param name="indice"></param>
    ''' <remarks></remarks>
    Private Sub ActualizarFuncionesCascada(ByVal indice As Integer, Optional ByVal borrar As Boolean = True)
        ' Deletes value row indice together with every derived row that depends on it, directly or
        ' through a chain, and renumbers the references that remain. The recursive calls pass
        ' borrar = False, so only the outer call deletes. The indexes are collected in the shared
        ' myListValoresBorrar.
        Try

            'Recalculamos las distintas funciones abiertas.
            myListValoresBorrar.Add(indice)
            For Each fila As DataRow In Me.myTableValores.Rows
                'IndiceColumna
                If fila("Funcion").ToString = "%" OrElse fila("Funcion").ToString = "Acumulado" Then
                    ' A dependant is collected recursively. A reference past the deleted index
                    ' moves down by one. Example: rows Suma A(0), Acumulado of 0 (1), Suma B(2), %
                    ' of 2 (3). Deleting 0 collects 0 and 1. The inner call lowers the % row from
                    ' 2 to 1, the outer loop lowers it to 0, and that is B's index once two rows
                    ' are gone.
                    If CType(fila("IndiceColumna"), Integer) = indice Then
                        ActualizarFuncionesCascada(Me.myTableValores.Rows.IndexOf(fila), False)
                    ElseIf CType(fila("IndiceColumna"), Integer) > indice Then
                        fila("IndiceColumna") = CType(fila("IndiceColumna"), Integer) - 1
                    End If
                End If

                If fila("Funcion").ToString = "% de" Then
                    ' A "% de" goes if either of its two columns is deleted. Otherwise each
                    ' reference above the deleted index moves down by one.
                    If (CType(fila("IndiceColumna"), Integer) = indice OrElse CType(fila("IndiceColumna2"), Integer) = indice) Then
                        ActualizarFuncionesCascada(Me.myTableValores.Rows.IndexOf(fila), False)
                    Else
                        If CType(fila("IndiceColumna"), Integer) > indice Then fila("IndiceColumna") = CType(fila("IndiceColumna"), Integer) - 1
                        If CType(fila("IndiceColumna2"), Integer) > indice Then fila("IndiceColumna2") = CType(fila("IndiceColumna2"), Integer) - 1
                    End If
                End If
            Next

            If borrar Then
                ' Deletion goes from the highest index down, matching the sorted list's last
                ' entry. This way, removing a row never shifts an index still waiting in the list.
                myListValoresBorrar.Sort()
                For I2 As Integer = Me.myTableValores.Rows.Count - 1 To 0 Step -1
                    If I2 = myListValoresBorrar(myListValoresBorrar.Count - 1) Then
                        Me.myTableValores.Rows.RemoveAt(I2)
                        myListValoresBorrar.RemoveAt(myListValoresBorrar.Count - 1)
                        If myListValoresBorrar.Count = 0 Then Exit For
                    End If
                Next
                ' The list is a field, so it is cleared for the next delete.
                myListValoresBorrar.Clear()
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' ActualizarGridFunciones: Actualiza el orden de las columnas de la table de funciones.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ActualizarGridFunciones()
        ' A derived row was just inserted at iIndiceValorSeleccionado + 1. Every later row that
        ' refers to a position above the selected one moves up by one. The new row itself refers
        ' to the selected index, which is not greater, so it stays. Example: inserting after value
        ' 1 turns a reference to old 2 into 3. The grid is then rebuilt.
        For Fila As Integer = iIndiceValorSeleccionado + 1 To Me.myTableValores.Rows.Count - 1
            If Not IsDBNull(myTableValores.Rows(Fila)("IndiceColumna")) AndAlso CType(Me.myTableValores.Rows(Fila)("IndiceColumna"), Integer) > iIndiceValorSeleccionado Then Me.myTableValores.Rows(Fila)("IndiceColumna") = CType(Me.myTableValores.Rows(Fila)("IndiceColumna"), Integer) + 1
            If Not IsDBNull(myTableValores.Rows(Fila)("IndiceColumna2")) AndAlso CType(Me.myTableValores.Rows(Fila)("IndiceColumna2"), Integer) > iIndiceValorSeleccionado Then Me.myTableValores.Rows(Fila)("IndiceColumna2") = CType(Me.myTableValores.Rows(Fila)("IndiceColumna2"), Integer) + 1
        Next
        Me.RecalculaResultados()
    End Sub

    ''' <summary>
    ''' Removes a value field from the list once all four base functions exist for it, so the list
    ''' only offers fields that still have a free function.
    ''' </summary>
    Private Sub CompruebaVisiblesFunciones(ByVal sCampoValor As String)

        Try

            Dim menuSuma, menuMaximo, menuMinimo, menuMedia As Boolean

            For Each fila As DataRow In Me.myTableValores.Rows
                If fila("CampoValor").ToString = sCampoValor Then
                    Select Case CType(fila("Funcion"), String)
                        Case "Suma"
                            menuSuma = True
                        Case "Máximo"
                            menuMaximo = True
                        Case "Mínimo"
                            menuMinimo = True
                        Case "Media"
                            menuMedia = True
                    End Select
                End If
            Next

            If menuSuma Then
                If menuMaximo AndAlso menuMinimo AndAlso menuMedia Then
                    Me.uxlstValores.Items.RemoveByKey(sCampoValor)
                End If
            End If


        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same rule for date fields: the item leaves the list only after Días, Meses and Años are all
    ''' grouping rows. Rows are matched by the name before "(".
    ''' </summary>
    Private Sub CompruebaVisiblesFechas(ByVal sCampo As String)
        Try
            Dim soloDias, soloMeses, soloAños As Boolean
            For Each fila As DataRow In Me.myTableCampos.Rows
                If InStr(fila("Campo").ToString, "(", CompareMethod.Binary) > 0 Then
                    If Mid(fila("Campo").ToString, 1, InStr(fila("Campo").ToString, "(", CompareMethod.Binary) - 1) = sCampo Then
                        Select Case CType(fila("Fecha"), String)
                            Case "Días"
                                soloDias = True
                            Case "Meses"
                                soloMeses = True
                            Case "Años"
                                soloAños = True
                        End Select
                    End If
                End If
            Next

            If soloDias Then
                If soloMeses AndAlso soloAños Then
                    Me.uxlstCampos.Items.RemoveByKey(sCampo)
                End If
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxlstCampos_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles uxlstCampos.DoubleClick
        Try
            If Me.uxlstCampos.SelectedItems.Count > 0 Then
                ' Double-clicking passes the item's display name and its position in the list.
                AñadirCampo(CType(Me.uxlstCampos.SelectedItems(0), EltoListView).NombreCampo, Me.uxlstCampos.SelectedIndices(0))
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxlstValores_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles uxlstValores.DoubleClick
        Try
            If Me.uxlstValores.SelectedItems.Count > 0 Then
                AñadirValor(CType(Me.uxlstValores.SelectedItems(0), EltoListView).NombreCampo, Me.uxlstValores.SelectedIndices(0))
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxlstCampos_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles uxlstCampos.ItemDrag
        Try
            ' The selected-items collection itself is the drag data. The grid's DragDrop reads it
            ' back by that type.
            Me.uxlstCampos.DoDragDrop(Me.uxlstCampos.SelectedItems, DragDropEffects.Copy)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxlstValores_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles uxlstValores.ItemDrag
        Try
            Me.uxlstValores.DoDragDrop(Me.uxlstValores.SelectedItems, DragDropEffects.Copy)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxgrdResultados_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles uxgrdResultados.DragEnter
        Try
            ' Any drag over the grid is accepted as a copy. DragDrop then decides what it was.
            e.Effect = DragDropEffects.Copy
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxgrdResultados_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles uxgrdResultados.DragDrop
        Try
            ' Only the first dragged item is used. The source list's Name decides between a value
            ' function and a grouping field.
            Dim listviewitems As ListView.SelectedListViewItemCollection = CType(e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)), ListView.SelectedListViewItemCollection)
            Dim myItem As ListViewItem = listviewitems.Item(0)

            If listviewitems(0).ListView.Name = "uxlstValores" Then
                AñadirValor(myItem.Text, myItem.Index)

            Else
                AñadirCampo(myItem.Text, myItem.Index)
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxgbxResultados_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxgrdResultados.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Dim hit = Me.uxgrdResultados.HitTest(e.X, e.Y)

                ' Only a right click on a data cell records the column and opens the cell menu.
                ' Clicks on headers are handled by ColumnHeaderMouseClick.
                If hit.Type = DataGridViewHitTestType.Cell Then
                    Me.iResultadoSeleccionado = hit.ColumnIndex
                    Me.iIndiceValorSeleccionado = Me.iResultadoSeleccionado - Me.myTableCampos.Rows.Count
                    ClickDerechoToolsStripButton(uxgrdResultados.Columns(hit.ColumnIndex), e)
                End If
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the clicked result column. A value column goes through ActualizarFuncionesCascada,
    ''' so its dependants go too. A grouping column is removed from myTableCampos. In both cases the
    ''' field returns to its pick list unless it is still there. The grid is rebuilt at the end.
    ''' </summary>
    Private Sub uxToolStripMenuItemEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemEliminar.Click
        Try

            If Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).Tag.ToString = "Función" Then
                If Me.myTableValores.Rows(Me.iIndiceValorSeleccionado)("Funcion").ToString = "Contador" Then
                    ' Contador goes back to the list under its own name.
                    Me.uxlstValores.Items.Add(New EltoListView(Me.myTableValores.Rows(Me.iIndiceValorSeleccionado)("Funcion").ToString, "", False))
                ElseIf Not Me.myTableValores.Rows(Me.iIndiceValorSeleccionado)("Funcion").ToString = "%" AndAlso Not Me.myTableValores.Rows(Me.iIndiceValorSeleccionado)("Funcion").ToString = "Acumulado" AndAlso Not Me.myTableValores.Rows(Me.iIndiceValorSeleccionado)("Funcion").ToString = "% de" Then
                    For Indice As Integer = 0 To Me.uxlstValores.Items.Count - 1
                        ' The field name is the header text after the first space, for example
                        ' "Suma Importe" gives "Importe". If the field is still in the list, other
                        ' functions remain free for it, so it is not added again.
                        If CType(Me.uxlstValores.Items(Indice), EltoListView).NombreCampo = Mid(Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).HeaderText, InStr(Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).HeaderText, " ", CompareMethod.Binary) + 1, Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).HeaderText.Length) Then
                            ' This path deletes and rebuilds itself, then leaves early so the
                            ' shared steps below do not run twice.
                            Me.ActualizarFuncionesCascada(Me.iIndiceValorSeleccionado)
                            Me.RecalculaResultados()

                            Exit Sub
                        End If
                    Next
                    ' The field returns to the value list. Derived columns ("%", "Acumulado", "%
                    ' de") have no list item and skip this.
                    Me.uxlstValores.Items.Add(New EltoListView(Mid(Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).HeaderText, InStr(Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).HeaderText, " ", CompareMethod.Binary) + 1, Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).HeaderText.Length), Me.myTableValores.Rows(Me.iIndiceValorSeleccionado)("CampoValorNombre").ToString, False))
                End If
                Me.ActualizarFuncionesCascada(Me.iIndiceValorSeleccionado)

            Else
                ' The grid column index is also the myTableCampos index, because grouping columns
                ' come first and in table order.
                If Not IsDBNull(Me.myTableCampos.Rows(Me.iResultadoSeleccionado)("Fecha")) Then
                    For Indice As Integer = 0 To Me.uxlstCampos.Items.Count - 1

                        ' A date header such as "Fecha(Meses)" gives "Fecha". If that field is
                        ' still listed, only the row is removed.
                        If CType(Me.uxlstCampos.Items(Indice), EltoListView).NombreCampo = Mid(Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).HeaderText, 1, InStr(Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).HeaderText, "(", CompareMethod.Binary) - 1) Then
                            Me.myTableCampos.Rows.RemoveAt(iResultadoSeleccionado)
                            Me.RecalculaResultados()
                            Exit Sub
                        End If
                    Next

                    ' The date field returns as a date item, so a later double-click opens the
                    ' granularity menu again.
                    Me.uxlstCampos.Items.Add(New EltoListView(Mid(Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).HeaderText, 1, InStr(Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).HeaderText, "(", CompareMethod.Binary) - 1), Me.myTableCampos.Rows(Me.iResultadoSeleccionado)("CampoNombre").ToString, True))
                Else
                    Me.uxlstCampos.Items.Add(New EltoListView(Me.myTableCampos.Rows(Me.iResultadoSeleccionado)("Campo").ToString, Me.myTableCampos.Rows(Me.iResultadoSeleccionado)("CampoNombre").ToString, False))
                End If
                Me.myTableCampos.Rows.RemoveAt(Me.iResultadoSeleccionado)

            End If

            Me.RecalculaResultados()

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a Suma row for the field selected in uxlstValores, with two decimals. The field leaves
    ''' the list only when all four functions are used. The totals row is removed first because the
    ''' grid is rebuilt anyway.
    ''' </summary>
    Private Sub uxToolStripMenuItemSuma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemSuma.Click
        Try
            If Me.myTableValores.Rows.Count > 0 Then Me.BorrarTotal()

            Dim EltList As EltoListView = CType(Me.uxlstValores.SelectedItems(0), EltoListView)
            Dim FilaNueva As DataRow = Me.myTableValores.NewRow

            FilaNueva("CampoValor") = CType(Me.uxlstValores.SelectedItems(0), EltoListView).NombreCampo
            FilaNueva("CampoValorNombre") = CType(Me.uxlstValores.SelectedItems(0), EltoListView).NombreCampoBD
            FilaNueva("Decimales") = 2
            FilaNueva("Funcion") = "Suma"
            FilaNueva("Porcentaje") = 0
            Me.myTableValores.Rows.Add(FilaNueva)

            Me.RecalculaResultados()
            Me.CompruebaVisiblesFunciones(CType(Me.uxlstValores.SelectedItems(0), EltoListView).NombreCampo)

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same as Suma, with Funcion "Máximo", which RecalculaResultados seeds and compares upward.
    ''' </summary>
    Private Sub uxToolStripMenuItemMaximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemMaximo.Click
        Try
            If Me.myTableValores.Rows.Count > 0 Then Me.BorrarTotal()

            Dim EltList As EltoListView = CType(Me.uxlstValores.SelectedItems(0), EltoListView)
            Dim FilaNueva As DataRow = Me.myTableValores.NewRow

            FilaNueva("CampoValor") = CType(Me.uxlstValores.SelectedItems(0), EltoListView).NombreCampo
            FilaNueva("CampoValorNombre") = CType(Me.uxlstValores.SelectedItems(0), EltoListView).NombreCampoBD
            FilaNueva("Decimales") = 2
            FilaNueva("Funcion") = "Máximo"
            FilaNueva("Porcentaje") = 0
            Me.myTableValores.Rows.Add(FilaNueva)

            Me.RecalculaResultados()
            Me.CompruebaVisiblesFunciones(CType(Me.uxlstValores.SelectedItems(0), EltoListView).NombreCampo)

        Catch ex As Exception
            Log(ex, Me)
        End Try


    End Sub

    ''' <summary>
    ''' Same as Suma, with Funcion "Mínimo", which RecalculaResultados seeds and compares downward.
    ''' </summary>
    Private Sub uxToolStripMenuItemMinimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemMinimo.Click
        Try
            If Me.myTableValores.Rows.Count > 0 Then Me.BorrarTotal()

            Dim EltList As EltoListView = CType(Me.uxlstValores.SelectedItems(0), EltoListView)
            Dim FilaNueva As DataRow = Me.myTableValores.NewRow

            FilaNueva("CampoValor") = CType(Me.uxlstValores.SelectedItems(0), EltoListView).NombreCampo
            FilaNueva("CampoValorNombre") = CType(Me.uxlstValores.SelectedItems(0), EltoListView).NombreCampoBD
            FilaNueva("Decimales") = 2
            FilaNueva("Funcion") = "Mínimo"
            FilaNueva("Porcentaje") = 0
            Me.myTableValores.Rows.Add(FilaNueva)

            Me.RecalculaResultados()
            Me.CompruebaVisiblesFunciones(CType(Me.uxlstValores.SelectedItems(0), EltoListView).NombreCampo)

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same as Suma, with Funcion "Media", kept as a running mean per group.
    ''' </summary>
    Private Sub uxToolStripMenuItemMedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemMedia.Click
        Try
            If Me.myTableValores.Rows.Count > 0 Then Me.BorrarTotal()

            Dim EltList As EltoListView = CType(Me.uxlstValores.SelectedItems(0), EltoListView)
            Dim FilaNueva As DataRow = Me.myTableValores.NewRow

            FilaNueva("CampoValor") = EltList.NombreCampo
            FilaNueva("CampoValorNombre") = EltList.NombreCampoBD
            FilaNueva("Decimales") = 2
            FilaNueva("Funcion") = "Media"
            FilaNueva("Porcentaje") = 0
            Me.myTableValores.Rows.Add(FilaNueva)

            Me.RecalculaResultados()
            Me.CompruebaVisiblesFunciones(EltList.NombreCampo)

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a day-level grouping for the selected date field. Campo gets the suffix "(Días)". Fecha
    ''' stores this menu item's text, which RecalculaResultados matches against "Días", so the two
    ''' must stay equal.
    ''' </summary>
    Private Sub uxToolStripMenuItemDias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemDias.Click

        Try
            Dim EltList As EltoListView = CType(Me.uxlstCampos.SelectedItems(0), EltoListView)
            Dim FilaNueva As DataRow = Me.myTableCampos.NewRow

            FilaNueva("Campo") = EltList.NombreCampo & "(Días)"
            FilaNueva("CampoNombre") = EltList.NombreCampoBD
            FilaNueva("Fecha") = Me.uxToolStripMenuItemDias.Text
            Me.myTableCampos.Rows.Add(FilaNueva)

            Me.RecalculaResultados()
            Me.CompruebaVisiblesFechas(EltList.NombreCampo)

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Month-level grouping. The "(Meses)" suffix lets later code recover the field name, and Fecha
    ''' must equal "Meses" for RecalculaResultados.
    ''' </summary>
    Private Sub uxToolStripMenuItemMeses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemMeses.Click
        Try
            Dim EltList As EltoListView = CType(Me.uxlstCampos.SelectedItems(0), EltoListView)
            Dim FilaNueva As DataRow = Me.myTableCampos.NewRow

            FilaNueva("Campo") = EltList.NombreCampo & "(Meses)"
            FilaNueva("CampoNombre") = EltList.NombreCampoBD
            FilaNueva("Fecha") = Me.uxToolStripMenuItemMeses.Text
            Me.myTableCampos.Rows.Add(FilaNueva)

            Me.RecalculaResultados()
            Me.CompruebaVisiblesFechas(EltList.NombreCampo)

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Year-level grouping. The "(Años)" suffix and the Fecha value "Años" follow the same rule as
    ''' the other two handlers.
    ''' </summary>
    Private Sub uxToolStripMenuItemAños_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemAños.Click
        Try
            Dim EltList As EltoListView = CType(Me.uxlstCampos.SelectedItems(0), EltoListView)
            Dim FilaNueva As DataRow = Me.myTableCampos.NewRow

            FilaNueva("Campo") = EltList.NombreCampo & "(Años)"
            FilaNueva("CampoNombre") = EltList.NombreCampoBD
            FilaNueva("Fecha") = Me.uxToolStripMenuItemAños.Text
            Me.myTableCampos.Rows.Add(FilaNueva)

            Me.RecalculaResultados()
            Me.CompruebaVisiblesFechas(EltList.NombreCampo)

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the cell menu. The decimals box appears only for value columns and shows that row's
    ''' current Decimales. The generated-reports submenu is rebuilt each time the menu opens.
    ''' </summary>
    Private Sub ClickDerechoToolsStripButton(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Me.uxToolStripMenuItemPorcentaje.Visible = False
                Me.uxToolStripMenuItemEliminar.Visible = True
                If Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).Tag.ToString = "Función" Then
                    Me.uxToolStripMenuItemDecimales.Visible = True
                    Me.uxToolStripSeparatorClickDerecho.Visible = True
                    Me.uxToolStripTextBoxDecimales.Text = Me.myTableValores.Rows(Me.iIndiceValorSeleccionado)("Decimales").ToString
                Else
                    Me.uxToolStripMenuItemDecimales.Visible = False
                    Me.uxToolStripSeparatorClickDerecho.Visible = False
                End If

                CargarMenuInformesGenerados()

                uxContextMenuClickDerecho.Show(Me, New Point(MousePosition.X - Me.Location.X, MousePosition.Y - Me.Location.Y - Me.uxContextMenuStripFunciones.Height))

            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    Private Sub uxToolStripTextBoxDecimales_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripTextBoxDecimales.LostFocus
        Try
            ' Non-numeric text is ignored. Numeric text becomes the column's Decimales and the
            ' grid is rebuilt, so the "N" format changes.
            If IsNumeric(Me.uxToolStripTextBoxDecimales.Text) Then
                Me.myTableValores.Rows(Me.iIndiceValorSeleccionado)("Decimales") = CType(Me.uxToolStripTextBoxDecimales.Text, Integer)
                Me.RecalculaResultados()
            End If
        Catch ex As Exception
            Log(ex, Me, False)
        End Try
    End Sub

    Private Sub uxToolStripMenuItemExportarExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemExportarExcel.Click
        Try
            ' Exports what the result grid shows, with the window title passed along.
            Comun.Office.ExportaAExcel(Me.uxgrdResultados, Me.Text, String.Empty, False)

        Catch ex As Exception
            Log(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the result grid as a semicolon-separated file, then opens it with the associated
    ''' program. Only visible columns are written, so the hidden Tag column is left out. Values use
    ''' FormattedValue, so the "N" formats apply. Any error is shown in a message box instead of
    ''' being logged.
    ''' </summary>
    Private Sub uxToolStripMenuItemExportarCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemExportarCSV.Click
        Dim dt As DataTable
        Dim csvWriter As System.IO.StreamWriter
        Dim dataLine As String = String.Empty
        Dim csvFile As String
        Dim saveFileDialog As System.Windows.Forms.SaveFileDialog

        Try
            If uxgrdResultados.DataSource Is Nothing Then
                MsgBox("En el grid actual no existen datos para exportar.", MsgBoxStyle.Exclamation, "Exportar a CSV")
                Exit Sub

            Else

                dt = TryCast(uxgrdResultados.DataSource, DataTable)
                If dt Is Nothing Then
                    Dim dv = TryCast(uxgrdResultados.DataSource, DataView)
                    ' A DataView source is copied to a table only to check that it has rows.
                    dt = dv.ToTable
                End If

                If dt.Rows.Count = 0 Then
                    MsgBox("En el grid actual no existen datos para exportar.", MsgBoxStyle.Exclamation, "Exportar a CSV")
                    Exit Sub
                End If

            End If
            csvFile = GLOBAL_Ruta & "\"

            '#Select file
            saveFileDialog = New System.Windows.Forms.SaveFileDialog
            saveFileDialog.FileName = String.Empty
            While saveFileDialog.FileName = String.Empty
                With saveFileDialog
                    .Title = "Seleccione un nombre de archivo de exportación."
                    .Filter = "Archivos CSV (*.csv)|*.csv"
                    .InitialDirectory = csvFile
                    .FileName = "exportacion" & GeneraNombreArchivo() & ".csv"
                    ' Cancelling the dialog stops the export without writing anything.
                    If .ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End With

                If saveFileDialog.FileName = String.Empty Then
                    MsgBox("Debe introducir un nombre de archivo válido, por favor repita la operación.", MsgBoxStyle.Exclamation, "Exportar a CSV")
                    Exit Sub
                End If
            End While
            csvFile = saveFileDialog.FileName

            '# Creamos el StreamWriter
            csvWriter = New System.IO.StreamWriter(csvFile, False, System.Text.Encoding.Default)
            csvWriter.Flush()

            '#Cabecera
            Dim sI As Integer
            Dim sJ As Integer
            For sI = 0 To uxgrdResultados.Columns.Count - 1
                'Comprobamos que sea visible
                If uxgrdResultados.Columns(sI).Visible Then
                    dataLine = dataLine + uxgrdResultados.Columns(sI).HeaderText + ";"
                End If
            Next
            ' Removes the trailing separator: headers A and B give "A;B;" and then "A;B".
            dataLine = Mid(dataLine, 1, dataLine.Length - 1)
            csvWriter.WriteLine(dataLine)

            '#Resto
            For sI = 0 To uxgrdResultados.Rows.Count - 1
                dataLine = String.Empty
                For sJ = 0 To uxgrdResultados.Columns.Count - 1
                    'Comprobamos que sea visible
                    If uxgrdResultados.Columns(sJ).Visible Then
                        If IsNothing(uxgrdResultados.Rows(sI).Cells(sJ).Value) Then
                            dataLine = dataLine + ";"
                        Else
                            ' Semicolons become dots, and line breaks and double quotes become
                            ' spaces. That way no field can split a row or a column, and no
                            ' quoting is needed.
                            dataLine = dataLine + Trim(Replace(Replace(Replace(Replace(Replace(CogeTextoSinNulos(uxgrdResultados.Rows(sI).Cells(sJ).FormattedValue), ";", "."), vbCrLf, " "), vbCr, " "), vbLf, " "), Chr(34), " ")) + ";"
                        End If
                    End If
                Next
                dataLine = Mid(dataLine, 1, dataLine.Length - 1)
                csvWriter.WriteLine(dataLine)
            Next

            '#Eliminamos y cerramos el objeto
            csvWriter.Close()
            csvWriter.Dispose()

            '#Abrimos el archivo exportado
            Dim proceso As New System.Diagnostics.Process
            proceso.StartInfo.FileName = csvFile
            proceso.StartInfo.CreateNoWindow = True
            proceso.StartInfo.ErrorDialog = True
            proceso.StartInfo.UseShellExecute = True
            proceso.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            WindowsAPI.PrepararAperturaConProgramaAsociado(proceso.StartInfo)
            ' The file opens through the shell with its associated program. The Process object is
            ' released right after starting.
            proceso.Start()
            proceso.Dispose()
        Catch ex As Exception
            MsgBox("Se ha producido un error al intentar exportar los datos." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Exportar a CSV")
        End Try
    End Sub

    Private Sub uxgrdResultados_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles uxgrdResultados.ColumnHeaderMouseClick
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Me.iResultadoSeleccionado = e.ColumnIndex
                Me.iIndiceValorSeleccionado = Me.iResultadoSeleccionado - Me.myTableCampos.Rows.Count
                ' Only value columns are Double, so the percentage menu never opens for a grouping
                ' column or for Tag.
                If CType(Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).ValueType, Type) Is Type.GetType("System.Double") Then
                    ClickDerechoPorcentajeToolsStripButton(uxgrdResultados.Columns(e.ColumnIndex), e)
                End If
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Enables the derivation options for the clicked value column, then turns some off. A "% de"
    ''' column allows none. Otherwise a column may have at most one "%" and one "Acumulado" among
    ''' itself and its direct dependants. A ratio may only pair two base columns.
    ''' </summary>
    Private Sub ClickDerechoPorcentajeToolsStripButton(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Me.uxToolStripMenuItemPorcentajeColumna.Enabled = True
                Me.uxToolStripMenuItemAcumulado.Enabled = True
                Me.uxToolStripMenuItemPorcentajeSobre.Enabled = True

                For Each menu As ToolStripMenuItem In Me.uxToolStripMenuItemPorcentajeSobre.DropDownItems
                    menu.Enabled = True
                Next

                If Me.myTableValores.Rows(Me.iIndiceValorSeleccionado)("Funcion").ToString = "% de" Then
                    Me.uxToolStripMenuItemPorcentajeColumna.Enabled = False
                    Me.uxToolStripMenuItemAcumulado.Enabled = False
                    Me.uxToolStripMenuItemPorcentajeSobre.Enabled = False
                Else
                    For Indice As Integer = 0 To Me.myTableValores.Rows.Count - 1
                        ' Checks the selected row and each row derived from it. Base rows have a
                        ' null IndiceColumna and are only checked when they are the selected row.
                        If Indice = Me.iIndiceValorSeleccionado OrElse (Not IsDBNull(Me.myTableValores.Rows(Indice)("IndiceColumna")) AndAlso CType(Me.myTableValores.Rows(Indice)("IndiceColumna"), Integer) = Me.iIndiceValorSeleccionado) Then

                            Select Case Me.myTableValores.Rows(Indice)("Funcion").ToString
                                Case "%"
                                    Me.uxToolStripMenuItemPorcentajeColumna.Enabled = False
                                Case "Acumulado"
                                    Me.uxToolStripMenuItemAcumulado.Enabled = False
                                Case Else
                            End Select

                            If Not IsDBNull(Me.myTableValores.Rows(Indice)("IndiceColumna")) Then

                                ' Also checks what the candidate row itself is built on. A running
                                ' sum of a "%" or a "%" of an Acumulado therefore blocks a second
                                ' one.
                                Select Case Me.myTableValores.Rows(CType(Me.myTableValores.Rows(Indice)("IndiceColumna"), Integer))("Funcion").ToString
                                    Case "%"
                                        Me.uxToolStripMenuItemPorcentajeColumna.Enabled = False
                                    Case "Acumulado"
                                        Me.uxToolStripMenuItemAcumulado.Enabled = False
                                    Case Else
                                End Select
                            End If
                        End If
                    Next

                    If Me.myTableValores.Rows(Me.iIndiceValorSeleccionado)("Funcion").ToString = "%" OrElse Me.myTableValores.Rows(Me.iIndiceValorSeleccionado)("Funcion").ToString = "Acumulado" Then
                        ' A "%" or "Acumulado" column cannot start a "% de".
                        Me.uxToolStripMenuItemPorcentajeSobre.Enabled = False
                    Else
                        For Each menu As ToolStripMenuItem In Me.uxToolStripMenuItemPorcentajeSobre.DropDownItems
                            If Me.iIndiceValorSeleccionado = CType(menu.Tag, Integer) Then
                                menu.Enabled = False
                            Else
                                ' A column cannot be compared with itself, and the second column
                                ' must not be a derived one.
                                If Me.myTableValores.Rows(CType(menu.Tag, Integer))("Funcion").ToString = "% de" OrElse Me.myTableValores.Rows(CType(menu.Tag, Integer))("Funcion").ToString = "%" OrElse Me.myTableValores.Rows(CType(menu.Tag, Integer))("Funcion").ToString = "Acumulado" Then
                                    menu.Enabled = False
                                End If
                            End If
                        Next
                    End If
                End If

                Me.uxContextMenuClickPorcentaje.Show(Me, New Point(MousePosition.X - Me.Location.X, MousePosition.Y - Me.Location.Y - Me.uxContextMenuStripFunciones.Height))
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a "%" of the clicked column right after it, so it is filled after its source during
    ''' RecalculaResultados. CampoValor takes the clicked header, giving headers like "% Suma
    ''' Importe". ActualizarGridFunciones then renumbers and rebuilds.
    ''' </summary>
    Private Sub uxToolStripMenuItemPorcentajeColumna_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxToolStripMenuItemPorcentajeColumna.Click

        Try
            Dim myNewRow As DataRow = Me.myTableValores.NewRow

            myNewRow("Decimales") = 2
            myNewRow("Funcion") = "%"
            myNewRow("CampoValor") = Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).HeaderText
            myNewRow("Porcentaje") = 1
            myNewRow("IndiceColumna") = Me.iIndiceValorSeleccionado
            Me.myTableValores.Rows.InsertAt(myNewRow, Me.iIndiceValorSeleccionado + 1)

            ActualizarGridFunciones()

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxToolStripMenuItemAcumulado_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxToolStripMenuItemAcumulado.Click
        Try
            Dim myNewRow As DataRow = Me.myTableValores.NewRow

            ' A running sum keeps the source column's decimals, while "%" always uses two.
            myNewRow("Decimales") = Me.myTableValores.Rows(Me.iIndiceValorSeleccionado)("Decimales")
            myNewRow("Funcion") = "Acumulado"
            myNewRow("CampoValor") = Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).HeaderText
            myNewRow("Porcentaje") = 0
            myNewRow("IndiceColumna") = Me.iIndiceValorSeleccionado
            Me.myTableValores.Rows.InsertAt(myNewRow, Me.iIndiceValorSeleccionado + 1)

            ActualizarGridFunciones()

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Handler for the dynamic "% sobre" items. The clicked item's Tag is the index of the second
    ''' column, saved as IndiceColumna2 and named in CampoValor2, for example "Suma Coste". The new
    ''' row is inserted after the clicked column and ActualizarGridFunciones renumbers.
    ''' </summary>
    Private Sub uxToolStripMenuPorcentajeColumna_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Dim myNewRow As DataRow = myTableValores.NewRow

            myNewRow("Decimales") = 2
            myNewRow("Funcion") = "% de"
            myNewRow("CampoValor") = Me.uxgrdResultados.Columns(Me.iResultadoSeleccionado).HeaderText
            myNewRow("CampoValor2") = Me.myTableValores.Rows(DirectCast(CType(sender, ToolStripMenuItem).Tag, Integer))("Funcion").ToString & " " & Me.myTableValores.Rows(DirectCast(CType(sender, ToolStripMenuItem).Tag, Integer))("CampoValor").ToString
            myNewRow("Porcentaje") = 1
            myNewRow("IndiceColumna") = Me.iIndiceValorSeleccionado
            myNewRow("IndiceColumna2") = DirectCast(CType(sender, ToolStripMenuItem).Tag, Integer)
            Me.myTableValores.Rows.InsertAt(myNewRow, Me.iIndiceValorSeleccionado + 1)

            ActualizarGridFunciones()

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Validar los datos que no pueden introducirse. Realiza toda la validación de grabación
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ValidarDatos() As Boolean
        ' A name is required. Only a new grouping (Id = 0) is also checked for a name already
        ' stored for the same source form, through up_Agrupados_Select with @Nombre and
        ' @Formulario. Problems are shown on the name box through the error provider.
        Try
            Dim res As Boolean = True

            If String.IsNullOrEmpty(uxtxtNombreAgrupado.Valor) Then
                uxErrorProvider.SetError(uxtxtNombreAgrupado, "Por favor, introduzca un nombre.")
                res = False

            ElseIf Id = 0 Then

                Dim gestor As New GestorParametros
                gestor.Add("@Nombre", uxtxtNombreAgrupado.Valor)
                gestor.Add("@Formulario", NombreFormularioProcedencia)

                If Comun.Datos.SelectRegistro("up_Agrupados_Select", gestor) IsNot Nothing Then
                    uxErrorProvider.SetError(uxtxtNombreAgrupado, "Error, el nombre de agrupado ya existe para este formulario.")
                    res = False
                End If
            End If

            Return res

        Catch ex As Exception
            ' An exception counts as failed validation after it is logged.
            ValidarDatos = False
            Log(ex, Me)
        End Try
    End Function

    ''' <summary>
    ''' GuardarDatos
    ''' </summary>
    ''' <param name="enlaces"></param>
    ''' <remarks></remarks>
    Public Overrides Sub GuardarDatos(ByRef enlaces As GestorEnlaces)
        'A la hora de guardar los datos le pasaremos los parametros procedentes del formulario locales
        enlaces.ParametrosExtra.Add("@Formulario", Me.NombreFormularioProcedencia)
    End Sub

    ''' <summary>
    ''' GuardarOtrosDatos
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub GuardarOtrosDatos()
        ' Stores the definition by replacing it: every field and value row stored for this Id is
        ' deleted, then each current row is inserted in table order. IndiceColumna and
        ' IndiceColumna2 hold positions in that order. One parameter set is reused and cleared for
        ' each row.
        Dim gestor As New GestorParametros
        Dim IdAgrupado As Integer = Me.Id

        Try
            Comun.Datos.Execute("up_Agrupados_Campos_Delete", "@IdAgrupado", IdAgrupado)
            Comun.Datos.Execute("up_Agrupados_Valores_Delete", "@IdAgrupado", IdAgrupado)

            For Each myFila As DataRow In myTableCampos.Rows

                gestor.Clear()
                gestor.Add("@IdAgrupadoCampo", 0, ParameterDirection.Output)
                gestor.Add("@IdAgrupado", IdAgrupado)
                gestor.Add("@Campo", myFila("Campo"))
                gestor.Add("@CampoNombre", myFila("CampoNombre"))
                gestor.Add("@Fecha", myFila("Fecha"))

                Comun.Datos.Execute("up_Agrupados_Campos_Insert", gestor)
            Next

            For Each myFila As DataRow In myTableValores.Rows

                gestor.Clear()
                gestor.Add("@IdAgrupadoValor", 0, ParameterDirection.Output)
                gestor.Add("@IdAgrupado", IdAgrupado)
                gestor.Add("@Funcion", myFila("Funcion"))
                gestor.Add("@CampoValor", myFila("CampoValor"))
                gestor.Add("@CampoValor2", myFila("CampoValor2"))
                gestor.Add("@CampoValorNombre", myFila("CampoValorNombre"))
                gestor.Add("@Porcentaje", myFila("Porcentaje"))
                gestor.Add("@Decimales", myFila("Decimales"))
                gestor.Add("@IndiceColumna", myFila("IndiceColumna"))
                gestor.Add("@IndiceColumna2", myFila("IndiceColumna2"))
                gestor.Add("@Total", myFila("Total"))

                Comun.Datos.Execute("up_Agrupados_Valores_Insert", gestor)
            Next

        Catch ex As Exception
            ' Errors are passed to the caller, which logs them and stops the save.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Fills the "generate report" submenu. There is one item per report stored for this grouping,
    ''' with its IdInformeGenerado in the Tag, plus management and new-report entries. If the query
    ''' throws, the inner catch leaves the submenu empty without logging.
    ''' </summary>
    Private Sub CargarMenuInformesGenerados()

        Dim menu As ToolStripMenuItem
        Dim myTable As DataTable = New DataTable
        Dim sinproblema As Boolean = True

        Try

            uxToolStripMenuItemGenerarInforme.DropDownItems.Clear()

            Try
                myTable = Comun.Datos.Select("up_InformesGenerados_Select", "@IdAgrupado", Me.Id)
            Catch ex As Exception
                sinproblema = False
            End Try

            If sinproblema Then

                For Each myFila As DataRow In myTable.Rows
                    menu = New ToolStripMenuItem(myFila("Nombre").ToString, CType(GLOBAL_ResourceManager.GetObject("Resumir16"), Image), AddressOf InformeGenerado_Click)
                    menu.Tag = myFila("IdInformeGenerado")
                    uxToolStripMenuItemGenerarInforme.DropDownItems.Add(menu)
                Next

                uxToolStripMenuItemGenerarInforme.DropDownItems.Add("Gestion informes generados", CType(GLOBAL_ResourceManager.GetObject("Servicio16"), Image), AddressOf InformeGeneradoGestion_Click)
                uxToolStripMenuItemGenerarInforme.DropDownItems.Add("Nuevo informe generado", CType(GLOBAL_ResourceManager.GetObject("Nuevo16"), Image), AddressOf NuevoInformeGenerado_Click)

            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the chosen report's stored bytes by id and opens the viewer as an MDI child. The
    ''' viewer gets the live result grid, so it shows the current grouping.
    ''' </summary>
    Private Sub InformeGenerado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.uxgrdResultados.Rows.Count = 0 Then
            MsgBox("No hay filas para el informe.", MsgBoxStyle.Information, "Atención")
            Exit Sub
        End If

        Dim idInforme As Integer = CType(CType(sender, ToolStripMenuItem).Tag, Integer)

        Dim FilaInf As DataRow = Comun.Datos.SelectRegistro("up_InformesGenerados_Select", "@IdInformeGenerado", idInforme)

        Dim frm As New VisualizadorActiveReportForm
        frm.myDataGrid = Me.uxgrdResultados
        frm.myReportGenerado = CType(FilaInf("Informe"), Byte())
        frm.MdiParent = GLOBAL_FormularioPrincipalInstancia
        frm.Show()

    End Sub

    ''' <summary>
    ''' Reports are stored per grouping Id, so management needs rows in the grid and a grouping that
    ''' has been saved.
    ''' </summary>
    Private Sub InformeGeneradoGestion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.uxgrdResultados.Rows.Count = 0 Then
            MsgBox("No hay filas para agrupar.", MsgBoxStyle.Information, "Atención")
            Exit Sub
        End If

        If Me.Id = 0 Then
            MsgBox("Atención: guarde primero el agrupado.", MsgBoxStyle.Information, "Atención")
            Exit Sub
        End If

        Dim frm As New InformesGeneradosForm
        frm.IdAgrupado = Me.Id
        frm.DataGridGeneral = Me.uxgrdResultados
        frm.MdiParent = GLOBAL_FormularioPrincipalInstancia
        frm.Show()

    End Sub

    ''' <summary>
    ''' A new report needs the same two things: rows to show and a saved Id to attach the report to.
    ''' </summary>
    Private Sub NuevoInformeGenerado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.uxgrdResultados.Rows.Count = 0 Then
            MsgBox("No hay filas para agrupar.", MsgBoxStyle.Information, "Atención")
            Exit Sub
        End If

        If Me.Id = 0 Then
            MsgBox("Atención: guarde primero el agrupado.", MsgBoxStyle.Information, "Atención")
            Exit Sub
        End If

        Dim frm As New InformesGeneradosModiForm
        frm.IdAgrupado = Me.Id
        frm.myDataGrid = Me.uxgrdResultados
        frm.MdiParent = GLOBAL_FormularioPrincipalInstancia
        frm.Show()

    End Sub

#End Region

#Region " Clases "

    ''' <summary>
    ''' List item that also carries the source column name (NombreCampoBD) and a date flag. The date
    ''' flag makes AñadirCampo open the granularity menu instead of adding the field at once.
    ''' </summary>
    Private Class EltoListView
        Inherits ListViewItem

        Public Property NombreCampo() As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                ' Name is set along with Text, so Items.RemoveByKey with the display name finds
                ' this item.
                Me.Name = value
                MyBase.Text = value
            End Set
        End Property
        Public Property NombreCampoBD() As String


        Public Property EsFecha() As Boolean


        Public Sub New(ByVal nombrecampo As String, ByVal nombrecampobd As String, Optional ByVal esfecha As Boolean = False)
            Me.NombreCampo = nombrecampo
            Me.NombreCampoBD = nombrecampobd
            Me.EsFecha = esfecha
        End Sub
    End Class

#End Region
#End Region

End Class
