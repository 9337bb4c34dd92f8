' Drives the right-click menus on the results grid, the export of that grid to Excel or CSV, the
' validation and saving of the grouped export definition, and the submenu of generated reports. A
' right click on a column header stores two shared indices: iResultadoSeleccionado, the grid
' column, and iIndiceValorSeleccionado, the matching row of myTableValores. The menu item handlers
' read those indices afterwards. Each derived column (percentage, cumulative, percentage of
' another column) is a new myTableValores row inserted right after its source row, followed by a
' grid refresh. Saving deletes all stored field and value rows for the record and inserts them
' again from myTableCampos and myTableValores.
Imports Recursos.Comun

Partial Public Class ExportacionesUsuarioModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

#Region "Menu derecho de columnas de resultados"

    ''' <summary>
    ''' Shows the general column menu. It only acts on a right button, and it relies on both
    ''' selected indices having been set for the clicked column before the call.
    ''' </summary>
    Private Sub ClickDerechoToolsStripButton(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                uxToolStripMenuItemPorcentaje.Visible = False
                uxToolStripMenuItemEliminar.Visible = True
                ' A column with no Tag is compared as an empty string, so only columns tagged
                ' exactly "Función" offer the decimals editor. The editor is pre-filled from that
                ' column's myTableValores row.
                If Datos.IsNullOrNothing(uxgrdResultados.Columns(iResultadoSeleccionado).Tag, String.Empty).ToString = "Función" Then
                    uxToolStripMenuItemDecimales.Visible = True
                    uxToolStripSeparatorClickDerecho.Visible = True
                    uxToolStripTextBoxDecimales.Text = myTableValores.Rows(iIndiceValorSeleccionado).Item("Decimales").ToString
                Else
                    uxToolStripMenuItemDecimales.Visible = False
                    uxToolStripSeparatorClickDerecho.Visible = False
                End If
                ' The generated-reports submenu is rebuilt each time this menu opens, so it lists
                ' what the database holds at that moment.
                CargarMenuInformesGenerados()
                ' MousePosition is in screen coordinates, so the form's location is subtracted and
                ' the menu is raised by the height of uxContextMenuStripFunciones. For example, a
                ' mouse at (500,400), a form at (100,50) and a height of 60 give the point
                ' (400,290).
                uxContextMenuClickDerecho.Show(Me, New System.Drawing.Point(MousePosition.X - Me.Location.X, MousePosition.Y - Me.Location.Y - uxContextMenuStripFunciones.Height))
            End If
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The decimals edit is committed when the box loses focus. Text that is not numeric is
    ''' ignored, so the stored value stays as it was. A fractional entry is rounded by CInt. The
    ''' results are then recalculated with the new precision.
    ''' </summary>
    Private Sub uxToolStripTextBoxDecimales_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles uxToolStripTextBoxDecimales.LostFocus
        Try
            If IsNumeric(uxToolStripTextBoxDecimales.Text) Then
                myTableValores.Rows(iIndiceValorSeleccionado).Item("Decimales") = CInt(uxToolStripTextBoxDecimales.Text)
                RecalculaResultados()
            End If
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me, False)
        End Try
    End Sub

    Private Sub uxToolStripMenuItemExportarExcel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxToolStripMenuItemExportarExcel.Click
        Try
            ' Passes the whole results grid to the shared Excel export, with the form title as the
            ' caption.
            Office.ExportaAExcel(uxgrdResultados, Me.Text, String.Empty, False)
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me, False)
        End Try
    End Sub

    Private Sub uxToolStripMenuItemExportarCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemExportarCSV.Click
        Try
            'Obtenemos los datos
            If uxgrdResultados.DataSource Is Nothing Then
                MsgBox("En el grid actual no existen datos para exportar.", MsgBoxStyle.Exclamation, "Exportar a CSV")
                Exit Sub
            End If
            ' The grid may be bound to a DataTable or to a DataView. A DataView is copied with
            ' ToTable so that the empty check counts only the rows the view exposes. The values
            ' written below are read from the grid cells, not from this table.
            Dim dtDatos As DataTable = TryCast(uxgrdResultados.DataSource, DataTable)
            If dtDatos Is Nothing Then
                Dim dv As DataView = TryCast(uxgrdResultados.DataSource, DataView)
                dtDatos = dv.ToTable
            End If
            'Tras tener los datos, obtenemos la ruta:
            If dtDatos.Rows.Count = 0 Then
                MsgBox("En el grid actual no existen datos para exportar.", MsgBoxStyle.Exclamation, "Exportar a CSV")
                Exit Sub
            End If
            Dim sRutaActual As String = GLOBAL_Ruta & "\"
            Dim mySaveFileDialog As New SaveFileDialog
            mySaveFileDialog.FileName = String.Empty
            ' Cancelling the dialog ends the method, and so does accepting it with an empty name.
            ' A file is therefore written only after a name has been chosen.
            Do While mySaveFileDialog.FileName = String.Empty
                With mySaveFileDialog
                    .Title = "Seleccione un nombre de archivo de exportación."
                    .Filter = "Archivos CSV (*.csv)|*.csv"
                    .InitialDirectory = sRutaActual
                    ' The proposed name is "exportacion" followed by whatever
                    ' Office.GeneraNombreArchivo returns, with the .csv extension.
                    .FileName = "exportacion" & Office.GeneraNombreArchivo() & ".csv"
                    If .ShowDialog = DialogResult.Cancel Then Exit Sub
                End With
                If mySaveFileDialog.FileName = String.Empty Then
                    MsgBox("Debe introducir un nombre de archivo válido, por favor repita la operación.", MsgBoxStyle.Exclamation, "Exportar a CSV")
                    Exit Sub
                End If
            Loop
            sRutaActual = mySaveFileDialog.FileName
            'Creamos el archivo
            Using writerCsv As New IO.StreamWriter(sRutaActual, False, System.Text.Encoding.Default)
            writerCsv.Flush()
            'Pasamos los datos
            'Primero las cabeceras:
            Dim i, iColumna As Integer
            Dim sFila As String = String.Empty
            ' The header uses the same visibility filter as the data rows below, so every header
            ' field lines up with its data field.
            For i = 0 To uxgrdResultados.Columns.Count - 1
                If uxgrdResultados.Columns(i).Visible Then
                    sFila = sFila & uxgrdResultados.Columns(i).HeaderText & ";"
                End If
            Next
            ' Removes the trailing separator, turning "A;B;" into "A;B".
            sFila = Mid(sFila, 1, sFila.Length() - 1)
            writerCsv.WriteLine(sFila)
            'Ahora el resto de datos
            For i = 0 To uxgrdResultados.Rows.Count - 1
                sFila = String.Empty
                For iColumna = 0 To uxgrdResultados.Columns.Count - 1
                    If uxgrdResultados.Columns(iColumna).Visible Then
                        ' A cell holding Nothing produces an empty field, which keeps the
                        ' following fields in their columns.
                        If IsNothing(uxgrdResultados.Rows(i).Cells(iColumna).Value) Then
                            sFila = sFila & ";"
                        Else
                            ' FormattedValue exports the text as the grid displays it. A ";" would
                            ' split the field, so it becomes "."; line breaks and double quotes
                            ' become spaces, and the result is trimmed. CRLF is replaced first so
                            ' it yields one space, not two. Example: 12;5 "x" becomes 12.5  x.
                            sFila = sFila & Trim(Replace(Replace(Replace(Replace(Replace(Datos.CogeTextoSinNulos(uxgrdResultados.Rows(i).Cells(iColumna).FormattedValue), ";", "."), vbCrLf, " "), vbCr, " "), vbLf, " "), Chr(34), " ")) & ";"
                        End If
                    End If
                Next
                sFila = Mid(sFila, 1, sFila.Length() - 1)
                writerCsv.WriteLine(sFila)
            Next
            writerCsv.Close()
            writerCsv.Dispose()
            End Using
            ' Opens the new file with its associated program. UseShellExecute is required to open
            ' a document rather than an executable. ErrorDialog shows the system dialog when no
            ' program can open the file.
            Dim myProcess As New Process()
            myProcess.StartInfo.FileName = sRutaActual
            myProcess.StartInfo.CreateNoWindow = True
            myProcess.StartInfo.ErrorDialog = True
            myProcess.StartInfo.UseShellExecute = True
            myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            WindowsAPI.PrepararAperturaConProgramaAsociado(myProcess.StartInfo)
            myProcess.Start()
            myProcess.Dispose()
        Catch ex As Exception
            ' Errors during the CSV export are shown to the user in a message instead of being
            ' logged.
            MsgBox("Se ha producido un error al intentar exportar los datos." & vbNewLine & ex.Message, MsgBoxStyle.Exclamation, "Exportar a CSV")
        End Try
    End Sub

    ''' <summary>
    ''' Grid columns show the field columns first and then the value columns, so subtracting the
    ''' field count gives the myTableValores row. For example, with 3 field rows a click on column 5
    ''' selects value row 2. Only Double columns open the percentage menu.
    ''' </summary>
    Private Sub uxgrdResultados_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles uxgrdResultados.ColumnHeaderMouseClick
        Try
            If e.Button = MouseButtons.Right Then
                iResultadoSeleccionado = e.ColumnIndex
                iIndiceValorSeleccionado = iResultadoSeleccionado - myTableCampos.Rows.Count
                If uxgrdResultados.Columns(iResultadoSeleccionado).ValueType Is System.Type.GetType("System.Double") Then
                    ClickDerechoPorcentajeToolsStripButton(uxgrdResultados.Columns(e.ColumnIndex), e)
                End If
            End If
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Every percentage option is enabled first, then disabled according to the selected value row
    ''' and the rows derived from it.
    ''' </summary>
    Private Sub ClickDerechoPorcentajeToolsStripButton(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim i As Integer
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                uxToolStripMenuItemPorcentajeColumna.Enabled = True
                uxToolStripMenuItemAcumulado.Enabled = True
                uxToolStripMenuItemPorcentajeSobre.Enabled = True
                For Each uxMI As ToolStripMenuItem In uxToolStripMenuItemPorcentajeSobre.DropDownItems
                    uxMI.Enabled = True
                Next
                ' A "% de" column cannot be the source of any further derived column.
                If myTableValores.Rows.Item(iIndiceValorSeleccionado).Item("Funcion").ToString = "% de" Then
                    uxToolStripMenuItemPorcentajeColumna.Enabled = False
                    uxToolStripMenuItemAcumulado.Enabled = False
                    uxToolStripMenuItemPorcentajeSobre.Enabled = False
                Else
                    Dim sOtraFuncion, sCampoValor2 As String
                    'Comprobamos si existen otras columnas que pueden estar borrando las funciones opcionales de esta
                    For i = 0 To myTableValores.Rows.Count - 1
                        If i = iIndiceValorSeleccionado OrElse (Not IsDBNull(myTableValores.Rows.Item(i).Item("IndiceColumna")) AndAlso CInt(myTableValores.Rows.Item(i).Item("IndiceColumna")) = iIndiceValorSeleccionado) Then
                            sOtraFuncion = myTableValores.Rows.Item(i).Item("Funcion").ToString
                            If sOtraFuncion = "%" Then
                                uxToolStripMenuItemPorcentajeColumna.Enabled = False
                            ElseIf sOtraFuncion = "Acumulado" Then
                                uxToolStripMenuItemAcumulado.Enabled = False
                            End If
                            If Not IsDBNull(myTableValores.Rows.Item(i).Item("IndiceColumna")) Then
                                sCampoValor2 = myTableValores.Rows.Item(CInt(myTableValores.Rows.Item(i).Item("IndiceColumna"))).Item("Funcion").ToString
                                If sCampoValor2 = "%" Then
                                    uxToolStripMenuItemPorcentajeColumna.Enabled = False
                                ElseIf sCampoValor2 = "Acumulado" Then
                                    uxToolStripMenuItemAcumulado.Enabled = False
                                End If
                            End If
                        End If
                    Next
                    ' A "%" or "Acumulado" column cannot have a percentage of another column.
                    If myTableValores.Rows.Item(iIndiceValorSeleccionado).Item("Funcion").ToString = "%" OrElse myTableValores.Rows.Item(iIndiceValorSeleccionado).Item("Funcion").ToString = "Acumulado" Then
                        uxToolStripMenuItemPorcentajeSobre.Enabled = False
                    Else
                        'Con esto comprobamos si ya tiene un porcentaje para evitar dobles opciones iguales
                        For Each uxMI As ToolStripMenuItem In uxToolStripMenuItemPorcentajeSobre.DropDownItems
                            If iIndiceValorSeleccionado = CInt(uxMI.Tag) Then
                                uxMI.Enabled = False
                            Else
                                If myTableValores.Rows.Item(CInt(uxMI.Tag)).Item("Funcion").ToString <> "% de" AndAlso
                                   myTableValores.Rows.Item(CInt(uxMI.Tag)).Item("Funcion").ToString <> "%" AndAlso
                                   myTableValores.Rows.Item(CInt(uxMI.Tag)).Item("Funcion").ToString <> "Acumulado" Then
                                    Continue For
                                End If
                                uxMI.Enabled = False
                            End If
                        Next
                    End If
                End If
                ' Uses the same screen-to-form position arithmetic as the general menu.
                uxContextMenuClickPorcentaje.Show(Me, New System.Drawing.Point(MousePosition.X - Me.Location.X, MousePosition.Y - Me.Location.Y - uxContextMenuStripFunciones.Height))
            End If
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a "%" column with 2 decimals, linked to its source through IndiceColumna. Inserting it
    ''' at the source index plus one places it immediately to the right of the source.
    ''' ActualizarGridFunciones then rebuilds the grid from the table.
    ''' </summary>
    Private Sub uxToolStripMenuItemPorcentajeColumna_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemPorcentajeColumna.Click
        Try
            Dim oRow As DataRow
            oRow = myTableValores.NewRow()
            oRow.Item("Decimales") = 2
            oRow.Item("Funcion") = "%"
            oRow.Item("CampoValor") = uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText
            oRow.Item("Porcentaje") = 1
            oRow.Item("IndiceColumna") = iIndiceValorSeleccionado
            myTableValores.Rows.InsertAt(oRow, iIndiceValorSeleccionado + 1)
            ActualizarGridFunciones()
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The cumulative column copies the source's decimals. Porcentaje 0 marks it as a
    ''' non-percentage column.
    ''' </summary>
    Private Sub uxToolStripMenuItemAcumulado_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemAcumulado.Click
        Try
            Dim oRow As DataRow
            oRow = myTableValores.NewRow()
            oRow.Item("Decimales") = myTableValores.Rows.Item(iIndiceValorSeleccionado).Item("Decimales")
            oRow.Item("Funcion") = "Acumulado"
            oRow.Item("CampoValor") = uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText
            oRow.Item("Porcentaje") = 0
            oRow.Item("IndiceColumna") = iIndiceValorSeleccionado
            myTableValores.Rows.InsertAt(oRow, iIndiceValorSeleccionado + 1)
            ActualizarGridFunciones()
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The clicked item's Tag is the row index of the other value column. A column is a duplicate
    ''' when it has the same function "% de", the same CampoValor, and a CampoValor2 equal to that
    ''' other row's Funcion.
    ''' </summary>
    Private Sub uxToolStripMenuPorcentajeColumna_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim dvNewView As DataView, oRow As DataRow
            dvNewView = myTableValores.DefaultView
            ' This filters the table's shared DefaultView. The filter is cleared on every path,
            ' including the Catch, so that no other binding to the view is left showing only the
            ' matched rows.
            dvNewView.RowFilter = "Funcion ='% de' AND CampoValor = '" & uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText & "' AND CampoValor2 = '" & CStr(myTableValores.Rows.Item(DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, Integer)).Item("Funcion")) & "'"
            If myTableValores.DefaultView.ToTable().Rows.Count > 0 Then
                myTableValores.DefaultView.RowFilter = ""
                MsgBox("La columna ya existe.", MsgBoxStyle.Information, "Porcentaje")
                Exit Sub
            Else
                myTableValores.DefaultView.RowFilter = ""
            End If
            oRow = myTableValores.NewRow()
            oRow.Item("Decimales") = 2
            oRow.Item("Funcion") = "% de"
            oRow.Item("CampoValor") = uxgrdResultados.Columns(iResultadoSeleccionado).HeaderText
            ' CampoValor2 stores the other row's Funcion value, and IndiceColumna2 stores its row
            ' index.
            oRow.Item("CampoValor2") = myTableValores.Rows.Item(DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, Integer)).Item("Funcion")
            oRow.Item("IndiceColumna2") = DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, Integer)
            oRow.Item("Porcentaje") = 1
            oRow.Item("IndiceColumna") = iIndiceValorSeleccionado
            myTableValores.Rows.InsertAt(oRow, iIndiceValorSeleccionado + 1)
            ActualizarGridFunciones()
        Catch ex As Exception
            myTableValores.DefaultView.RowFilter = ""
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

