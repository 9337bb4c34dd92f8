' Lets the user build a grouped summary of the rows behind a general grid, choosing grouping
' fields and value functions from that grid's visible columns. PostInicializacion fills the field
' and value lists from the grid's columns. AñadirCampo and AñadirValor append choices to
' myTableCampos and myTableValores, and each change redraws a one-row preview through
' RecalculaResultados. CargarDataTableExportar sorts the source rows by the grouping fields, folds
' each run of equal keys into one row of myDataTableExportar, and then runs the post-aggregation
' calculations. All of these rely on the grouping columns coming first in the output, followed by
' one column per value row in the same order.
#Region "ControlErrores"
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.Data.DataRowExtensions
Imports Recursos.Comun
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.Datos
#End Region
Partial Public Class ExportacionesUsuarioModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

    ''' <summary>
    ''' Rebuilds both selectable lists from DataGridGeneral's visible, data-bound columns, using the
    ''' runtime type of each column's first non-null value in DataTableGeneral to decide which lists
    ''' the column goes into.
    ''' </summary>
    Public Overrides Sub PostInicializacion()
        Try
            uxlstCampos.Clear()
            uxlstValores.Clear()
            ' "Contador" is always offered as a value and has no source column behind it.
            uxlstValores.Items.Add(New EltoListView("Contador", "Contador", False))
            For Each columnausuario As DataGridViewColumn In DataGridGeneral.Columns
                If columnausuario.Visible AndAlso Not String.IsNullOrEmpty(columnausuario.DataPropertyName) Then
                    ' Rows are scanned only until a non-null value is found, so a column that is
                    ' null in every row, or a table with no rows, leaves that column out of both
                    ' lists.
                    For Each item As DataRow In DataTableGeneral.Rows
                        Try
                            If Not (item.IsNull(columnausuario.DataPropertyName)) Then
                                Select Case item(columnausuario.DataPropertyName).GetType.Name
                                    ' A date column is offered only as a grouping field, and the
                                    ' True flag marks it as a date.
                                    Case "DateTime"
                                        uxlstCampos.Items.Add(New EltoListView(columnausuario.HeaderText, columnausuario.DataPropertyName, True))
                                        ' Exit For leaves the row loop, not the column loop, so
                                        ' each column is classified exactly once.
                                        Exit For
                                    ' Numeric columns go into both lists, because only they can be
                                    ' aggregated. Any other type can only be used for grouping.
                                    Case "Byte", "Decimal", "Double", "Int32", "Int64", "Int16", "Single", "UInt32", "UInt64", "UInt16", "Integer"
                                        uxlstCampos.Items.Add(New EltoListView(columnausuario.HeaderText, columnausuario.DataPropertyName, False))
                                        uxlstValores.Items.Add(New EltoListView(columnausuario.HeaderText, columnausuario.DataPropertyName, False))
                                        Exit For
                                    Case Else
                                        uxlstCampos.Items.Add(New EltoListView(columnausuario.HeaderText, columnausuario.DataPropertyName, False))
                                        Exit For
                                End Select
                            End If
                        Catch ex As Exception
                            'No se hace nada.
                        End Try
                    Next
                End If
            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub ExportacionesUsuarioModiForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Detaches the refresh handler so the closed form no longer reacts when the grid's data
        ' source changes.
        RemoveHandler DataGridGeneral.DataSourceChanged, AddressOf Me.RecalculaResultadosNuevos
    End Sub

    Private Sub uxbtnMover_Click(sender As Object, e As EventArgs) Handles uxbtnMover.Click
        Try
            ' Toggles between widening the results box over uxgbx and restoring it beside uxgbx
            ' with a 5-pixel gap. With uxgbx at Left 10 and Width 200, and results at Left 215 and
            ' Width 400, the first click gives Left 10 and Width 605, and the next click gives
            ' back Width 400 and Left 215.
            If uxgbxResultados.Left <> uxgbx.Left Then
                uxgbxResultados.Width = uxgbxResultados.Width + (uxgbxResultados.Left - uxgbx.Left)
                uxgbxResultados.Left = uxgbx.Left
                uxgbxResultados.BringToFront()
                uxgbx.Visible = False
                uxbtnMover.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Siguiente16"), System.Drawing.Image)
            Else
                uxgbxResultados.Width = uxgbxResultados.Width - uxgbx.Width - 5
                uxgbxResultados.Left = uxgbx.Left + uxgbx.Width + 5
                uxgbxResultados.BringToFront()
                uxgbx.Visible = True
                uxbtnMover.Image = CType(Declaraciones.GLOBAL_ResourceManager.GetObject("Anterior16"), System.Drawing.Image)
            End If
            ' Keeps the grouping panel aligned with the results box in both states.
            uxpnlAgrupado.Left = uxgbxResultados.Left
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub AñadirCampo(sTexto As String, iIndice As Integer)
        Try
            ' Nothing is added unless an item is selected in the field list.
            If uxlstCampos.SelectedItems.Count = 0 Then
                Exit Sub
            End If

            Dim myDataRow As DataRow = myTableCampos.NewRow
            myDataRow("Campo") = sTexto
            ' The database column name is read from the item at iIndice, so iIndice must point
            ' into uxlstCampos.
            myDataRow("CampoNombre") = CType(uxlstCampos.Items(iIndice), EltoListView).NombreCampoBD
            myDataRow("NombrePropio") = sTexto
            myTableCampos.Rows.Add(myDataRow)

            If iIndice >= 0 Then
                ' Removing the item stops the same field from being added twice as a grouping
                ' field.
                uxlstCampos.Items.RemoveAt(iIndice)
            End If

            RecalculaResultados()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub AñadirValor(sTexto As String, iIndice As Integer)
        Try
            ' "Contador" is added at once with no decimals or percentage, and its function name is
            ' "Contador" itself.
            If sTexto = "Contador" Then
                Dim myDataRow As DataRow = myTableValores.NewRow
                myDataRow("CampoValor") = sTexto
                myDataRow("Decimales") = 0
                myDataRow("Funcion") = sTexto
                myDataRow("Porcentaje") = 0
                myDataRow("NombrePropio") = sTexto
                myTableValores.Rows.Add(myDataRow)
                ' Removing the entry means the counter can appear only once.
                uxlstValores.Items.RemoveAt(iIndice)

                RecalculaResultados()
                Exit Sub
            Else
                ' For any other field the function menu opens with all four functions shown, and
                ' then hides each one this field already has, so a function is never applied twice
                ' to the same field.
                uxToolStripMenuItemSuma.Visible = True
                uxToolStripMenuItemMaximo.Visible = True
                uxToolStripMenuItemMinimo.Visible = True
                uxToolStripMenuItemMedia.Visible = True

                For Each myRow As DataRow In myTableValores.Rows
                    If myRow("CampoValor").ToString = sTexto Then
                        Select Case myRow("Funcion").ToString
                            Case "Suma"
                                uxToolStripMenuItemSuma.Visible = False
                            Case "Máximo"
                                uxToolStripMenuItemMaximo.Visible = False
                            Case "Mínimo"
                                uxToolStripMenuItemMinimo.Visible = False
                            Case "Media"
                                uxToolStripMenuItemMedia.Visible = False
                            Case Else
                                'No se hace nada.
                        End Select
                    End If
                Next


                ' Adds 25 pixels for every hidden menu item. For example, with Suma and Media
                ' already used, Altura is 50.
                Dim Altura As Integer
                If uxToolStripMenuItemSuma.Visible = False Then
                    Altura += 25
                End If
                If uxToolStripMenuItemMaximo.Visible = False Then
                    Altura += 25
                End If
                If uxToolStripMenuItemMinimo.Visible = False Then
                    Altura += 25
                End If
                If uxToolStripMenuItemMedia.Visible = False Then
                    Altura += 25
                End If
                ' The mouse position is made relative to the form by subtracting its location. The
                ' menu opens its own height plus Altura above the pointer.
                uxContextMenuStripFunciones.Show(Me, New Point(MousePosition.X - Me.Location.X, MousePosition.Y - Me.Location.Y - uxContextMenuStripFunciones.Height - Altura))
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub RecalculaResultados()
        Try
            ' The preview table is rebuilt from scratch on every change.
            myDataTableMostrar = Nothing
            myDataTableMostrar = New DataTable
            For i As Integer = 0 To myTableCampos.Rows.Count - 1
                ' Preview grouping columns are named by Campo. A duplicate name throws, and the
                ' outer handler logs it and leaves the preview unchanged.
                myDataTableMostrar.Columns.Add(myTableCampos.Rows(i)("Campo").ToString)
            Next
            ' The "percentage over" submenu is rebuilt each time. Each item's Tag holds the index
            ' of its row in myTableValores.
            uxToolStripMenuItemPorcentajeSobre.DropDownItems.Clear()
            Dim MenuAñadirColumna As ToolStripMenuItem
            For y As Integer = 0 To myTableValores.Rows.Count - 1
                Try
                    ' Naming rule: "% de" and MiFormula columns take the bare CampoValor, and the
                    ' rest take "Funcion CampoValor". For example, Suma on Importe becomes "Suma
                    ' Importe". MiFormula rows get no submenu item.
                    If Not myTableValores.Rows(y)("Funcion").ToString = "MiFormula" Then
                        MenuAñadirColumna = New ToolStripMenuItem
                        MenuAñadirColumna.Tag = y
                        If myTableValores.Rows(y)("Funcion").ToString = "% de" Then
                            myDataTableMostrar.Columns.Add(myTableValores.Rows(y)("CampoValor").ToString, Type.GetType("System.String"))
                            MenuAñadirColumna.Text = myTableValores.Rows(y)("CampoValor").ToString
                        Else
                            myDataTableMostrar.Columns.Add(myTableValores.Rows(y)("Funcion").ToString + " " + myTableValores.Rows(y)("CampoValor").ToString, Type.GetType("System.String"))
                            MenuAñadirColumna.Text = myTableValores.Rows(y)("CampoValor").ToString
                        End If
                        ' The handler is attached only to the newly created items, because the old
                        ' items were cleared above.
                        AddHandler MenuAñadirColumna.Click, (AddressOf uxToolStripMenuPorcentajeColumna_Click)
                        uxToolStripMenuItemPorcentajeSobre.DropDownItems.Add(MenuAñadirColumna)
                    Else
                        myDataTableMostrar.Columns.Add(myTableValores.Rows(y)("CampoValor").ToString, Type.GetType("System.String"))
                    End If
                Catch ex As Exception
                    'No se hace nada
                End Try
            Next

            ' The single preview row holds display labels, not data.
            Dim dr0 As DataRow = myDataTableMostrar.NewRow
            ' Recoge las filas de Campos
            For Each dr1 As DataRow In myTableCampos.Rows
                ' Each label falls back from NombrePropio to Campo, and then to an empty string.
                dr0(CStr(IsNullOrNothing(dr1("Campo"), ""))) = CStr(IsNullOrNothing(dr1("NombrePropio"), CStr(IsNullOrNothing(dr1("Campo"), ""))))
            Next

            For Each dr2 As DataRow In myTableValores.Rows
                If Not dr2("Funcion").ToString = "MiFormula" Then
                    If dr2("Funcion").ToString = "% de" Then
                        dr0(CStr(IsNullOrNothing(dr2("CampoValor"), ""))) = CStr(IsNullOrNothing(dr2("NombrePropio"), CStr(IsNullOrNothing(dr2("CampoValor"), ""))))
                    Else
                        ' The column name is built exactly as above, so the label lands in the
                        ' matching column.
                        dr0(dr2("Funcion").ToString + " " + dr2("CampoValor").ToString) = CStr(IsNullOrNothing(dr2("NombrePropio"), (dr2("Funcion").ToString + " " + dr2("CampoValor").ToString)))
                    End If
                Else
                    dr0(CStr(IsNullOrNothing(dr2("CampoValor"), ""))) = CStr(IsNullOrNothing(dr2("NombrePropio"), CStr(IsNullOrNothing(dr2("CampoValor"), ""))))
                End If
            Next

            myDataTableMostrar.Rows.Add(dr0)
            uxgrdResultados.DataSource = myDataTableMostrar
            ' Columns after the grouping ones are value columns and are tagged "Función". This
            ' depends on the grouping columns being added first.
            For y As Integer = myTableCampos.Rows.Count To uxgrdResultados.Columns.Count - 1
                uxgrdResultados.Columns(y).Tag = "Función"
            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    Private Sub CargarDataTableExportar()
        Dim Contador As Integer
        Dim ContadorAgrupador As Integer
        Dim AltoAgrupador As Integer
        Dim MenuAñadirColumna As ToolStripMenuItem
        Dim Dr As DataRow
        Dim OrdenarCadena As String = String.Empty
        Dim ComprobarSoloSeleccionados As Boolean
        Dim Celda As DataGridViewCell
        Dim DrNueva As DataRow
        Dim DatatableCopyBase As DataTable
        Dim DataTableAgrupador As DataTable
        Try
            myDataTableExportar = Nothing
            ' In selection mode, only grid rows with at least one selected cell are copied.
            If uxchkAgruparSoloSeleccionados.Checked Then
                DatatableCopyBase = DataTableGeneral.Clone
                For i = 0 To DataGridGeneral.Rows.Count - 1
                    ComprobarSoloSeleccionados = False
                    For Each Celda In DataGridGeneral.Rows(i).Cells
                        If Celda.Selected Then
                            ComprobarSoloSeleccionados = True
                            Contador += 1
                            Exit For
                        End If
                    Next
                    If ComprobarSoloSeleccionados Then
                        DrNueva = DatatableCopyBase.NewRow()
                        ' Values come from the bound DataRowView's row, so the grid must be bound
                        ' to a view of a DataTable.
                        DrNueva.ItemArray = CType(DataGridGeneral.Rows(i).DataBoundItem(), DataRowView).Row.ItemArray
                        DatatableCopyBase.Rows.Add(DrNueva)
                    End If
                Next
            Else
                ' Without selection mode the full table is copied, so the sort below does not
                ' touch DataTableGeneral.
                DatatableCopyBase = DataTableGeneral.Copy
            End If

            For i As Integer = 0 To myTableCampos.Rows.Count - 1
                ' Builds the sort key from the grouping columns. For example, "Cliente,Fecha," is
                ' trimmed to "Cliente,Fecha". Sorting makes equal keys adjacent, which the
                ' run-based grouping below requires.
                OrdenarCadena = OrdenarCadena + myTableCampos.Rows(i)("CampoNombre").ToString + ","
            Next
            If Not OrdenarCadena = String.Empty Then
                If myTableCampos.Rows.Count > 0 Then
                    DatatableCopyBase.DefaultView.Sort = Strings.Left(OrdenarCadena, Len(OrdenarCadena) - 1)
                End If
            End If

            ' ToTable materializes the rows in sorted order.
            DataTableAgrupador = DatatableCopyBase.DefaultView.ToTable
            myDataTableExportar = New DataTable
            For i As Integer = 0 To myTableCampos.Rows.Count - 1
                ' Grouping columns take ordinals 0 to count-1 and are written by position through
                ' Dr(t).
                myDataTableExportar.Columns.Add(myTableCampos.Rows(i)("NombrePropio").ToString)
            Next

            ' The submenu is rebuilt again, here with texts that use NombrePropio or "Funcion
            ' CampoValor" as the export column names.
            uxToolStripMenuItemPorcentajeSobre.DropDownItems.Clear()
            For y As Integer = 0 To myTableValores.Rows.Count - 1
                Try
                    If Not myTableValores.Rows(y)("Funcion").ToString = "MiFormula" Then
                        MenuAñadirColumna = New ToolStripMenuItem
                        MenuAñadirColumna.Tag = y
                        If myTableValores.Rows(y)("Funcion").ToString = "% de" Then
                            ' Export value columns are typed Double so the aggregates can be
                            ' stored as numbers.
                            myDataTableExportar.Columns.Add(myTableValores.Rows(y)("NombrePropio").ToString, Type.GetType("System.Double"))
                            MenuAñadirColumna.Text = myTableValores.Rows(y)("NombrePropio").ToString
                        Else
                            myDataTableExportar.Columns.Add(myTableValores.Rows(y)("Funcion").ToString + " " + myTableValores.Rows(y)("CampoValor").ToString, Type.GetType("System.Double"))
                            MenuAñadirColumna.Text = myTableValores.Rows(y)("Funcion").ToString + " " + myTableValores.Rows(y)("CampoValor").ToString
                        End If
                        AddHandler MenuAñadirColumna.Click, (AddressOf uxToolStripMenuPorcentajeColumna_Click)
                        uxToolStripMenuItemPorcentajeSobre.DropDownItems.Add(MenuAñadirColumna)
                    Else
                        myDataTableExportar.Columns.Add(myTableValores.Rows(y)("NombrePropio").ToString, Type.GetType("System.Double"))
                    End If
                Catch ex As Exception
                    'No se hace nada
                End Try
            Next
            ' Contador is reused as the output row index, so the selected-row count from above is
            ' discarded. ContadorAgrupador is the ordinal of the first value column.
            Contador = -1
            AltoAgrupador = 0
            ContadorAgrupador = myTableCampos.Rows.Count
            ' Each run of sorted rows with equal grouping values produces one output row. Contador
            ' is that row's index in myDataTableExportar, starting at -1 so that the first increment gives 0.
            For x As Integer = 0 To DataTableAgrupador.Rows.Count - 1
                ' MismoGrupo is called only when x is at least 1, because it reads the previous
                ' row. With no grouping fields it always returns True, so all rows form one group,
                ' and an empty source produces no output rows.
                If x = 0 OrElse Not MismoGrupo(DataTableAgrupador, x) Then
                AltoAgrupador = 0
                Contador += 1
                Dr = myDataTableExportar.NewRow
                ' Recoge las filas de Campos
                For t As Integer = 0 To myTableCampos.Rows.Count - 1
                    ' A grouping field with a non-empty Fecha is written as dd/MM/yyyy text, so
                    ' rows differing only in time share a display value but still form separate
                    ' groups.
                    Select Case myTableCampos.Rows(t)("Fecha").ToString
                        Case String.Empty
                            Dr(t) = DataTableAgrupador.Rows(x)(myTableCampos.Rows(t)("CampoNombre").ToString)
                        Case Else
                            Dr(t) = Format(CType(DataTableAgrupador.Rows(x)(myTableCampos.Rows(t)("CampoNombre").ToString), Date), "dd/MM/yyyy")
                    End Select
                Next

                For y As Integer = 0 To myTableValores.Rows.Count - 1
                    Try
                        If Not myTableValores.Rows(y)("Funcion").ToString = "Mínimo" Then
                            ' Accumulators start at 0, and Mínimo starts at a very large value so
                            ' that the first real value replaces it.
                            Dr(ContadorAgrupador + y) = 0
                        Else
                            Dr(ContadorAgrupador + y) = 999999999999999999
                        End If
                    Catch ex As Exception
                        'No se hace nada
                    End Try
                Next

                myDataTableExportar.Rows.Add(Dr)
                End If
                ' AltoAgrupador counts the rows seen so far in the current group, and is 1 on the
                ' group's first row.
                AltoAgrupador = AltoAgrupador + 1

                For y As Integer = 0 To myTableValores.Rows.Count - 1
                    Select Case myTableValores.Rows(y)("Funcion").ToString
                        Case "Contador"
                            ' Contador adds 1 for every source row in the group.
                            myDataTableExportar.Rows(Contador)(ContadorAgrupador + y) = CInt(myDataTableExportar.Rows(Contador)(ContadorAgrupador + y)) + 1
                        Case "Suma"
                            ' Values are passed through IsNullOrNothing with a fallback of 0
                            ' before they are summed.
                            myDataTableExportar.Rows(Contador)(ContadorAgrupador + y) = CType(myDataTableExportar.Rows(Contador)(ContadorAgrupador + y), Double) + CType(IsNullOrNothing(DataTableAgrupador.Rows(x)(myTableValores.Rows(y)("CampoValorNombre").ToString), 0), Double)
                        Case "Máximo"
                            ' On a group's first row the value overwrites the initial 0, so groups
                            ' made only of negative values still get their true maximum.
                            If AltoAgrupador = 1 OrElse CType(myDataTableExportar.Rows(Contador)(ContadorAgrupador + y), Double) < CType(IsNullOrNothing(DataTableAgrupador.Rows(x)(myTableValores.Rows(y)("CampoValorNombre").ToString), 0), Double) Then
                                myDataTableExportar.Rows(Contador)(ContadorAgrupador + y) = CType(IsNullOrNothing(DataTableAgrupador.Rows(x)(myTableValores.Rows(y)("CampoValorNombre").ToString), 0), Double)
                            End If
                        Case "Mínimo"
                            ' Compared against the large seed, the first value always replaces it.
                            If CType(myDataTableExportar.Rows(Contador)(ContadorAgrupador + y), Double) > CType(IsNullOrNothing(DataTableAgrupador.Rows(x)(myTableValores.Rows(y)("CampoValorNombre").ToString), 0), Double) Then
                                myDataTableExportar.Rows(Contador)(ContadorAgrupador + y) = CType(IsNullOrNothing(DataTableAgrupador.Rows(x)(myTableValores.Rows(y)("CampoValorNombre").ToString), 0), Double)
                            End If
                        Case "Media"
                            ' Running mean: new = (old × (n − 1) + value) / n. For values 4 and 8
                            ' this gives (0×0+4)/1 = 4, and then (4×1+8)/2 = 6.
                            myDataTableExportar.Rows(Contador)(ContadorAgrupador + y) = ((CType(myDataTableExportar.Rows(Contador)(ContadorAgrupador + y), Double) * (AltoAgrupador - 1)) + CType(IsNullOrNothing(DataTableAgrupador.Rows(x)(myTableValores.Rows(y)("CampoValorNombre").ToString), 0), Double)) / AltoAgrupador
                        Case Else
                            'Nada
                    End Select
                Next
            Next

            ' These calculations run only after every group is complete, because they work on the
            ' finished table column by column.
            For y As Integer = 0 To myTableValores.Rows.Count - 1
                Select Case myTableValores.Rows(y)("Funcion").ToString
                    Case "%"
                        CalcularPorcentaje(y, myDataTableExportar)
                    Case "Acumulado"
                        CalcularAcumulado(y, myDataTableExportar)
                    Case "% de"
                        CalcularPorcentajeDe(y, myDataTableExportar)
                    Case "MiFormula"
                        ' A MiFormula row with a null or empty Formula is skipped, and its column
                        ' keeps the initial 0.
                        If Not IsNullOrNothing(myTableValores.Rows(y)("Formula")) AndAlso CStr(myTableValores.Rows(y)("Formula")) <> "" Then
                            CalcularFormula(y, myDataTableExportar, CStr(myTableValores.Rows(y)("Formula")))
                        End If
                    Case Else
                        'No se hace nada
                End Select
            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Returns whether row x and row x−1 of Tabla agree on every grouping column. x must be at
    ''' least 1.
    ''' </summary>
    Private Function MismoGrupo(ByVal Tabla As DataTable, ByVal x As Integer) As Boolean
        For t As Integer = 0 To myTableCampos.Rows.Count - 1
            Dim Campo As String = myTableCampos.Rows(t)("CampoNombre").ToString
            ' Object.Equals compares boxed values by value, and two DBNull values compare as
            ' equal, so rows with nulls in a grouping column fall into the same group.
            If Not Object.Equals(Tabla.Rows(x)(Campo), Tabla.Rows(x - 1)(Campo)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Runs when the general grid's data source changes. It does nothing unless uxchkRefrescar is
    ''' checked.
    ''' </summary>
    Public Sub RecalculaResultadosNuevos(ByVal sender As Object, e As System.EventArgs)
        Try
            If uxchkRefrescar.Checked Then
                ' The sender must be a DataGridView whose DataSource is a DataTable. Otherwise the
                ' cast throws and the error is logged. Only the preview is rebuilt, and
                ' myDataTableExportar stays as it was until CargarDataTableExportar runs again.
                DataGridGeneral = CType(sender, DataGridView)
                DataTableGeneral = CType(CType(sender, DataGridView).DataSource, DataTable)
                RecalculaResultados()
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

End Class
