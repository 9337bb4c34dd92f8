' Lets the user build a grouped summary: which fields group the data and which aggregate or
' derived columns to show, with a live preview and export of the results. Grouping fields live in
' myTableCampos and value columns in myTableValores. The result grid shows all grouping columns
' first and then one column per value row. A right-click on a header stores iResultadoSeleccionado
' and iIndiceValorSeleccionado, and the menu handlers that follow read both to decide which
' options to offer and where to insert derived "%", "% de" and "Acumulado" rows. Saving validates
' the name for new records, then rewrites every stored field and value row from the two tables.
Partial Public Class AgrupadosNuevoModiForm
    Inherits Comun.ControlUX.GalvaraFormModi20

#Region "Eventos de controles"

    ''' <summary>
    ''' Adds a "Media" value row for the item selected in uxlstValores, with two decimals and
    ''' Porcentaje 0, then refreshes the preview and the function visibility for that field. If
    ''' nothing is selected, SelectedItems(0) throws and the catch only logs it, so no row is added.
    ''' </summary>
    Private Sub uxToolStripMenuItemMedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemMedia.Click
        Try

            ' BorrarTotal runs only when at least one value row already exists, so adding the
            ' first value skips it.
            If myTableValores.Rows.Count > 0 Then
                BorrarTotal()
            End If

            Dim itemLista As EltoListView = uxlstValores.SelectedItems(0)
            Dim newRow As DataRow = myTableValores.NewRow()
            newRow.Item("CampoValor") = itemLista.NombreCampo
            newRow.Item("CampoValorNombre") = itemLista.NombreCampoBD
            newRow.Item("Decimales") = 2
            newRow.Item("Funcion") = "Media"
            newRow.Item("Porcentaje") = 0

            myTableValores.Rows.Add(newRow)

            ' Actualizamos la previsualización dinámica
            RecalculaResultados()
            ' Receives the display name NombreCampo, not the database name stored in
            ' CampoValorNombre.
            CompruebaVisiblesFunciones(itemLista.NombreCampo)
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a grouping row for the date field selected in uxlstCampos, measured in days. The months
    ''' and years handlers below differ only in the suffix and the menu item they read.
    ''' </summary>
    Private Sub uxToolStripMenuItemDias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemDias.Click
        Try
            Dim itemLista As EltoListView = uxlstCampos.SelectedItems(0)
            Dim newRow As DataRow = myTableCampos.NewRow()
            ' The suffix keeps each unit distinct, e.g. field "Alta" becomes "Alta(Días)", so the
            ' same date can be grouped by days and by months as separate rows.
            newRow.Item("Campo") = itemLista.NombreCampo & "(Días)"
            newRow.Item("CampoNombre") = itemLista.NombreCampoBD
            ' Fecha stores the menu item's own caption, so changing that caption changes the value
            ' saved with the grouping.
            newRow.Item("Fecha") = uxToolStripMenuItemDias.Text

            myTableCampos.Rows.Add(newRow)

            ' Actualizamos la previsualización dinámica
            RecalculaResultados()
            ' Receives the name without the suffix, unlike the Campo value just stored.
            CompruebaVisiblesFechas(itemLista.NombreCampo)
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the days handler, with the "(Meses)" suffix.
    ''' </summary>
    Private Sub uxToolStripMenuItemMeses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemMeses.Click
        Try
            Dim itemLista As EltoListView = uxlstCampos.SelectedItems(0)
            Dim newRow As DataRow = myTableCampos.NewRow()
            newRow.Item("Campo") = itemLista.NombreCampo & "(Meses)"
            newRow.Item("CampoNombre") = itemLista.NombreCampoBD
            newRow.Item("Fecha") = uxToolStripMenuItemMeses.Text

            myTableCampos.Rows.Add(newRow)

            ' Actualizamos la previsualización dinámica
            RecalculaResultados()
            CompruebaVisiblesFechas(itemLista.NombreCampo)
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the days handler, with the "(Años)" suffix.
    ''' </summary>
    Private Sub uxToolStripMenuItemAños_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemAños.Click
        Try
            Dim itemLista As EltoListView = uxlstCampos.SelectedItems(0)
            Dim newRow As DataRow = myTableCampos.NewRow()
            newRow.Item("Campo") = itemLista.NombreCampo & "(Años)"
            newRow.Item("CampoNombre") = itemLista.NombreCampoBD
            newRow.Item("Fecha") = uxToolStripMenuItemAños.Text

            myTableCampos.Rows.Add(newRow)

            ' Actualizamos la previsualización dinámica
            RecalculaResultados()
            CompruebaVisiblesFechas(itemLista.NombreCampo)
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the general right-click menu for the result grid. It relies on iResultadoSeleccionado
    ''' and iIndiceValorSeleccionado having already been set by the header-click handler.
    ''' </summary>
    Private Sub ClickDerechoToolsStripButton(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' Percentage options belong to the separate percentage menu, so they are hidden
                ' here, while Eliminar is always shown.
                uxToolStripMenuItemPorcentaje.Visible = False
                uxToolStripMenuItemEliminar.Visible = True
                ' Only columns tagged "Función" map to a value row, so only they offer decimals.
                ' The text box is preloaded from the row found through iIndiceValorSeleccionado.
                If uxgrdResultados.Columns(iResultadoSeleccionado).Tag.ToString = "Función" Then
                    uxToolStripMenuItemDecimales.Visible = True
                    uxToolStripSeparatorClickDerecho.Visible = True
                    uxToolStripTextBoxDecimales.Text = myTableValores.Rows(iIndiceValorSeleccionado).Item("Decimales").ToString
                Else
                    uxToolStripMenuItemDecimales.Visible = False
                    uxToolStripSeparatorClickDerecho.Visible = False
                End If
                CargarMenuInformesGenerados()
                ' The screen mouse position becomes form-relative by subtracting the form's
                ' location. It is then raised by the height of uxContextMenuStripFunciones.
                uxContextMenuClickDerecho.Show(Me, New Point(MousePosition.X - Me.Location.X, MousePosition.Y - Me.Location.Y - uxContextMenuStripFunciones.Height))
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' When focus leaves the box, writes the typed decimals back to the selected value row and
    ''' recalculates. Non-numeric text is ignored and leaves the previous value in place.
    ''' </summary>
    Private Sub uxToolStripTextBoxDecimales_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripTextBoxDecimales.LostFocus
        Try
            If IsNumeric(uxToolStripTextBoxDecimales.Text) Then
                ' CInt rounds a fractional entry, e.g. 3.6 is stored as 4.
                myTableValores.Rows(iIndiceValorSeleccionado).Item("Decimales") = CInt(uxToolStripTextBoxDecimales.Text)
                RecalculaResultados()
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me, False)
        End Try
    End Sub

    Private Sub uxToolStripMenuItemExportarExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemExportarExcel.Click
        Try
            ' Exports the grid as displayed, titled with the form caption.
            Comun.Office.ExportaAExcel(uxgrdResultados, Me.Text, String.Empty, False)
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the visible grid columns to a semicolon-separated file chosen by the user, then opens
    ''' that file with the program associated with its extension.
    ''' </summary>
    Private Sub uxToolStripMenuItemExportarCSV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemExportarCSV.Click
        Dim lineas As String = String.Empty
        Dim Nombre As String
        Try
            If uxgrdResultados.DataSource Is Nothing Then
                MsgBox("En el grid actual no existen datos para exportar.", MsgBoxStyle.Exclamation, "Exportar a CSV")
                Return
            End If

            ' The grid may be bound to a DataTable or a DataView. A view is copied to a table only
            ' to count its rows; the values written still come from the grid itself.
            Dim tablaExportar As DataTable = TryCast(uxgrdResultados.DataSource, DataTable)
            If tablaExportar Is Nothing Then
                Dim vistaDatos As DataView = TryCast(uxgrdResultados.DataSource, DataView)
                tablaExportar = vistaDatos.ToTable()
            End If

            If tablaExportar.Rows.Count = 0 Then
                MsgBox("En el grid actual no existen datos para exportar.", MsgBoxStyle.Exclamation, "Exportar a CSV")
                Return
            End If

            ' The dialog starts in the folder held in GLOBAL_Ruta.
            Nombre = GLOBAL_Ruta & "\"

            Dim dialogoGuardar As New SaveFileDialog
            dialogoGuardar.FileName = String.Empty
            ' Seguimos pidiendo introducir un nombre de archivo hasta que el
            ' usuario introduzca uno válido (o hasta que cancele el cuadro de diálogo)
            While dialogoGuardar.FileName = String.Empty
                With dialogoGuardar
                    .Title = "Seleccione un nombre de archivo de exportación."
                    .Filter = "Archivos CSV (*.csv)|*.csv"
                    .InitialDirectory = Nombre
                    ' The suggested name is "exportacion" followed by what
                    ' Comun.Office.GeneraNombreArchivo returns, with the .csv extension.
                    .FileName = "exportacion" & Comun.Office.GeneraNombreArchivo() & ".csv"
                    If .ShowDialog() = DialogResult.Cancel Then
                        Return
                    End If
                End With
                ' A blank name after OK ends the export with a message instead of reopening the
                ' dialog, so the loop body runs at most once.
                If dialogoGuardar.FileName = String.Empty Then
                    MsgBox("Debe introducir un nombre de archivo válido, por favor repita la operación.", MsgBoxStyle.Exclamation, "Exportar a CSV")
                    Return
                End If
            End While

            Nombre = dialogoGuardar.FileName

            ' Encoding.Default writes in the system ANSI code page, and False overwrites any
            ' existing file of that name.
            Using archivo As New System.IO.StreamWriter(Nombre, False, System.Text.Encoding.Default)

            archivo.Flush()

            Dim itFila As Integer

            ' The header line is the HeaderText of each visible column, each followed by ";".
            For itFila = 0 To uxgrdResultados.Columns.Count - 1  'Bucle que rellena la primera línea. Aquí van los títulos de columna del grid.
                If uxgrdResultados.Columns.Item(itFila).Visible = True Then
                    lineas = lineas & (uxgrdResultados.Columns.Item(itFila).HeaderText) & ";"
                End If
            Next
            ' Drops the trailing separator, e.g. "Zona;Total;" becomes "Zona;Total".
            lineas = Microsoft.VisualBasic.Mid(lineas, 1, lineas.Length - 1)
            archivo.WriteLine(lineas)

            ' Reads the grid rows, so row order and formatting are the ones displayed rather than
            ' the raw source.
            For itFila = 0 To uxgrdResultados.Rows.Count - 1  'Bucle que rellena las filas
                lineas = String.Empty
                Dim itColumna As Integer
                For itColumna = 0 To uxgrdResultados.Columns.Count - 1  'Bucle que rellena las columnas
                    If uxgrdResultados.Columns.Item(itColumna).Visible Then
                        ' A cell with no value contributes an empty field, which keeps later
                        ' columns aligned.
                        If IsNothing(uxgrdResultados.Rows.Item(itFila).Cells(itColumna).Value) Then
                            lineas = lineas & ";"
                        Else
                            ' The formatted text is cleaned so each value stays one field on one
                            ' line. Semicolons become periods, CR, LF and double quotes become
                            ' spaces, and the result is trimmed, e.g. "a;b" is written as "a.b".
                            lineas = lineas & Trim(Replace(Replace(Replace(Replace(Replace(Datos.CogeTextoSinNulos(uxgrdResultados.Rows.Item(itFila).Cells(itColumna).FormattedValue), ";", "."), vbCrLf, " "), vbCr, " "), vbLf, " "), Chr(34), " ")) & ";"
                        End If
                    End If
                Next
                ' Same trailing-separator removal as the header line.
                lineas = Microsoft.VisualBasic.Mid(lineas, 1, lineas.Length - 1)
                archivo.WriteLine(lineas)
            Next
            archivo.Close()
            archivo.Dispose()
            End Using

            ' Abrimos el archivo con la aplicación asociada
            Dim proceso As New System.Diagnostics.Process
            proceso.StartInfo.FileName = Nombre
            proceso.StartInfo.CreateNoWindow = True
            proceso.StartInfo.ErrorDialog = True
            ' UseShellExecute must be True for a data file to open through its file association
            ' rather than be run as a program.
            proceso.StartInfo.UseShellExecute = True
            proceso.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            ' The start info goes through WindowsAPI.PrepararAperturaConProgramaAsociado before
            ' the process starts.
            WindowsAPI.PrepararAperturaConProgramaAsociado(proceso.StartInfo)
            proceso.Start()
            proceso.Dispose()

        Catch ex2 As Exception
            ' Any failure in the export, including file access, ends here with a message box
            ' rather than in the shared error log.
            MsgBox("Se ha producido un error al intentar exportar los datos." & vbCrLf & _
                   ex2.Message, MsgBoxStyle.Exclamation, "Exportar a CSV")
        End Try
    End Sub

    ''' <summary>
    ''' On a right-click of a header, records the grid column and the value row it maps to. It then
    ''' opens the percentage menu only for Double columns.
    ''' </summary>
    Private Sub uxgrdResultados_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles uxgrdResultados.ColumnHeaderMouseClick
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                iResultadoSeleccionado = e.ColumnIndex
                ' Grouping columns come first in the grid, so subtracting their count gives the
                ' value row index. For example, with 2 grouping rows, grid column 4 maps to value
                ' row 2.
                iIndiceValorSeleccionado = iResultadoSeleccionado - myTableCampos.Rows.Count
                If uxgrdResultados.Columns(iResultadoSeleccionado).ValueType Is Type.GetType("System.Double") Then
                    ' The column is passed as sender, and the header event args serve as
                    ' MouseEventArgs because DataGridViewCellMouseEventArgs derives from it.
                    ClickDerechoPorcentajeToolsStripButton(uxgrdResultados.Columns(e.ColumnIndex), e)
                End If

            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Starts with all percentage options enabled, disables those that would repeat or chain
    ''' derived columns for the selected value row, then shows the menu.
    ''' </summary>
    Private Sub ClickDerechoPorcentajeToolsStripButton(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                uxToolStripMenuItemPorcentajeColumna.Enabled = True
                uxToolStripMenuItemAcumulado.Enabled = True
                uxToolStripMenuItemPorcentajeSobre.Enabled = True
                For Each item As ToolStripMenuItem In uxToolStripMenuItemPorcentajeSobre.DropDownItems
                    item.Enabled = True
                Next
                Dim indiceCampo As Integer
                Dim funcionCampo As String

                ' A "% de" column cannot be the source of any further derived column.
                If myTableValores.Rows(iIndiceValorSeleccionado).Item("Funcion").ToString = "% de" Then
                    uxToolStripMenuItemPorcentajeColumna.Enabled = False
                    uxToolStripMenuItemAcumulado.Enabled = False
                    uxToolStripMenuItemPorcentajeSobre.Enabled = False
                Else
                    For indiceCampo = 0 To myTableValores.Rows.Count - 1
                        ' This checks the selected value row, any row whose IndiceColumna points
                        ' at it, and the row it derives from. If a "%" or "Acumulado"
                        ' column already exists in that family, that option is disabled, so each
                        ' source gets at most one of each.
                        If indiceCampo = iIndiceValorSeleccionado OrElse (Not IsDBNull(myTableValores.Rows(indiceCampo).Item("IndiceColumna")) AndAlso CInt(myTableValores.Rows(indiceCampo).Item("IndiceColumna")) = iIndiceValorSeleccionado) Then
                            funcionCampo = myTableValores.Rows(indiceCampo).Item("Funcion").ToString
                            If funcionCampo = "%" Then
                                uxToolStripMenuItemPorcentajeColumna.Enabled = False
                            ElseIf funcionCampo = "Acumulado" Then
                                uxToolStripMenuItemAcumulado.Enabled = False
                            End If
                            If Not IsDBNull(myTableValores.Rows(indiceCampo).Item("IndiceColumna")) Then
                                ' Also inspects the row the current row derives from, found
                                ' through its IndiceColumna.
                                funcionCampo = myTableValores.Rows(CInt(myTableValores.Rows(indiceCampo).Item("IndiceColumna"))).Item("Funcion").ToString
                                If funcionCampo = "%" Then
                                    uxToolStripMenuItemPorcentajeColumna.Enabled = False
                                ElseIf funcionCampo = "Acumulado" Then
                                    uxToolStripMenuItemAcumulado.Enabled = False
                                End If
                            End If
                        End If
                    Next
                    ' A "%" or "Acumulado" column cannot be divided by another column.
                    If myTableValores.Rows(iIndiceValorSeleccionado).Item("Funcion").ToString = "%" OrElse myTableValores.Rows(iIndiceValorSeleccionado).Item("Funcion").ToString = "Acumulado" Then
                        uxToolStripMenuItemPorcentajeSobre.Enabled = False
                    Else
                        For Each item As ToolStripMenuItem In uxToolStripMenuItemPorcentajeSobre.DropDownItems
                            ' Each submenu item's Tag holds a value row index. A divisor cannot be
                            ' the selected row itself or any derived column. Example: selected row
                            ' 1, items tagged 0, 1 and 2, and row 2 is "%": only item 0 stays
                            ' enabled.
                            If iIndiceValorSeleccionado = CInt(item.Tag) OrElse myTableValores.Rows(CInt(item.Tag)).Item("Funcion").ToString = "% de" OrElse myTableValores.Rows(CInt(item.Tag)).Item("Funcion").ToString = "%" OrElse myTableValores.Rows(CInt(item.Tag)).Item("Funcion").ToString = "Acumulado" Then
                                item.Enabled = False
                            End If
                        Next
                    End If
                End If
                uxContextMenuClickPorcentaje.Show(Me, New Point(MousePosition.X - Me.Location.X, MousePosition.Y - Me.Location.Y - uxContextMenuStripFunciones.Height))
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub


    ''' <summary>
    ''' Inserts a "%" row derived from the selected value, directly after it.
    ''' </summary>
    Private Sub uxToolStripMenuItemPorcentajeColumna_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemPorcentajeColumna.Click
        Try

            Dim newRow As DataRow = myTableValores.NewRow()

            newRow.Item("Decimales") = 2
            newRow.Item("Funcion") = "%"
            ' CampoValor takes the header text of the clicked column, which links the derived row
            ' to its source by name.
            newRow.Item("CampoValor") = uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText
            ' Porcentaje 1 marks the row as a percentage; Media and Acumulado rows use 0.
            newRow.Item("Porcentaje") = 1
            ' IndiceColumna records the source row's index. The percentage menu follows it to
            ' detect derived columns that already exist.
            newRow.Item("IndiceColumna") = iIndiceValorSeleccionado
            ' Inserting at the next position keeps the derived row directly after its source, in
            ' the table and in the grid.
            myTableValores.Rows.InsertAt(newRow, iIndiceValorSeleccionado + 1)
            ' These derived-column handlers refresh through ActualizarGridFunciones, whereas the
            ' field handlers above call RecalculaResultados.
            ActualizarGridFunciones()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxToolStripMenuItemAcumulado_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemAcumulado.Click
        Try

            Dim newRow As DataRow = myTableValores.NewRow()

            ' A cumulative column keeps the source's decimals, while "%" and "% de" columns are
            ' fixed at two.
            newRow.Item("Decimales") = myTableValores.Rows(iIndiceValorSeleccionado).Item("Decimales")
            newRow.Item("Funcion") = "Acumulado"
            newRow.Item("CampoValor") = uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText
            newRow.Item("Porcentaje") = 0
            newRow.Item("IndiceColumna") = iIndiceValorSeleccionado
            myTableValores.Rows.InsertAt(newRow, iIndiceValorSeleccionado + 1)
            ActualizarGridFunciones()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a "% de" column that divides the selected value by the value row whose index is in the
    ''' clicked submenu item's Tag.
    ''' </summary>
    Private Sub uxToolStripMenuPorcentajeColumna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim New_dataView As DataView
            ' DefaultView is the table's shared view, so its filter is cleared on both exits.
            ' Otherwise later readers of the view would see only the filtered rows.
            New_dataView = myTableValores.DefaultView
            ' The sender's Tag is the index of the divisor row. A "% de" column with the same
            ' source and divisor column is refused as a duplicate.
            New_dataView.RowFilter = "Funcion ='% de' AND CampoValor = '" & uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText & "' AND CampoValor2 = '" & CStr(myTableValores.Rows(DirectCast(CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag, Integer)).Item("Funcion")) & " " & CStr(myTableValores.Rows(DirectCast(CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag, Integer)).Item("CampoValor")) & "'"
            ' Counts only rows that pass the filter. CampoValor2 is compared in the form function,
            ' space, field, e.g. "Media Importe".
            If myTableValores.DefaultView.ToTable.Rows.Count > 0 Then
                MsgBox("La columna ya existe.", MsgBoxStyle.Information, "Porcentaje")
                myTableValores.DefaultView.RowFilter = ""
                Return
            End If
            myTableValores.DefaultView.RowFilter = ""

            Dim newRow As DataRow = myTableValores.NewRow()

            newRow.Item("Decimales") = 2
            newRow.Item("Funcion") = "% de"
            newRow.Item("CampoValor") = uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText
            ' CampoValor2 labels the divisor by its function and field joined with a space, and
            ' IndiceColumna2 keeps the divisor's row index.
            newRow.Item("CampoValor2") = myTableValores.Rows(DirectCast(CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag, Integer)).Item("Funcion").ToString & " " & myTableValores.Rows(DirectCast(CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag, Integer)).Item("CampoValor").ToString
            newRow.Item("IndiceColumna2") = DirectCast(CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag, Integer)
            newRow.Item("Porcentaje") = 1
            newRow.Item("IndiceColumna") = iIndiceValorSeleccionado
            myTableValores.Rows.InsertAt(newRow, iIndiceValorSeleccionado + 1)
            ActualizarGridFunciones()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Comprobamos que el nombre introducido no existe previamente como agrupado
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Overrides Function ValidarDatos() As Boolean
        ' Returns False and flags the name box when the name is empty. For a new record, it also
        ' does so when another grouping of the same form already uses the name.
        Try
            Dim resultado As Boolean = True

            If String.IsNullOrEmpty(uxtxtNombreAgrupado.Valor) Then
                uxErrorProvider.SetError(uxtxtNombreAgrupado, "Por favor, introduzca un nombre.")
                resultado = False
            Else
                ' Id 0 is treated as a new record. Existing records skip the duplicate lookup.
                If Id = 0 Then
                    Dim cParameters As New Comun.Datos.GestorParametros
                    cParameters.Add("@Nombre", uxtxtNombreAgrupado.Valor)
                    cParameters.Add("@Formulario", NombreFormularioProcedencia)
                    ' Any non-Nothing result from up_Agrupados_Select for this name and form
                    ' counts as a duplicate.
                    Dim objAgrupado As Object = Comun.Datos.SelectRegistro("up_Agrupados_Select", cParameters)

                    If Not objAgrupado Is Nothing Then
                        uxErrorProvider.SetError(uxtxtNombreAgrupado, "Error, el nombre de agrupado ya existe para este formulario.")
                        resultado = False
                    End If
                End If
            End If

            Return resultado
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
            ' An exception counts as invalid data.
            Return False
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Añadimos los distintos elementos que necesite la consulta posterior
    ''' </summary>
    ''' <param name="enlaces">Objeto Enlaces para añadir información</param>
    ''' -----------------------------------------------------------------------------
    Public Overrides Sub GuardarDatos(ByRef enlaces As Comun.Datos.GestorEnlaces)

        ' Adds the originating form to the save parameters. This is the same key ValidarDatos uses
        ' for its duplicate check.
        enlaces.ParametrosExtra.Add("@Formulario", NombreFormularioProcedencia)

    End Sub

    ''' <summary>
    ''' Replaces the stored detail of grouping Id. It deletes all of its field and value rows, then
    ''' inserts one row per entry of myTableCampos and myTableValores.
    ''' </summary>
    Public Overrides Sub GuardarOtrosDatos()
        Dim cParameters As Comun.Datos.GestorParametros = New Comun.Datos.GestorParametros
        Dim lIdAgrupado As Integer = Id

        Try
            ' Delete-then-insert means removed rows and reordered rows need no separate handling;
            ' the new rows are simply written as the tables now stand.
            Recursos.Comun.Datos.Execute("up_Agrupados_Campos_Delete", "@IdAgrupado", lIdAgrupado)
            Recursos.Comun.Datos.Execute("up_Agrupados_Valores_Delete", "@IdAgrupado", lIdAgrupado)

            Dim newRow As DataRow
            ' Rows are inserted in table order. The IndiceColumna and IndiceColumna2 values saved
            ' below are positions in myTableValores, so that order has to match.
            For Each newRow In myTableCampos.Rows
                cParameters.Clear()

                ' The new id comes back in an output parameter, which this loop does not read.
                cParameters.Add("@IdAgrupadoCampo", 0, ParameterDirection.Output)
                cParameters.Add("@IdAgrupado", lIdAgrupado)
                cParameters.Add("@Campo", newRow.Item("Campo"))
                cParameters.Add("@CampoNombre", newRow.Item("CampoNombre"))
                cParameters.Add("@Fecha", newRow.Item("Fecha"))

                Comun.Datos.Execute("up_Agrupados_Campos_Insert", cParameters)
            Next
            ' Every column of each value row is passed, including Total and Formula.
            For Each newRow In myTableValores.Rows
                cParameters.Clear()

                cParameters.Add("@IdAgrupadoValor", 0, ParameterDirection.Output)
                cParameters.Add("@IdAgrupado", lIdAgrupado)
                cParameters.Add("@Funcion", newRow.Item("Funcion"))
                cParameters.Add("@CampoValor", newRow.Item("CampoValor"))
                cParameters.Add("@CampoValor2", newRow.Item("CampoValor2"))
                cParameters.Add("@CampoValorNombre", newRow.Item("CampoValorNombre"))
                cParameters.Add("@Porcentaje", newRow.Item("Porcentaje"))
                cParameters.Add("@Decimales", newRow.Item("Decimales"))
                cParameters.Add("@IndiceColumna", newRow.Item("IndiceColumna"))
                cParameters.Add("@IndiceColumna2", newRow.Item("IndiceColumna2"))
                cParameters.Add("@Total", newRow.Item("Total"))
                cParameters.Add("@Formula", newRow.Item("Formula"))
                Comun.Datos.Execute("up_Agrupados_Valores_Insert", cParameters)
            Next

        Catch ex As Exception
            ' Errors are passed to the caller, which logs them and stops the save.
            Throw
        End Try
    End Sub

End Class