#Region "Validar datos guardar datos"

    ''' <summary>
    ''' A name is always required. Only a new record (Id = 0) is checked for a unique name within
    ''' the originating form. A lookup that returns Nothing means the name is free. Any exception
    ''' makes the validation fail.
    ''' </summary>
    Public Overrides Function ValidarDatos() As Boolean
        Try
            ValidarDatos = True
            If String.IsNullOrEmpty(uxtxtNombreAgrupado.Valor) Then
                uxErrorProvider.SetError(uxtxtNombreAgrupado, "Por favor, introduzca un nombre.")
                ValidarDatos = False
                Exit Function
            End If
            If Id = 0 Then
                Dim GestorParam As New Datos.GestorParametros
                GestorParam.Add("@Nombre", uxtxtNombreAgrupado.Valor)
                GestorParam.Add("@Formulario", NombreFormularioProcedencia)
                If Datos.SelectRegistro("up_Agrupados_Select", GestorParam) Is Nothing Then
                Else
                    uxErrorProvider.SetError(uxtxtNombreAgrupado, "Error, el nombre de agrupado ya existe para este formulario.")
                    ValidarDatos = False
                End If
            End If
        Catch ex As Exception
            ValidarDatos = False
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Function

    Public Overrides Sub GuardarDatos(ByRef enlaces As Datos.GestorEnlaces)
        ' Adds the identity and the originating form as extra parameters for the base save.
        enlaces.ParametrosExtra.Add("@IdIdentidad", GLOBAL_IdIdentidad)
        enlaces.ParametrosExtra.Add("@Formulario", NombreFormularioProcedencia)
    End Sub

    ''' <summary>
    ''' Stored fields and values are replaced wholesale: everything is deleted, then every row is
    ''' inserted again. A failure stops the save with the rows still in the form, to be saved again.
    ''' </summary>
    Public Overrides Sub GuardarOtrosDatos()
        Dim oGestorParam As New Datos.GestorParametros
        ' Both the deletes and the inserts target the record currently identified by Id.
        Dim ExportacionesUsuarioID As Integer = Id
        Try
            ' Deleting before inserting makes the stored rows an exact copy of the two tables.
            ' Rows removed in the form do not remain in the database.
            Datos.Execute("up_ExportacionesUsuario_Campos_Delete", "@IdExportacionUsuario", ExportacionesUsuarioID)
            Datos.Execute("up_ExportacionesUsuario_Valores_Delete", "@IdExportacionUsuario", ExportacionesUsuarioID)
            For Each dr As DataRow In myTableCampos.Rows
                ' One parameter set is reused for every row. Clearing it first stops the previous
                ' row's parameters from being sent again.
                oGestorParam.Clear()
                ' The output parameter for the new row key is added but never read afterwards.
                oGestorParam.Add("@IdExportacionUsuarioCampo", 0, ParameterDirection.Output)
                oGestorParam.Add("@IdExportacionUsuario", ExportacionesUsuarioID)
                oGestorParam.Add("@Campo", dr.Item("Campo"))
                oGestorParam.Add("@CampoNombre", dr.Item("CampoNombre"))
                oGestorParam.Add("@Fecha", dr.Item("Fecha"))
                oGestorParam.Add("@NombrePropio", dr.Item("NombrePropio"))
                oGestorParam.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                Datos.Execute("up_ExportacionesUsuario_Campos_Insert", oGestorParam)
            Next
            ' Every column of each value row is persisted, including IndiceColumna and
            ' IndiceColumna2. These are positions within myTableValores, so they only keep their
            ' meaning with the same row order.
            For Each dr As DataRow In myTableValores.Rows
                oGestorParam.Clear()
                oGestorParam.Add("@IdExportacionUsuarioValor", 0, ParameterDirection.Output)
                oGestorParam.Add("@IdExportacionUsuario", ExportacionesUsuarioID)
                oGestorParam.Add("@Funcion", dr.Item("Funcion"))
                oGestorParam.Add("@CampoValor", dr.Item("CampoValor"))
                oGestorParam.Add("@CampoValor2", dr.Item("CampoValor2"))
                oGestorParam.Add("@CampoValorNombre", dr.Item("CampoValorNombre"))
                oGestorParam.Add("@Porcentaje", dr.Item("Porcentaje"))
                oGestorParam.Add("@Decimales", dr.Item("Decimales"))
                oGestorParam.Add("@IndiceColumna", dr.Item("IndiceColumna"))
                oGestorParam.Add("@IndiceColumna2", dr.Item("IndiceColumna2"))
                oGestorParam.Add("@Total", dr.Item("Total"))
                oGestorParam.Add("@Formula", dr.Item("Formula"))
                oGestorParam.Add("@NombrePropio", dr.Item("NombrePropio"))
                oGestorParam.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                Datos.Execute("up_ExportacionesUsuario_Valores_Insert", oGestorParam)
            Next
        Catch ex As Exception
            ' Errors are passed to the caller, which logs them and stops the save.
            Throw
        End Try
    End Sub

#End Region

#Region " Informe generados "

    ''' <summary>
    ''' Rebuilds the generated-reports submenu: one item per report for the current Id, then the
    ''' entries to manage reports and to create a new one.
    ''' </summary>
    Private Sub CargarMenuInformesGenerados()
        Dim bOk As Boolean
        Dim oTable As New DataTable
        Dim oMenu As ToolStripMenuItem
        Try
            bOk = True
            uxToolStripMenuItemGenerarInforme.DropDownItems.Clear()
            ' A failed query is swallowed here instead of logged. The submenu is then left empty,
            ' without the two fixed entries.
            Try
                oTable = Datos.Select("up_InformesGenerados_Select", "@IdAgrupado", Id)
            Catch exLocal As Exception
                bOk = False
            End Try
            If bOk Then
                For Each dr As DataRow In oTable.Rows
                    oMenu = New ToolStripMenuItem(dr.Item("Nombre").ToString, GLOBAL_ResourceManager.GetObject("Resumir16"), AddressOf InformeGenerado_Click)
                    ' The Tag keeps the report key, which InformeGenerado_Click reads when the
                    ' item is clicked.
                    oMenu.Tag = dr.Item("IdInformeGenerado")
                    uxToolStripMenuItemGenerarInforme.DropDownItems.Add(oMenu)
                Next
                uxToolStripMenuItemGenerarInforme.DropDownItems.Add("Gestion informes generados", GLOBAL_ResourceManager.GetObject("Servicio16"), AddressOf InformeGeneradoGestion_Click)
                uxToolStripMenuItemGenerarInforme.DropDownItems.Add("Nuevo informe generado", GLOBAL_ResourceManager.GetObject("Nuevo16"), AddressOf NuevoInformeGenerado_Click)
            End If
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub InformeGenerado_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' An empty grid would give the report no rows, so the viewer is not opened.
        If uxgrdResultados.Rows.Count = 0 Then
            MsgBox("No hay filas para el informe.", MsgBoxStyle.Information, "Atención")
            Exit Sub
        End If
        Dim IdInforme As Integer = DirectCast(sender, ToolStripMenuItem).Tag
        ' Loads the stored report definition by key. The viewer receives the results grid as its
        ' data and the "Informe" column as its definition, and opens as a child of the main
        ' window.
        Dim oRow As DataRow = Datos.SelectRegistro("up_InformesGenerados_Select", "@IdInformeGenerado", IdInforme)
        Dim myVisualizador As New VisualizadorActiveReportForm
        myVisualizador.myDataGrid = uxgrdResultados
        myVisualizador.myReportGenerado = oRow.Item("Informe")
        myVisualizador.MdiParent = GLOBAL_FormularioPrincipalInstancia
        myVisualizador.Show()
    End Sub

#End Region

End Class
