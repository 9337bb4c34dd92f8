' Builds a grouped summary of the rows of a source grid and binds it to uxgrdResultados.
' RecalculaResultadosNuevos is wired as an event handler. It stores the sender grid and its
' DataTable in DataGridGeneral and DataTableGeneral, then calls RecalculaResultados. That method
' reads the grouping fields from myTableCampos and the calculations from myTableValores. It copies
' and normalises the source rows, sorts them by the grouping keys, and folds rows with equal keys
' into one output row. It then runs the percentage, accumulated and formula passes and appends a
' totals row built by AñadirTotal and CalcularTotal. The output keeps the grouping columns first,
' one column per value row after them, and a hidden "Tag" column last that marks the totals row
' for BorrarTotal.
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.ControlErrores
Imports System.Windows.Forms
Imports System.Drawing

Partial Public Class AgrupadosNuevoModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

#Region "Atributos"

#End Region

#Region "Búsqueda de incidencias"
    ''' <summary>
    ''' Rebuilds the result grid from scratch on every call. The grid is unbound first, so any
    ''' exception, which is passed to Log, leaves it unbound. The empty strings and truncated dates
    ''' below are written only into a copy of the source rows, never into DataTableGeneral itself.
    ''' </summary>
    Private Sub RecalculaResultados()
        ' Counts selected rows while they are collected. It is then reset to -1 and reused as the
        ' index of the output row being filled, so the first group moves it to 0.
        Dim intContador As Integer
        ' Number of sorted source rows folded into the current output row so far; the "Media"
        ' running average divides by it.
        Dim xpos As Integer
        ' Number of grouping columns. Value row n of myTableValores is written to output column
        ' campos + n.
        Dim campos As Integer
        Dim nueva As Boolean
        Dim myNewRow As DataRow
        ' Output table: grouping columns first, then one Double column per value row, then "Tag".
        Dim myTable As New DataTable
        ' Sorted copy of the rows to summarise; the grouping pass reads only from this table.
        Dim myTableOrdenada As DataTable
        Dim myTableGrid As DataTable
        Dim MiOrden As String = String.Empty

        Try
            'Borramos los datos del DataGridView antes de crear los nuevos
            uxgrdResultados.DataSource = Nothing
            Dim MenuApartado As ToolStripMenuItem

            ' A grid row counts as selected when any one of its cells is selected. Rows are taken
            ' in the grid's current row order.
            If uxchkAgruparSoloSeleccionados.Checked Then
                ' Clone copies only the schema, so the chosen rows are added one at a time below.
                myTableGrid = DataTableGeneral.Clone
                For intSinSeleccionado As Integer = 0 To DataGridGeneral.Rows.Count - 1
                    Dim bFilaSeleccionada As Boolean = False
                    For Each celda As DataGridViewCell In DataGridGeneral.Rows(intSinSeleccionado).Cells
                        If celda.Selected Then
                            bFilaSeleccionada = True
                            intContador += 1
                            Exit For
                        End If
                    Next
                    If bFilaSeleccionada Then
                        Dim firstRow As DataRow = myTableGrid.NewRow()
                        ' The grid row must be bound through a DataRowView. Its values are copied
                        ' by ItemArray into a new row, so the normalising below never touches the
                        ' source row.
                        firstRow.ItemArray = CType(DataGridGeneral.Rows(intSinSeleccionado).DataBoundItem, DataRowView).Row.ItemArray
                        myTableGrid.Rows.Add(firstRow)
                    End If
                Next
            Else
                ' Without source data there is nothing to summarise, and the grid is left unbound.
                If DataTableGeneral IsNot Nothing Then
                    ' Copy takes both schema and rows, so the later rewrites of nulls and dates
                    ' stay out of DataTableGeneral.
                    myTableGrid = DataTableGeneral.Copy
                Else
                    Exit Sub
                End If
            End If


            '.........         ORDENAMOS LA TABLA SEGUN LO QUE PIDAN         ...........................
            For intOrden As Integer = 0 To myTableCampos.Rows.Count - 1
                ' Collects the sort columns with a trailing comma. Fields A and B give "A,B,",
                ' which the trim before sorting turns into "A,B".
                MiOrden += myTableCampos.Rows(intOrden).Item("CampoNombre").ToString + ","
                ' "Fecha" says how a grouping field is keyed: empty means the raw value, and
                ' "Días", "Meses" or "Años" mean a date keyed by day, month or year. Each date
                ' case rewrites the column so the sort orders rows by that key.
                Select Case myTableCampos.Rows(intOrden).Item("Fecha").ToString
                    Case String.Empty

                        ' Null text values in a plain grouping column become empty strings before
                        ' sorting. Columns not found by name in the copy are skipped.
                        For compro2 As Integer = 0 To myTableGrid.Rows.Count - 1
                            If myTableGrid.Columns(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString) IsNot Nothing Then
                                If myTableGrid.Columns(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString).DataType.FullName = "System.String" _
                                    OrElse myTableGrid.Columns(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString).DataType.FullName = "System.DateTime" Then
                                    If myTableGrid.Rows(compro2).Item(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString) Is System.DBNull.Value _
                                        AndAlso myTableGrid.Columns(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString).DataType.FullName = "System.String" Then
                                        myTableGrid.Rows(compro2).Item(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString) = ""
                                    End If
                                End If
                            End If
                        Next
                    Case "Días"
                        ' Null dates get a fixed value. CDate in the grouping pass then always has
                        ' something to format, and all null dates fall into one group.
                        For compro2 As Integer = 0 To myTableGrid.Rows.Count - 1
                            If myTableGrid.Rows(compro2).Item(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString) Is System.DBNull.Value Then
                                myTableGrid.Rows(compro2).Item(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString) = "01/01/1900"
                            End If
                        Next
                    Case "Meses"
                        For compro2 As Integer = 0 To myTableGrid.Rows.Count - 1
                            If myTableGrid.Rows(compro2).Item(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString) Is System.DBNull.Value Then
                                myTableGrid.Rows(compro2).Item(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString) = "01/01/1900"
                            Else
                                ' The day is set to 1, so the sort puts the rows of one month
                                ' together before the next grouping field.
                                myTableGrid.Rows(compro2).Item(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString) = _
                                    "01/" + Format(CDate(myTableGrid.Rows(compro2).Item(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString)), "MM/yyyy")
                            End If
                        Next
                    ' Each date is moved to the first of January of its year, so rows of one year
                    ' sort together before the next grouping field is considered.
                    Case "Años"
                        For compro2 As Integer = 0 To myTableGrid.Rows.Count - 1
                            If myTableGrid.Rows(compro2).Item(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString) Is System.DBNull.Value Then
                                myTableGrid.Rows(compro2).Item(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString) = "01/01/1900"
                            Else
                                myTableGrid.Rows(compro2).Item(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString) = _
                                    "01/01/" + Format(CDate(myTableGrid.Rows(compro2).Item(myTableCampos.Rows(intOrden).Item("CampoNombre").ToString)), "yyyy")
                            End If
                        Next
                End Select
            Next
            ' With no grouping fields the view stays unsorted, and the whole copy later folds into
            ' a single output row.
            If MiOrden <> String.Empty AndAlso myTableCampos.Rows.Count > 0 Then 'Sólo ordenamos si hay campos seleccionados
                ' DataView.Sort takes a comma-separated list of column names, each ascending
                ' unless marked otherwise.
                myTableGrid.DefaultView.Sort = Microsoft.VisualBasic.Left(MiOrden, Len(MiOrden) - 1)
            End If
            ' ToTable materialises the view in sort order, which puts equal keys next to each
            ' other. The single grouping pass below depends on that adjacency.
            myTableOrdenada = myTableGrid.DefaultView.ToTable()


            '.........         CREACION DE COLUMNAS         .......................................................
            'Añadimos las columnas para cada campo seleccionado 
            For intAgrupa As Integer = 0 To myTableCampos.Rows.Count - 1
                ' Output grouping columns are named from "Campo", while the source is read by
                ' "CampoNombre". They are added without a type, so they are String columns, and
                ' AñadirTotal relies on that to tell them apart from value columns.
                myTable.Columns.Add(myTableCampos.Rows(intAgrupa).Item("Campo").ToString)
            Next
            ' Cleared so the right-click menu lists only the columns of this rebuild.
            uxToolStripMenuItemPorcentajeSobre.DropDownItems.Clear()

            'Además, añadimos las columnas para cada caso a calcular con sus distintas funciones
            For intValores As Integer = 0 To myTableValores.Rows.Count - 1
                ' Columns.Add throws when two value rows produce the same header text. The Catch
                ' below then keeps later value columns at their expected positions.
                Try
                    ' Formula columns are named by "CampoValor" alone and get no menu entry.
                    If myTableValores.Rows(intValores).Item("Funcion").ToString <> "MiFormula" Then
                        'Añadimos un menú por columna. Así podemos buscar el porcentaje de una columna sobre la otra
                        MenuApartado = New ToolStripMenuItem
                        ' The click handler reads this Tag to know which value row the menu item
                        ' stands for.
                        MenuApartado.Tag = intValores 'Guardamos el indice del table de valores para la columna en la que está el botón derecho de ratón trabajando
                        If myTableValores.Rows(intValores).Item("Funcion").ToString = "% de" Then
                            ' "% de" columns name both source fields in the header, for example "%
                            ' de A sobre B".
                            myTable.Columns.Add(myTableValores.Rows(intValores).Item("Funcion").ToString & " " & myTableValores.Rows(intValores).Item("CampoValor").ToString & " sobre " & myTableValores.Rows(intValores).Item("CampoValor2").ToString, Type.GetType("System.Double"))
                            MenuApartado.Text = myTableValores.Rows(intValores).Item("Funcion").ToString & " " & myTableValores.Rows(intValores).Item("CampoValor").ToString & " sobre " & myTableValores.Rows(intValores).Item("CampoValor2").ToString
                        Else
                            myTable.Columns.Add(myTableValores.Rows(intValores).Item("Funcion").ToString & " " & myTableValores.Rows(intValores).Item("CampoValor").ToString, Type.GetType("System.Double"))
                            MenuApartado.Text = myTableValores.Rows(intValores).Item("Funcion").ToString & " " & myTableValores.Rows(intValores).Item("CampoValor").ToString
                        End If
                        AddHandler MenuApartado.Click, AddressOf uxToolStripMenuPorcentajeColumna_Click
                        uxToolStripMenuItemPorcentajeSobre.DropDownItems.Add(MenuApartado)
                    Else
                        myTable.Columns.Add(myTableValores.Rows(intValores).Item("CampoValor").ToString, Type.GetType("System.Double"))
                    End If
                Catch ex As Exception
                    'No hago nada Es probable que el objeto IndiceColumna albergue un indice de una columna de Detalle, no de Suma
                    If myTable.Columns.Count = myTableCampos.Rows.Count + intValores Then
                        ' Keeps value row n at column campos + n when its column could not be added.
                        myTable.Columns.Add(String.Empty, Type.GetType("System.Double"))
                    End If
                End Try
            Next

            ' Added last and without a type, so it is a String column that the totals logic skips.
            ' It is hidden in the grid, and only the totals row gives it a value.
            myTable.Columns.Add("Tag")
            '..............................................................................................


            '....................        AHORA CALCULAMOS CONTENIDOS             ...................
            intContador = -1
            xpos = 0
            campos = myTableCampos.Rows.Count
            nueva = False
            ' Single pass over the sorted rows. Each row either opens a new output row or is
            ' folded into the current one.
            For intFilas As Integer = 0 To myTableOrdenada.Rows.Count - 1
                '....................        MUY IMPORTANTE          .............................
                'DEBE detectarse a la hora de generar las columnas, si es una fila posterior o no
                '____________________________________________________________________________________________
                nueva = (intFilas = 0)
                ' A row opens a new group when any grouping key differs from the current output
                ' row. Plain fields compare as lower-case text; date fields compare the day, month
                ' or year text that was stored when the output row was created.
                If Not nueva Then
                    For intAgrupa As Integer = 0 To myTableCampos.Rows.Count - 1
                        Select Case myTableCampos.Rows(intAgrupa).Item("Fecha").ToString
                            Case String.Empty
                                ' Values that differ only in letter case, such as "Norte" and
                                ' "NORTE", land in the same group, which keeps the spelling of its
                                ' first row.
                                If LCase(myTable.Rows(intContador).Item(intAgrupa).ToString) <> LCase(myTableOrdenada.Rows(intFilas).Item(myTableCampos.Rows(intAgrupa).Item("CampoNombre").ToString).ToString) Then
                                    nueva = True
                                End If
                            Case "Días"
                                If myTable.Rows(intContador).Item(intAgrupa).ToString _
                                       <> Format(CDate(myTableOrdenada.Rows(intFilas).Item(myTableCampos.Rows(intAgrupa).Item("CampoNombre").ToString)), "dd/MM/yyyy") Then
                                    nueva = True
                                End If
                            Case "Meses"
                                If myTable.Rows(intContador).Item(intAgrupa).ToString _
                                    <> Format(CDate(myTableOrdenada.Rows(intFilas).Item(myTableCampos.Rows(intAgrupa).Item("CampoNombre").ToString)), "MM/yyyy") Then
                                    nueva = True
                                End If
                            Case "Años"
                                If myTable.Rows(intContador).Item(intAgrupa).ToString _
                                    <> Format(CDate(myTableOrdenada.Rows(intFilas).Item(myTableCampos.Rows(intAgrupa).Item("CampoNombre").ToString)), "yyyy") Then
                                    nueva = True
                                End If
                        End Select
                        ' The first differing key is enough to open a new group, so the remaining
                        ' keys are not checked.
                        If nueva Then
                            Exit For
                        End If
                    Next intAgrupa
                End If
                '____________________________________________________________________________________________

                If nueva Then
                    ' Reset so "Media" averages only the rows of this group.
                    xpos = 0
                    intContador += 1
                    myNewRow = myTable.NewRow()
                    'Añadimos columnas para los campos seleccionados
                    For intAgrupa As Integer = 0 To myTableCampos.Rows.Count - 1
                        ' Date keys are stored as formatted text. A "Meses" field, for example,
                        ' holds "MM/yyyy", the same text the comparison above builds for later
                        ' rows.
                        Select Case myTableCampos.Rows(intAgrupa).Item("Fecha").ToString
                            Case String.Empty
                                myNewRow.Item(intAgrupa) = myTableOrdenada.Rows(intFilas).Item(myTableCampos.Rows(intAgrupa).Item("CampoNombre").ToString)
                            Case "Días"
                                myNewRow.Item(intAgrupa) = Format(CDate(myTableOrdenada.Rows(intFilas).Item(myTableCampos.Rows(intAgrupa).Item("CampoNombre").ToString)), "dd/MM/yyyy")
                            Case "Meses"
                                myNewRow.Item(intAgrupa) = Format(CDate(myTableOrdenada.Rows(intFilas).Item(myTableCampos.Rows(intAgrupa).Item("CampoNombre").ToString)), "MM/yyyy")
                            Case "Años"
                                myNewRow.Item(intAgrupa) = Format(CDate(myTableOrdenada.Rows(intFilas).Item(myTableCampos.Rows(intAgrupa).Item("CampoNombre").ToString)), "yyyy")
                        End Select

                    Next intAgrupa
                    'Inicializamos las columnas para los campos de Suma o Media a 0   
                    For intValores As Integer = 0 To myTableValores.Rows.Count - 1
                        ' Starting values are written by position campos + intValores, which
                        ' relies on the column layout built above.
                        Try
                            If myTableValores.Rows(intValores).Item("Funcion").ToString <> "Mínimo" _
                                AndAlso myTableValores.Rows(intValores).Item("Funcion").ToString <> "Máximo" Then
                                myNewRow.Item(campos + intValores) = 0
                            ElseIf myTableValores.Rows(intValores).Item("Funcion").ToString = "Máximo" Then
                                myNewRow.Item(campos + intValores) = -999999999999999999L
                            Else 'Es un mínimo
                                ' A minimum starts at a very large value so the group's first
                                ' value always replaces it. A maximum starts at a very small value,
                                ' and every other function starts at 0.
                                myNewRow.Item(campos + intValores) = 999999999999999999L
                            End If
                        Catch ex As Exception
                            'No hago nada Es probable que el objeto IndiceColumna albergue un indice de una columna de Detalle, no de Suma
                        End Try
                    Next intValores
                    ' The row is added before aggregation, so the updates below reach it through
                    ' myTable.Rows(intContador).
                    myTable.Rows.Add(myNewRow)
                End If
                ' xpos now equals the number of rows in this group, counting the current one.
                xpos += 1 'Contará el numero de filas agrupadas
                'Ahora simplemente calculamos los valores 
                For intValores As Integer = 0 To myTableValores.Rows.Count - 1

                    ' Each function updates its cell in place. Functions not listed here ("%",
                    ' "Acumulado", "% de", "MiFormula") stay at 0 until the passes after this loop
                    ' fill them.
                    Select Case myTableValores.Rows(intValores).Item("Funcion").ToString
                        Case "Contador"
                            ' Counts rows in the group whatever the value field holds.
                            myTable.Rows(intContador).Item(campos + intValores) = CInt(myTable.Rows(intContador).Item(campos + intValores)) + 1
                        Case "Suma"
                            myTable.Rows(intContador).Item(campos + intValores) = CDbl(myTable.Rows(intContador).Item(campos + intValores)) + _
                            CDbl(IsNullOrNothing((myTableOrdenada.Rows(intFilas).Item(myTableValores.Rows(intValores).Item("CampoValorNombre").ToString)), 0))
                        Case "Máximo"
                            If CDbl(myTable.Rows(intContador).Item(campos + intValores)) < CDbl(IsNullOrNothing((myTableOrdenada.Rows(intFilas).Item(myTableValores.Rows(intValores).Item("CampoValorNombre").ToString)), 0)) Then
                                myTable.Rows(intContador).Item(campos + intValores) = CDbl(IsNullOrNothing((myTableOrdenada.Rows(intFilas).Item(myTableValores.Rows(intValores).Item("CampoValorNombre").ToString)), 0))
                            End If
                        Case "Mínimo"
                            If CDbl(myTable.Rows(intContador).Item(campos + intValores)) > CDbl(IsNullOrNothing((myTableOrdenada.Rows(intFilas).Item(myTableValores.Rows(intValores).Item("CampoValorNombre").ToString)), 0)) Then
                                myTable.Rows(intContador).Item(campos + intValores) = CDbl(IsNullOrNothing((myTableOrdenada.Rows(intFilas).Item(myTableValores.Rows(intValores).Item("CampoValorNombre").ToString)), 0))
                            End If
                        Case "Media"
                            ' Running average: the old mean times the previous count, plus the new
                            ' value, divided by the new count. Values 4 then 8 give (0*0+4)/1 = 4,
                            ' then (4*1+8)/2 = 6.
                            myTable.Rows(intContador).Item(campos + intValores) = ((CDbl(myTable.Rows(intContador).Item(campos + intValores)) * (xpos - 1)) + CDbl(IsNullOrNothing((myTableOrdenada.Rows(intFilas).Item(myTableValores.Rows(intValores).Item("CampoValorNombre").ToString)), 0))) / xpos
                    End Select
                Next intValores
            Next intFilas
            '....................        AHORA CALCULAMOS LOS Porcentajeajes TANTO POR CIENTO           ...................
            For intValores As Integer = 0 To myTableValores.Rows.Count - 1
                ' Derived columns are filled only after every group is complete, one value row at
                ' a time in table order.
                Select Case myTableValores.Rows(intValores).Item("Funcion").ToString
                    Case "%"
                        'Calculamos el porcentaje de cada columna
                        CalcularPorcentaje(intValores, myTable)
                    Case "Acumulado"
                        'Calculamos el acumulado
                        CalcularAcumulado(intValores, myTable)
                    Case "% de"
                        'Calculamos el porcentaje de la 1ª columna sobre la 2ª
                        CalcularPorcentajeDe(intValores, myTable)
                    Case "MiFormula"
                        'Calculamos la fórmula propia
                        If Not IsNullOrNothing(myTableValores.Rows(intValores).Item("Formula")) AndAlso CType(myTableValores.Rows(intValores).Item("Formula"), String) <> "" Then
                            CalcularFormula(intValores, myTable, CType(myTableValores.Rows(intValores).Item("Formula"), String))
                        End If
                End Select
            Next intValores

            'Si hay funciones por columna, añadir Total y Medias
            If myTableValores.Rows.Count > 0 Then
                ' Added after the derived passes, so none of them sees the totals row.
                myTable.Rows.Add(AñadirTotal(myTable))
            End If


            '..........................  RELLENAR GRID  ...........................................
            uxgrdResultados.DataSource = myTable
            ' Hides "Tag", the last column.
            uxgrdResultados.Columns(uxgrdResultados.ColumnCount - 1).Visible = False
            'Cambiamos el color de las cabeceras de agrupación
            For columnas As Integer = 0 To myTableCampos.Rows.Count - 1
                ' Grouping columns take the header colour and are frozen, so they stay visible
                ' while the value columns scroll horizontally.
                uxgrdResultados.Columns(columnas).DefaultCellStyle.BackColor = uxgrdResultados.ColumnHeadersDefaultCellStyle.BackColor
                uxgrdResultados.Columns(columnas).Frozen = True
                uxgrdResultados.Columns(columnas).Tag = "Agrupamiento"
            Next
            'Cambiamos el color de las cabeceras de funciones
            For columnas As Integer = myTableCampos.Rows.Count To uxgrdResultados.Columns.Count - 2
                ' The loop covers only the value columns and stops before "Tag"; grid column c
                ' belongs to value row c - campos.
                uxgrdResultados.Columns(columnas).Tag = "Función"
                ' Only "%", "Acumulado" and "% de" columns are tinted.
                If myTableValores.Rows(columnas - myTableCampos.Rows.Count).Item("Funcion").ToString <> "%" _
                    AndAlso myTableValores.Rows(columnas - myTableCampos.Rows.Count).Item("Funcion").ToString <> "Acumulado" _
                    AndAlso myTableValores.Rows(columnas - myTableCampos.Rows.Count).Item("Funcion").ToString <> "% de" Then Continue For
                uxgrdResultados.Columns(columnas).DefaultCellStyle.BackColor = Color.LightCyan
            Next
            'Formato automático de columnas y bordes.
            FormatoRapidoGrid(uxgrdResultados, DataGridViewAutoSizeColumnsMode.AllCells)
            'Alineamos y formateamos las columnas calculadas a la derecha y ponemos los decimales que nos han pedido
            For column As Integer = 0 To myTableValores.Rows.Count - 1
                uxgrdResultados.Columns(campos + column).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' "Decimales" becomes a standard numeric format; 2 gives "N2", with group
                ' separators and two decimals. A non-numeric value leaves the default format.
                If IsNumeric(myTableValores.Rows(column).Item("Decimales")) Then uxgrdResultados.Columns(campos + column).DefaultCellStyle.Format = "N" + myTableValores.Rows(column).Item("Decimales").ToString
            Next



            'Con cierto color para los totales
            If myTableValores.Rows.Count > 0 Then
                ' The last grid row is the totals row appended above, which exists only when there
                ' are value columns.
                For Each fila As DataGridViewCell In uxgrdResultados.Rows(uxgrdResultados.RowCount - 1).Cells
                    fila.Style.BackColor = Color.PaleGreen
                    fila.Style.Font = New System.Drawing.Font(fila.InheritedStyle.Font, FontStyle.Bold)
                Next
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Has an event-handler signature so it can be attached to a source grid's events. The sender
    ''' must be a DataGridView whose DataSource is a DataTable; otherwise the cast throws and the
    ''' exception is logged. Nothing happens while uxchkRefrescar is unchecked.
    ''' </summary>
    Public Sub RecalculaResultadosNuevos(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If uxchkRefrescar.Checked Then
                DataGridGeneral = CType(sender, DataGridView)
                DataTableGeneral = CType(CType(sender, DataGridView).DataSource, DataTable)
                RecalculaResultados()
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    'Añadimos la fila de totales para cada columna
    Private Function AñadirTotal(ByVal Table As DataTable) As DataRow
        Dim i As Integer
        ' Builds the totals row without adding it; the caller adds it. Numeric column i maps to
        ' value row i - campos, and String and DateTime columns (grouping and "Tag") are excluded
        ' from that mapping.
        Try
            Dim Row As DataRow
            'Ponemos la etiqueta de Totales
            Row = Table.NewRow
            ' This "Tag" value is what BorrarTotal looks for.
            Row.Item("Tag") = "Total"
            For i = 0 To Table.Columns.Count - 1
                'Mientras sea una columna numérica añadimos el total
                'Si la columna es un acumulado (o se calcula sobre uno) tomamos su último valor
                If Table.Columns(i).DataType IsNot Type.GetType("System.String") AndAlso Table.Columns(i).DataType IsNot Type.GetType("System.DateTime") Then
                    ' An "Acumulado" column, or one whose "IndiceColumna" points at an "Acumulado"
                    ' row, already holds the grand total in its last row. That value is copied
                    ' instead of being summed.
                    If myTableValores.Rows(i - myTableCampos.Rows.Count).Item("Funcion").ToString = "Acumulado" OrElse (Not IsDBNull(myTableValores.Rows(i - myTableCampos.Rows.Count).Item("IndiceColumna")) _
                        AndAlso myTableValores.Rows(CInt(myTableValores.Rows(i - myTableCampos.Rows.Count).Item("IndiceColumna"))).Item("Funcion").ToString = "Acumulado") Then
                        ' Read while the totals row is not yet in the table, so Rows.Count - 1 is
                        ' the last group row.
                        Row.Item(i) = Table.DefaultView.ToTable.Rows(Table.Rows.Count - 1).Item(i)
                    Else
                        ' Other value columns are summed; counts 3, 5 and 2 give 10. For "Media"
                        ' columns the result is a sum of the group means.
                        Row.Item(i) = CalcularTotal(Table, i)
                    End If

                Else       'Pero si es la primera columna de Agrupamiento de string ponemos la etiqueta de totales.
                    ' Only the first column gets the label, and only when it is a text column.
                    If i = 0 Then
                        Row.Item(i) = "Totales"
                    End If
                End If
            Next
            Return Row
        Catch ex As Exception
            Log(ex, Me)
            ' Callers receive Nothing when the row could not be built.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Removes the totals row from the table bound to uxgrdResultados. It finds the row as the
    ''' first one with a non-null "Tag", which only AñadirTotal sets.
    ''' </summary>
    Private Sub BorrarTotal()
        Dim contador As Integer
        Try
            Dim miTable As DataTable = CType(uxgrdResultados.DataSource, DataTable)
            For contador = 0 To miTable.Rows.Count - 1
                If Not IsDBNull(miTable.Rows(contador).Item("Tag")) Then
                    miTable.Rows.RemoveAt(contador)
                    ' Stopping here matters: RemoveAt shifts later rows down, while the loop bound
                    ' was fixed when the loop started.
                    Exit For
                End If
            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    'Función que saca la suma de todos los valores para un campo
    Private Function CalcularTotal(ByVal mydatatable As DataTable, ByVal IndiceColumna As Integer) As Double
        Dim contador As Integer
        Dim Total As Double
        ' Sums every row's value in the column as a Double. A value CDbl cannot convert, such as
        ' DBNull, ends the sum, is logged and gives 0. Callers use it before the totals row
        ' exists, so only group rows are counted.
        Try
            For contador = 0 To mydatatable.Rows.Count - 1
                Total = Total + CDbl(mydatatable.Rows(contador).Item(IndiceColumna))
            Next
            Return Total
        Catch ex As Exception
            Log(ex, Me)
            Return 0
        End Try
    End Function

    'Funcion que calcula el Porcentaje para cada fila
    Private Function CalcularPorcentaje(ByVal Indice As Integer, ByVal Table As DataTable) As DataTable
        Dim contador As Integer
        ' Fills the percentage column of value row Indice with each group's share of a base
        ' column. "IndiceColumna" holds the base column's value-row index, which is offset by the
        ' grouping-column count to reach the output column. The total used is kept in the value
        ' row's "Total" field. The same table is changed in place and returned.
        Try
            'Total para la columna
            If myTableValores.Rows(CInt(myTableValores.Rows(Indice).Item("IndiceColumna"))).Item("Funcion").ToString <> "Acumulado" Then
                ' A base column that is not a running total is summed over all group rows.
                myTableValores.Rows(Indice).Item("Total") = CalcularTotal(Table, CInt(myTableValores.Rows(Indice).Item("IndiceColumna")) + myTableCampos.Rows.Count)
            Else
                ' A running total's last row already holds the grand total.
                myTableValores.Rows(Indice).Item("Total") = CDbl(Table.Rows(Table.Rows.Count - 1).Item(CInt(myTableValores.Rows(Indice).Item("IndiceColumna")) + myTableCampos.Rows.Count))
            End If

            'Calculamos el Porcentajeaje por cada fila y lo formateamos
            For contador = 0 To Table.Rows.Count - 1
                ' Share is value * 100 / total, formatted with two decimals; 20 out of 50 gives
                ' "40.00", with separators that follow the current culture.
                Table.Rows(contador).Item(myTableCampos.Rows.Count + Indice) = Format(CDbl(Table.Rows(contador).Item(CInt(myTableValores.Rows(Indice).Item("IndiceColumna")) + myTableCampos.Rows.Count)) * 100 / CDbl(myTableValores.Rows(Indice).Item("Total")), "##,##0.00")
            Next
            Return Table
        Catch ex As Exception
            Log(ex, Me)
            Return Nothing
        End Try
    End Function
#End Region


End Class
