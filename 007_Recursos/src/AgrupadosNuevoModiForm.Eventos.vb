' Manages the results side of a grouping form. It builds a menu of the saved reports for the
' current grouping, opens report viewer and report management forms bound to the results grid, and
' loads a chart form from an external DLL the first time the second tab is chosen. It also adds
' user formula columns, computed with NCalc. The main shared state is uxgrdResultados, whose
' DataSource is a DataTable. An Id of 0 marks a grouping that has not been saved, so the report
' management and new report actions refuse to run. Formula handling also edits myTableValores at
' the slot after iIndiceValorSeleccionado, and relies on the new column being the table's last.
Imports NCalc


Partial Public Class AgrupadosNuevoModiForm
    Inherits Comun.ControlUX.GalvaraFormModi20

#Region "Variables"

    ''' <summary>
    ''' List item for a field: the display name kept in both Name and Text, the database field name,
    ''' and a flag marking the field as a date.
    ''' </summary>
    Private Class EltoListView
        Inherits ListViewItem

        Private _NombreCampoBD As String
        Private _EsFecha As Boolean
        ''' <summary>
        ''' valorEsFecha defaults to False, so only date fields need to pass it.
        ''' </summary>
        Public Sub New(ByVal valorNombreCampo As String, ByVal valorNombreCampoBD As String, Optional ByVal valorEsFecha As Boolean = False)
            NombreCampo = valorNombreCampo
            NombreCampoBD = valorNombreCampoBD
            EsFecha = valorEsFecha
        End Sub

        ''' <summary>
        ''' The setter writes Name as well as Text, so a ListView can find the item by key using the
        ''' same display name.
        ''' </summary>
        Public Property NombreCampo() As String
            Get
                Return Text
            End Get
            Set(ByVal Value As String)
                Name = Value
                Text = Value
            End Set
        End Property
        Public Property NombreCampoBD() As String
            Get
                Return _NombreCampoBD
            End Get
            Set(ByVal Value As String)
                _NombreCampoBD = Value
            End Set
        End Property

        Public Property EsFecha() As Boolean
            Get
                Return _EsFecha
            End Get
            Set(ByVal Value As Boolean)
                _EsFecha = Value
            End Set
        End Property
    End Class
#End Region

#Region "Metodos propios"
    ''' <summary>
    ''' Rebuilds the report dropdown from scratch, so repeated calls never duplicate items. If the
    ''' query throws, bOk stays False and the menu is left completely empty, without even the two
    ''' fixed entries.
    ''' </summary>
    Private Sub CargarMenuInformesGenerados()
        Try
            Dim myTable As New DataTable
            Dim bOk As Boolean = True

            uxToolStripMenuItemGenerarInforme.DropDownItems.Clear()

            Try
                ' Reports are fetched by the form's current Id, so an unsaved grouping (Id 0) gets
                ' whatever the procedure returns for 0.
                myTable = Comun.Datos.Select("up_InformesGenerados_Select", "@IdAgrupado", Id)
            Catch ex As Exception
                bOk = False
            End Try

            If bOk Then
                Dim FilaInformeGenerado As DataRow
                Dim myToolItem As ToolStripMenuItem

                For Each FilaInformeGenerado In myTable.Rows
                    myToolItem = New ToolStripMenuItem(FilaInformeGenerado("Nombre").ToString,
                                                       GLOBAL_ResourceManager.GetObject("Resumir16"),
                                                       AddressOf InformeGenerado_Click)
                    ' The report's key is stored in Tag, and InformeGenerado_Click reads it back
                    ' with CInt to find the report to open.
                    myToolItem.Tag = FilaInformeGenerado("IdInformeGenerado")
                    uxToolStripMenuItemGenerarInforme.DropDownItems.Add(myToolItem)
                Next

                ' The management and new report entries are always added after the report items,
                ' so they close the list.
                uxToolStripMenuItemGenerarInforme.DropDownItems.Add("Gestion informes generados",
                                                                    GLOBAL_ResourceManager.GetObject("Servicio16"),
                                                                    AddressOf InformeGeneradoGestion_Click)

                uxToolStripMenuItemGenerarInforme.DropDownItems.Add("Nuevo informe generado",
                                                                    GLOBAL_ResourceManager.GetObject("Nuevo16"),
                                                                    AddressOf NuevoInformeGenerado_Click)
            End If

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Eventos"

    ''' <summary>
    ''' Opens a saved report. The stored report bytes from the Informe column and the live results
    ''' grid go to a viewer shown as an MDI child of the main window.
    ''' </summary>
    Private Sub InformeGenerado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If uxgrdResultados.Rows.Count = 0 Then
            MsgBox("No hay filas para el informe.", MsgBoxStyle.Information, "Atención")
            Exit Sub
        End If

        ' This local Id hides the form's own Id for the rest of the handler, so it holds the
        ' report key, not the grouping key.
        Dim Id As Integer
        Id = CInt(CType(sender, ToolStripMenuItem).Tag)

        Dim myRow As DataRow
        myRow = Comun.Datos.SelectRegistro("up_InformesGenerados_Select", "@IdInformeGenerado", Id)

        'carga en el reporte el filtro escogido en el formulario
        Dim VisualizadorActiveReportAgrupadoForm = New VisualizadorActiveReportForm
        VisualizadorActiveReportAgrupadoForm.myDataGrid = uxgrdResultados
        VisualizadorActiveReportAgrupadoForm.myReportGenerado = CType(myRow("Informe"), Byte())
        VisualizadorActiveReportAgrupadoForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
        VisualizadorActiveReportAgrupadoForm.Show()
    End Sub

    ''' <summary>
    ''' Both guards are needed: the management form is keyed by IdAgrupado and reads the current
    ''' grid, so it needs a saved grouping and at least one row.
    ''' </summary>
    Private Sub InformeGeneradoGestion_Click(ByVal sender As Object, ByVal e As EventArgs)
        If uxgrdResultados.Rows.Count = 0 Then
            MsgBox("No hay filas para agrupar.", MsgBoxStyle.Information, "Atención")
            Exit Sub
        End If
        If Id = 0 Then
            MsgBox("Atención: guarde primero el agrupado.", MsgBoxStyle.Information, "Atención")
            Exit Sub
        End If
        Dim myFormModi = New InformesGeneradosForm
        myFormModi.IdAgrupado = Id
        myFormModi.DataGridGeneral = uxgrdResultados
        myFormModi.MdiParent = GLOBAL_FormularioPrincipalInstancia
        myFormModi.Show()
    End Sub
    ''' <summary>
    ''' Same guards as the management handler, but opens the editor for a new report tied to this
    ''' grouping.
    ''' </summary>
    Private Sub NuevoInformeGenerado_Click(ByVal sender As Object, ByVal e As EventArgs)
        If uxgrdResultados.Rows.Count = 0 Then
            MsgBox("No hay filas para agrupar.", MsgBoxStyle.Information, "Atención")
            Exit Sub
        End If
        If Id = 0 Then
            MsgBox("Atención: guarde primero el agrupado.", MsgBoxStyle.Information, "Atención")
            Exit Sub
        End If
        Dim myFormModi = New InformesGeneradosModiForm
        myFormModi.IdAgrupado = Id
        myFormModi.myDataGrid = uxgrdResultados
        myFormModi.MdiParent = GLOBAL_FormularioPrincipalInstancia
        myFormModi.Show()
    End Sub

    ''' <summary>
    ''' Loads the chart lazily. The first time tab 1 is chosen the group box is empty, so
    ''' GenerarGraficoForm is created by reflection from DevExpressControles.dll and given the grid
    ''' and this form. Later visits find a control already there and only raise CargaGrafico.
    ''' </summary>
    Private Sub uxTabControlAgrupados_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxTabControlAgrupados.SelectedIndexChanged
        Dim ObjetoInvocado As Object = New Object
        Dim TipoForm As Type = Nothing

        If uxTabControlAgrupados.SelectedIndex = 1 Then
            If uxgbxGrafico.Controls.Count = 0 Then
                Cursor = Cursors.WaitCursor

                Comun.ControlUX.InstanciarObjetoSinReferencia(ObjetoInvocado, TipoForm, GLOBAL_Ruta & "\DevExpressControles.dll", "GenerarGraficoForm")

                ' These property names are looked up as strings, so renaming them in the DLL makes
                ' GetProperty return Nothing and this line fails.
                TipoForm.GetProperty("DataGridView").SetValue(ObjetoInvocado, uxgrdResultados, Nothing)
                TipoForm.GetProperty("Formulario").SetValue(ObjetoInvocado, Me, Nothing)

                uxgbxGrafico.SuspendLayout()
                ' TopLevel must be False before Parent is set, because Windows Forms refuses to
                ' place a top-level form inside a container.
                CType(ObjetoInvocado, Form).TopLevel = False
                CType(ObjetoInvocado, Form).Parent = uxgbxGrafico
                CType(ObjetoInvocado, Form).FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
                CType(ObjetoInvocado, Form).Dock = DockStyle.Fill
                CType(ObjetoInvocado, Form).Show()
                uxgbxGrafico.ResumeLayout()

                ' CargaGrafico is raised only after the chart form is docked and shown, so
                ' handlers can rely on it existing.
                RaiseEvent CargaGrafico()
                Cursor = Cursors.Default
            Else
                RaiseEvent CargaGrafico()
            End If
        End If
    End Sub

    Private Sub AgrupadosNuevoModiForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Id = 0 Then
            ' For a new grouping, Save is shown only outside web service mode.
            myToolStripButtonGuardar.Visible = Not Me.ModoWebService
        End If
    End Sub

    ''' <summary>
    ''' Adds a computed column. After the dialog returns OK, the name is checked, a Double column is
    ''' added at the end of the table, and a describing row is inserted into myTableValores. Every
    ''' row is then evaluated. On any evaluation error both additions are undone.
    ''' </summary>
    Private Sub uxToolStripMenuItemFormula_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripMenuItemFormula.Click
        Dim myFormAgrupadosFormula As New AgrupadosFormulaForm
        Dim myDataRow As DataRow
        Dim myTable As DataTable
        Dim lExiste As Boolean = False

        Try
            myFormAgrupadosFormula.DataGrid = uxgrdResultados
            Select Case myFormAgrupadosFormula.ShowDialog
                Case DialogResult.Cancel
                Case DialogResult.OK
                    myTable = uxgrdResultados.DataSource
                    Dim sNombreFormula As String = "MiFormula " & myFormAgrupadosFormula.NombreCol
                    ' A name is rejected if it matches an existing column either as is or with the
                    ' prefix. Example: NombreCol "Margen" is refused when "Margen" or "MiFormula
                    ' Margen" is already a column.
                    For j As Integer = 0 To myTable.Columns.Count - 1
                        If myFormAgrupadosFormula.NombreCol.Equals(myTable.Columns(j).ColumnName) OrElse _
                            sNombreFormula.Equals(myTable.Columns(j).ColumnName) Then
                            lExiste = True
                        End If
                    Next
                    If Not lExiste Then
                        ' The column must be appended last, because the evaluation loop writes to
                        ' Columns.Count - 1 and leaves that column out of the inputs with Count -
                        ' 2.
                        myTable.Columns.Add(myFormAgrupadosFormula.NombreCol, Type.GetType("System.Double"))

                        'Preparacion de la fila
                        myDataRow = myTableValores.NewRow()
                        myDataRow("Funcion") = "MiFormula"
                        myDataRow("Decimales") = 2
                        myDataRow("CampoValor") = myFormAgrupadosFormula.NombreCol
                        myDataRow("Porcentaje") = 0
                        myDataRow("IndiceColumna") = iIndiceValorSeleccionado
                        myDataRow("Formula") = myFormAgrupadosFormula.Formula
                        ' The new value row goes right after the selected value, at the same index
                        ' the error handlers remove.
                        myTableValores.Rows.InsertAt(myDataRow, iIndiceValorSeleccionado + 1)

                        Try
                            ' One Expression is reused for every row. Clearing Parameters after
                            ' each row stops one row's values from carrying into the next.
                            Dim myExpression As New Expression(myFormAgrupadosFormula.Formula)
                            Dim i As Integer
                            Dim j As Integer

                            'Bucle para cada fila de la tabla
                            For i = 0 To myTable.Rows.Count - 1
                                'Bucle para cada columna de la tabla menos la ultima
                                For j = 0 To myTable.Columns.Count - 2
                                    'Miramos si en la formula se ha usado esa columna para ponerla en la Expresion de Ncalc
                                    If InStr(myFormAgrupadosFormula.Formula, "[" & myTable.Columns(j).ColumnName & "]") Then
                                        ' Only columns written as [Name] in the formula become
                                        ' parameters. Example: for "[Ventas]/[Unidades]" with
                                        ' Ventas 100 and Unidades 4, the row stores 25.
                                        myExpression.Parameters(myTable.Columns(j).ColumnName) = myTable.Rows(i)(j)
                                    End If
                                Next
                                myTable.Rows(i)(myTable.Columns.Count - 1) = myExpression.Evaluate
                                myExpression.Parameters.Clear()
                            Next

                            ' The functions grid is refreshed only once every row has been
                            ' computed.
                            ActualizarGridFunciones()
                        Catch exOverflow As OverflowException
                            ' Each catch undoes both the column and the inserted value row, so the
                            ' data table and the value list stay in step whatever the error.
                            myTable.Columns.RemoveAt(myTable.Columns.Count - 1)
                            myTableValores.Rows.RemoveAt(iIndiceValorSeleccionado + 1)
                            MsgBox("Operacion no válida." & vbCrLf _
                                       & "Hay una división entre 0 o el resultado es demasiado elevado", MsgBoxStyle.Exclamation, "Fórmula")
                        Catch exArgument As ArgumentException
                            myTable.Columns.RemoveAt(myTable.Columns.Count - 1)
                            myTableValores.Rows.RemoveAt(iIndiceValorSeleccionado + 1)
                            MsgBox("No se puede calcular sin fórmula ", MsgBoxStyle.Exclamation, "Fórmula")
                        Catch exNCalculo As EvaluationException
                            myTable.Columns.RemoveAt(myTable.Columns.Count - 1)
                            myTableValores.Rows.RemoveAt(iIndiceValorSeleccionado + 1)
                            MsgBox("La fórmula introducida contiene errores", MsgBoxStyle.Exclamation, "Fórmula")
                        Catch
                            myTable.Columns.RemoveAt(myTable.Columns.Count - 1)
                            myTableValores.Rows.RemoveAt(iIndiceValorSeleccionado + 1)
                            MsgBox("Error en la ecuacion", MsgBoxStyle.Exclamation, "Fórmula")
                        End Try

                    Else
                        ' Nothing is changed when the name clashes; only the warning is shown.
                        MsgBox("El nombre de la columna ya existe.", MsgBoxStyle.Exclamation, "Fórmula")
                    End If

            End Select
        Catch ex As Exception
            ' Errors outside the evaluation block, such as a DataSource that is not a DataTable,
            ' are logged and not shown to the user.
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxlstCampos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxlstCampos.SelectedIndexChanged

    End Sub

    Private Sub uxchkAgruparSoloSeleccionados_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkAgruparSoloSeleccionados.CheckedChanged
        ' Toggling the selected-only option recalculates the results immediately.
        RecalculaResultados()
    End Sub
#End Region

    ''' <summary>
    ''' Parameterless signature, so CargaGrafico passes no data to its handlers.
    ''' </summary>
    Public Delegate Sub CargaGraficoEventHandler()

End Class
