' Lets the user design a tabular ActiveReports report from the columns of the DataGridView held in
' myDataGrid, then saves or reloads that layout as XML bytes. PreInicializacion fills
' uxlstAgrupamiento with the eligible grid columns, each item's Tag holding the grid column index.
' The Shown handler then builds a blank page layout or loads a saved one, and double-clicking an
' item adds or removes a header/detail text box pair for that column. Item colour marks state:
' black means the column is not in the report and salmon means it is, while mylstListIndices keeps
' the chosen grid column indices in detail-section order. Two Changed handlers keep the header and
' detail sections paired by text when the user deletes a box in the designer, and FormateaDatos
' rebuilds the report's DataSource from the grid.
Imports System.Windows.Forms
Imports DataDynamics.ActiveReports

Public Class InformesGeneradosPersonalizadosModiForm
    Inherits Comun.ControlUX.GalvaraFormModi20

    ''' <summary>
    ''' Grid column indices of the columns in the report, in the same order as the Detail1 text
    ''' boxes; the double-click removal relies on position i here matching detail box i and header
    ''' box i + 3.
    ''' </summary>
    Private mylstListIndices As List(Of Integer) = New List(Of Integer)
    ''' <summary>
    ''' Fixed page pieces created once per form and placed only when a new report is built in Shown:
    ''' the title box, the run date and separator line in the header, and the page counter in the
    ''' footer.
    ''' </summary>
    Private myline As New DataDynamics.ActiveReports.Line
    Private myTextBoxTitulo As New DataDynamics.ActiveReports.TextBox
    Private myReportinfoFecha As New DataDynamics.ActiveReports.ReportInfo
    Private myReportinfoPagina As New DataDynamics.ActiveReports.ReportInfo
    ''' <summary>
    ''' Stays True until Shown finishes, so the title LostFocus handler does not write into header
    ''' control 0 before the report's controls exist.
    ''' </summary>
    Private bCargando As Boolean = True

    Public Property Logo As Image
    Public Property myDataGrid As System.Windows.Forms.DataGridView
    Public Property NombreFormularioProcedencia As String
    Public Property IdAgrupado As Integer
    Public Property ModoWebService As Boolean
    ''' <summary>
    ''' Reads and writes uxtxtTitulo directly, so a title set before the form is shown is kept by
    ''' Shown instead of being replaced with the origin form name.
    ''' </summary>
    Public Property Titulo As String
        Get
            Return uxtxtTitulo.Valor
        End Get
        Set(ByVal valor As String)
            uxtxtTitulo.Valor = valor
        End Set
    End Property

    ''' <summary>
    ''' True binds detail boxes and names FormateaDatos columns by DataPropertyName, False by
    ''' HeaderText; both places read this flag, so bound fields match the data table's column names.
    ''' It is also sent with the save.
    ''' </summary>
    Public Property GuardadoNuevoMetodo As Boolean = True

    Public Overrides Sub PreInicializacion()
        Dim tsp As ToolStripPanel = uxToolStripContainer.TopToolStripPanel
        ' Adds two of the designer's own tool strips to the top tool strip panel, each joined at
        ' row 0.
        tsp.Join(uxDesigner.CreateToolStrips(CType(7, DataDynamics.ActiveReports.Design.DesignerToolStrips))(0), 0)
        tsp.Join(uxDesigner.CreateToolStrips(CType(6, DataDynamics.ActiveReports.Design.DesignerToolStrips))(0), 0)
        If ModoWebService Then iTipoAccesoDatos = Comun.ControlUX.TipoAccesoDatosFormulario.Personalizado

        ' Each origin picker is shown only when that origin applies: a positive IdAgrupado or a
        ' non-empty origin form name.
        uxcmbAgrupadoOrigen.Visible = (IdAgrupado > 0)
        uxtxtFormularioOrigen.Visible = Not String.IsNullOrEmpty(NombreFormularioProcedencia)

        If Not myDataGrid Is Nothing Then
            ' Only visible columns that have a ValueType and a DataPropertyName are offered, the
            ' same filter FormateaDatos uses, so every listed item has a matching data-table
            ' column. Items start black and carry the grid column index in Tag.
            For Each myColumna As DataGridViewColumn In myDataGrid.Columns
                If myColumna.Visible = True And Not myColumna.ValueType Is Nothing Then
                    If Not String.IsNullOrEmpty(myColumna.DataPropertyName) Then
                        uxlstAgrupamiento.Items.Add(myColumna.HeaderText)
                        uxlstAgrupamiento.Items(uxlstAgrupamiento.Items.Count - 1).ForeColor = Color.Black
                        uxlstAgrupamiento.Items(uxlstAgrupamiento.Items.Count - 1).Tag = myColumna.Index
                    End If
                End If
            Next
        End If

        ' The title box is prepared here but only placed in the header when Shown builds a new
        ' report, where it spans the full print width.
        myTextBoxTitulo.Text = uxtxtTitulo.Valor
        myTextBoxTitulo.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        myTextBoxTitulo.Width = uxDesigner.Report.PrintWidth
        myTextBoxTitulo.Font = New Drawing.Font(myTextBoxTitulo.Font.FontFamily, 14, FontStyle.Bold)
    End Sub

    Public Overrides Function CargarDatos() As DataTable
        Return New DataTable
    End Function
    Public Overrides Sub CargarControles()

    End Sub
    Public Overrides Sub PostInicializacion()

    End Sub

    Private Sub InformesGeneradosPersonalizadosModiForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Id 0 means a new report, so a blank layout is built. Otherwise myDataTable holds the
        ' saved record, whose Informe bytes are the XML layout written by GuardarDatos.
        If Me.Id = 0 Then

            uxtxtInformeGenerado.Visible = Not ModoWebService
            uxbtnGuardar.Visible = Not ModoWebService

            uxtxtFormularioOrigen.Valor = NombreFormularioProcedencia
            ' With no title given, the origin form name becomes the title.
            If Titulo = "" Then uxtxtTitulo.Valor = NombreFormularioProcedencia
            myTextBoxTitulo.Text = uxtxtTitulo.Valor
            uxcmbAgrupadoOrigen.Valor = IdAgrupado

            ' NewReport creates the fresh report whose PageHeader1, Detail1 and PageFooter1
            ' sections are addressed by name below.
            uxDesigner.NewReport()

            uxDesigner.Report.Sections("PageHeader1").Height = 0.5
            uxDesigner.Report.Sections("Detail1").Height = 0.25

            uxDesigner.SuspendLayout()

            uxDesigner.Report.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
            uxDesigner.Report.PrintWidth = 6.25

            ' The separator sits on the bottom edge of the 0.5-inch header, and X2 = 20 reaches
            ' past both the 6.25 and 9.65 inch print widths.
            myline.Y1 = uxDesigner.Report.Sections("PageHeader1").Height
            myline.X1 = 0
            myline.Y2 = uxDesigner.Report.Sections("PageHeader1").Height
            myline.X2 = 20

            myReportinfoPagina.FormatString = "Página {PageNumber} de {PageCount}"
            ' Right-aligns each info box to the print margin: with PrintWidth 6.25 and a box 1
            ' inch wide, Left becomes 5.25.
            myReportinfoPagina.Left = uxDesigner.Report.PrintWidth - myReportinfoPagina.Width
            myReportinfoFecha.FormatString = "{RunDateTime:dd/MM/yyyy}"
            myReportinfoFecha.Left = uxDesigner.Report.PrintWidth - myReportinfoFecha.Width

            ' Order matters: header controls 0, 1 and 2 are the title, date and line, so column
            ' header boxes start at index 3, which the double-click removal and the final resizing
            ' depend on.
            uxDesigner.Report.Sections("PageHeader1").Controls.Add(myTextBoxTitulo)
            uxDesigner.Report.Sections("PageHeader1").Controls.Add(myReportinfoFecha)
            uxDesigner.Report.Sections("PageHeader1").Controls.Add(myline)
            uxDesigner.Report.Sections("PageFooter1").Controls.Add(myReportinfoPagina)

            uxDesigner.Refresh()

            uxDesigner.ResumeLayout()

        Else
            Dim myinforme As New DataDynamics.ActiveReports.ActiveReport
            ' Restores the saved layout by parsing the stored bytes as XML.
            myinforme.LoadLayout(New System.Xml.XmlTextReader(New IO.MemoryStream(CType(myDataTable.Rows(0).Item("Informe"), Byte()))))

            ' A null MostrarSoloSeleccionados counts as 0 and leaves the check box unchecked.
            If CInt(Comun.Datos.IsNullOrNothing(myDataTable.Rows(0).Item("MostrarSoloSeleccionados"), 0)) = 1 Then
                uxchkMostrarSoloSeleccionados.Checked = True
            End If

            uxDesigner.Report = myinforme

            ' Each detail box of the loaded report marks its column (paired by text, as the
            ' removal handlers do) and takes its place in mylstListIndices, in the report's order.
            For Each myControl As DataDynamics.ActiveReports.TextBox In uxDesigner.Report.Sections("Detail1").Controls
                For Each myItem As ListViewItem In uxlstAgrupamiento.Items
                    If myItem.Text = myControl.Text Then
                        myItem.ForeColor = Color.Salmon
                        mylstListIndices.Add(CInt(myItem.Tag))
                        Exit For
                    End If
                Next
            Next

            ' Recovers the title from header control 0 when it is a text box, the same position
            ' new reports use.
            If uxDesigner.Report.Sections("PageHeader1").Controls.Count > 0 Then
                If TypeOf uxDesigner.Report.Sections("PageHeader1").Controls(0) Is DataDynamics.ActiveReports.TextBox Then
                    uxtxtTitulo.Valor = CType(uxDesigner.Report.Sections("PageHeader1").Controls(0), DataDynamics.ActiveReports.TextBox).Text
                End If
            End If

        End If

        ' Called directly so the report's DataSource is bound for both new and loaded reports,
        ' whatever the check box state.
        uxchkMostrarSoloSeleccionados_CheckedChanged(Nothing, Nothing)

        ' Hooked only after the layout is complete, so building it does not fire the pairing
        ' handlers; because uxDesigner.Report may have been replaced above, these attach to the
        ' sections of the report now shown.
        AddHandler uxDesigner.Report.Sections("PageHeader1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Cabecera
        AddHandler uxDesigner.Report.Sections("Detail1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Detalles

        uxDesigner.PerformLayout()

        ' From here on, title edits are copied into header control 0.
        bCargando = False

    End Sub
    Public Overrides Function ValidarDatos() As Boolean

        Try
            ValidarDatos = True

            ' A name is required for both new and existing records.
            If String.IsNullOrEmpty(uxtxtInformeGenerado.Valor) Then
                uxErrorProvider.SetError(uxtxtInformeGenerado, "Por favor, introduzca un nombre.")
                ValidarDatos = False
                Exit Function
            End If

            ' Uniqueness is checked only when creating: the exact name is searched within the
            ' agrupado when there is no origin form, otherwise within the origin form, and any
            ' returned record means the name is taken.
            If Me.Id = 0 Then
                Dim myListaParam As New Comun.Datos.GestorParametros

                myListaParam.Add("@NombreExacto", Me.uxtxtInformeGenerado.Valor)
                If String.IsNullOrEmpty(NombreFormularioProcedencia) Then
                    myListaParam.Add("@IdAgrupado", IdAgrupado)
                Else
                    myListaParam.Add("@FormularioExacto", NombreFormularioProcedencia)
                End If
                If Not Comun.Datos.SelectRegistro("up_InformesGenerados_Select", myListaParam) Is Nothing Then
                    uxErrorProvider.SetError(uxtxtInformeGenerado, "Error, el nombre de informe generado ya existe para este formulario o agrupado.")
                    ValidarDatos = False
                End If
            End If

        Catch ex As Exception
            ' Any exception fails validation and is logged.
            ValidarDatos = False
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Function
    Public Overrides Sub GuardarDatos(ByRef enlaces As Comun.Datos.GestorEnlaces)
        ' Serialises the current designer layout to XML in memory and passes the bytes to the save
        ' as @Informe; the writer is closed before ToArray so all buffered XML reaches the stream.
        Dim ms As New IO.MemoryStream()

        Dim myWriter As New System.Xml.XmlTextWriter(ms, Nothing)
        uxDesigner.Report.SaveLayout(myWriter)
        myWriter.Close()

        enlaces.ParametrosExtra.Add("@Informe", ms.ToArray)

        ' The two flags are added only when set; nothing is sent for the False case.
        If GuardadoNuevoMetodo Then enlaces.ParametrosExtra.Add("@GuardadoNuevoMetodo", 1)

        If uxchkMostrarSoloSeleccionados.Checked Then enlaces.ParametrosExtra.Add("@MostrarSoloSeleccionados", 1)
    End Sub

    Public Overrides Sub GuardarOtrosDatos()

    End Sub
    ''' <summary>
    ''' Toggles the selected column in or out of the report. Both pairing handlers are detached
    ''' first because this code adds and removes header and detail boxes itself and would otherwise
    ''' trigger them mid-change; Finally reattaches them even after an error.
    ''' </summary>
    Private Sub uxlstAgrupamiento_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxlstAgrupamiento.MouseDoubleClick
        Dim pos As Double = 0
        Dim bEsHorizontal As Boolean = False

        Try
            RemoveHandler uxDesigner.Report.Sections("PageHeader1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Cabecera
            RemoveHandler uxDesigner.Report.Sections("Detail1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Detalles

            If uxlstAgrupamiento.SelectedItems.Count > 0 Then
                ' A black item is not yet in the report, so it is added; a salmon one is removed.
                If uxlstAgrupamiento.SelectedItems(0).ForeColor = Color.Black Then
                    'Añadiendo al informe
                    If mylstListIndices.Count < 9 Then 'No añadimos más de 9 columnas
                        uxlstAgrupamiento.SelectedItems(0).ForeColor = Color.Salmon
                        mylstListIndices.Add(CInt(uxlstAgrupamiento.SelectedItems(0).Tag))


                        ' A detail box and a header box are added as a pair, both given the column
                        ' header text; the pairing handlers later match them by this shared text.
                        uxDesigner.Report.Sections("Detail1").Controls.Add(New DataDynamics.ActiveReports.TextBox)
                        uxDesigner.Report.Sections("PageHeader1").Controls.Add(New DataDynamics.ActiveReports.TextBox)

                        CType(uxDesigner.Report.Sections("PageHeader1").Controls(uxDesigner.Report.Sections("PageHeader1").Controls.Count - 1), DataDynamics.ActiveReports.TextBox).Text = myDataGrid.Columns(CInt(uxlstAgrupamiento.SelectedItems(0).Tag)).HeaderText

                        CType(uxDesigner.Report.Sections("Detail1").Controls(uxDesigner.Report.Sections("Detail1").Controls.Count - 1), DataDynamics.ActiveReports.TextBox).Text = myDataGrid.Columns(CInt(uxlstAgrupamiento.SelectedItems(0).Tag)).HeaderText

                        ' Each new pair is placed right after the previous one, so a box at Left
                        ' 1.0 with Width 1.0 puts the next at 2.0; the first column keeps the
                        ' default Left.
                        If uxDesigner.Report.Sections("Detail1").Controls.Count > 1 Then
                            uxDesigner.Report.Sections("PageHeader1").Controls(uxDesigner.Report.Sections("PageHeader1").Controls.Count - 1).Left = uxDesigner.Report.Sections("PageHeader1").Controls(uxDesigner.Report.Sections("PageHeader1").Controls.Count - 2).Left + uxDesigner.Report.Sections("PageHeader1").Controls(uxDesigner.Report.Sections("PageHeader1").Controls.Count - 2).Width
                            uxDesigner.Report.Sections("Detail1").Controls(uxDesigner.Report.Sections("Detail1").Controls.Count - 1).Left = uxDesigner.Report.Sections("Detail1").Controls(uxDesigner.Report.Sections("Detail1").Controls.Count - 2).Left + uxDesigner.Report.Sections("Detail1").Controls(uxDesigner.Report.Sections("Detail1").Controls.Count - 2).Width
                        End If

                        ' The binding uses the same name FormateaDatos gives the data-table
                        ' column, chosen by GuardadoNuevoMetodo.
                        If Me.GuardadoNuevoMetodo = True Then
                            uxDesigner.Report.Sections("Detail1").Controls(uxDesigner.Report.Sections("Detail1").Controls.Count - 1).DataField = myDataGrid.Columns(CInt(uxlstAgrupamiento.SelectedItems(0).Tag)).DataPropertyName
                        Else
                            uxDesigner.Report.Sections("Detail1").Controls(uxDesigner.Report.Sections("Detail1").Controls.Count - 1).DataField = myDataGrid.Columns(CInt(uxlstAgrupamiento.SelectedItems(0).Tag)).HeaderText
                        End If

                        ' Only columns whose type name is System.String, System.Char or
                        ' System.Data keep the default alignment; all others, numeric or date
                        ' columns for example, are right-aligned in the detail row.
                        If Not myDataGrid.Columns(CInt(uxlstAgrupamiento.SelectedItems(0).Tag)).ValueType.ToString = "System.String" AndAlso _
                            Not myDataGrid.Columns(CInt(uxlstAgrupamiento.SelectedItems(0).Tag)).ValueType.ToString = "System.Char" AndAlso _
                            Not myDataGrid.Columns(CInt(uxlstAgrupamiento.SelectedItems(0).Tag)).ValueType.ToString = "System.Data" Then
                            CType(uxDesigner.Report.Sections("Detail1").Controls(uxDesigner.Report.Sections("Detail1").Controls.Count - 1), DataDynamics.ActiveReports.TextBox).Alignment = DataDynamics.ActiveReports.TextAlignment.Right
                        End If

                        ' Header boxes sit at Top 0.25, below the title in the 0.5-inch header.
                        uxDesigner.Report.Sections("PageHeader1").Controls(uxDesigner.Report.Sections("PageHeader1").Controls.Count - 1).Top = 0.25
                        ActualizarCrystal()
                    End If
                Else
                    'Quitando del informe
                    uxlstAgrupamiento.SelectedItems(0).ForeColor = Color.Black

                    ' Position i in mylstListIndices is the position of the pair, detail box i and
                    ' header box i + 3 after the title, date and line; removing the second chosen
                    ' column removes detail control 1 and header control 4.
                    For i As Integer = 0 To mylstListIndices.Count - 1
                        If mylstListIndices(i) = CInt(uxlstAgrupamiento.SelectedItems(0).Tag) Then
                            mylstListIndices.RemoveAt(i)
                            uxDesigner.Report.Sections("PageHeader1").Controls.RemoveAt(i + 3)
                            uxDesigner.Report.Sections("Detail1").Controls.RemoveAt(i)
                            ActualizarCrystal()
                            Exit For
                        End If
                    Next
                End If
            End If

            uxlstAgrupamiento.SelectedItems.Clear()

            ' Turns the page landscape when any column header (any header text box other than the
            ' title) or any detail control ends past 6.25 inches. For example, seven boxes 1 inch
            ' wide end at 7.0, giving landscape with PrintWidth 9.65; once all fit again it
            ' returns to portrait.
            For i As Integer = 0 To uxDesigner.Report.Sections("PageHeader1").Controls.Count - 1
                If uxDesigner.Report.Sections("PageHeader1").Controls(i).GetType.Name = "TextBox" Then
                    If CType(uxDesigner.Report.Sections("PageHeader1").Controls(i), DataDynamics.ActiveReports.TextBox).Text <> uxtxtTitulo.Valor Then
                        If uxDesigner.Report.Sections("PageHeader1").Controls(i).Left + uxDesigner.Report.Sections("PageHeader1").Controls(i).Width > 6.25 Then bEsHorizontal = True : Exit For
                    End If
                End If
            Next

            If bEsHorizontal = False Then
                For i As Integer = 0 To uxDesigner.Report.Sections("Detail1").Controls.Count - 1
                    If uxDesigner.Report.Sections("Detail1").Controls(i).Left + uxDesigner.Report.Sections("Detail1").Controls(i).Width > 6.25 Then bEsHorizontal = True : Exit For
                Next
            End If

            If bEsHorizontal = True Then
                uxDesigner.Report.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
                uxDesigner.Report.PrintWidth = 9.65
            Else
                uxDesigner.Report.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
                uxDesigner.Report.PrintWidth = 6.25
            End If
            ' After the width change, the title is stretched to the new print width and the date
            ' and page counter are moved to the new right edge, each only if it sits at its
            ' expected position and type.
            If uxDesigner.Report.Sections("PageHeader1").Controls.Count >= 2 AndAlso CType(uxDesigner.Report.Sections("PageHeader1").Controls(0), DataDynamics.ActiveReports.TextBox).Text = uxtxtTitulo.Valor Then
                uxDesigner.Report.Sections("PageHeader1").Controls(0).Width = uxDesigner.Report.PrintWidth
            End If
            If uxDesigner.Report.Sections("PageHeader1").Controls.Count >= 2 AndAlso uxDesigner.Report.Sections("PageHeader1").Controls(1).GetType.Name = "ReportInfo" Then
                uxDesigner.Report.Sections("PageHeader1").Controls(1).Left = uxDesigner.Report.PrintWidth - myReportinfoPagina.Width
            End If
            If uxDesigner.Report.Sections("PageFooter1").Controls.Count >= 1 AndAlso uxDesigner.Report.Sections("PageFooter1").Controls(0).GetType.Name = "ReportInfo" Then
                uxDesigner.Report.Sections("PageFooter1").Controls(0).Left = uxDesigner.Report.PrintWidth - myReportinfoPagina.Width
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        Finally
            AddHandler uxDesigner.Report.Sections("PageHeader1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Cabecera
            AddHandler uxDesigner.Report.Sections("Detail1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Detalles
        End Try
    End Sub

    ''' <summary>
    ''' Builds the report's DataSource column by column from the grid, using the same column filter
    ''' as the list and naming columns by DataPropertyName or HeaderText per GuardadoNuevoMetodo.
    ''' Rows are filled by position: iPosicion counts the grid rows taken, and a data row is added
    ''' only the first time a position is reached, so every column writes into the same rows. Any
    ''' error, including a null grid, is logged and the table built so far is returned.
    ''' </summary>
    Private Function FormateaDatos(ByVal source As DataGridView) As DataTable
        Dim dt As DataTable = New DataTable

        Try
            Dim iPosicion As Integer
            Dim iIndice As Integer
            For iPosicionOriginal = 0 To source.Columns.Count - 1
                'Añade columnas
                If source.Columns(iPosicionOriginal).Visible = True AndAlso Not Comun.Datos.IsNullOrNothing(source.Columns(iPosicionOriginal).ValueType) Then
                    If Not String.IsNullOrEmpty(source.Columns(iPosicionOriginal).DataPropertyName) Then
                        If GuardadoNuevoMetodo Then
                            dt.Columns.Add(source.Columns(iPosicionOriginal).DataPropertyName, source.Columns(iPosicionOriginal).ValueType)
                        Else
                            dt.Columns.Add(source.Columns(iPosicionOriginal).HeaderText, source.Columns(iPosicionOriginal).ValueType)
                        End If

                        iIndice = dt.Columns.Count - 1
                        iPosicion = -1

                        For iFila = 0 To source.Rows.Count - 1
                            Dim bEstaSeleccionado As Boolean = False

                            ' With only-selected on, a row is taken when any of its cells is
                            ' selected; with four rows where only rows 1 and 3 have a selected
                            ' cell, those become data rows 0 and 1.
                            If uxchkMostrarSoloSeleccionados.Checked Then
                                For Each celda As DataGridViewCell In source.Rows(iFila).Cells
                                    If celda.Selected Then
                                        bEstaSeleccionado = True
                                        iPosicion = iPosicion + 1
                                        Exit For
                                    End If
                                Next
                            Else
                                iPosicion = iPosicion + 1
                            End If

                            'Añade filas
                            If Not uxchkMostrarSoloSeleccionados.Checked OrElse (uxchkMostrarSoloSeleccionados.Checked AndAlso bEstaSeleccionado <> False) Then
                                If iPosicion >= dt.Rows.Count Then
                                    dt.Rows.Add(dt.NewRow)
                                End If
                                dt.Rows(iPosicion)(iIndice) = source.Rows(iFila).Cells(iPosicionOriginal).Value
                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Only repaints the designer; any failure is logged.
    ''' </summary>
    Private Sub ActualizarCrystal()
        Try
            uxDesigner.Refresh()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Grid event handler: when uxchkRefrescar is checked, the sending grid becomes myDataGrid and
    ''' the designer is repainted; the DataSource is not rebuilt here.
    ''' </summary>
    Public Sub ActualizarCrystal(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If uxchkRefrescar.Checked Then
                myDataGrid = CType(sender, DataGridView)
                ActualizarCrystal()
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Public Sub ResetearCrystal(ByVal sender As Object, ByVal e As System.EventArgs)


        Try
            ' When refresh is on and the sending grid has a data source, the list is rebuilt from
            ' the visible columns of the grid held in myDataGrid, capped at nine, all marked
            ' salmon with their indices added, and then the sender becomes the current grid.
            If uxchkRefrescar.Checked AndAlso CType(sender, DataGridView).DataSource IsNot Nothing Then
                uxlstAgrupamiento.Clear()
                mylstListIndices.Clear()
                If Not myDataGrid Is Nothing Then
                    For Each myColumna As DataGridViewColumn In myDataGrid.Columns
                        If myColumna.Visible = True Then
                            If uxlstAgrupamiento.Items.Count < 9 Then
                                uxlstAgrupamiento.Items.Add(myColumna.HeaderText)
                                uxlstAgrupamiento.Items(uxlstAgrupamiento.Items.Count - 1).ForeColor = Color.Salmon
                                mylstListIndices.Add(myColumna.Index)
                                uxlstAgrupamiento.Items(uxlstAgrupamiento.Items.Count - 1).Tag = myColumna.Index
                            End If
                        End If
                    Next
                End If

                myDataGrid = CType(sender, DataGridView)
                ActualizarCrystal()
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the header's control collection changes, such as after a header box is deleted in
    ''' the designer. It removes the first detail text box whose text matches no non-title header
    ''' text box, then turns the matching list item black and drops its index. The detail handler is
    ''' detached meanwhile so this removal does not trigger it in turn.
    ''' </summary>
    Private Sub uxDesigner_ControlRemoved_Cabecera(ByVal sender As Object, ByVal e As EventArgs)
        Dim bEncontradoEnCabecera As Boolean
        Dim sBuscar As String = ""

        Try
            RemoveHandler uxDesigner.Report.Sections("Detail1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Detalles

            For i As Integer = 0 To uxDesigner.Report.Sections("Detail1").Controls.Count - 1
                ' Detail controls that are not text boxes start as found, so they are never
                ' removed here.
                bEncontradoEnCabecera = Not TypeOf uxDesigner.Report.Sections("Detail1").Controls(i) Is DataDynamics.ActiveReports.TextBox

                For j = 0 To uxDesigner.Report.Sections("PageHeader1").Controls.Count - 1
                    If Not bEncontradoEnCabecera AndAlso uxDesigner.Report.Sections("PageHeader1").Controls(j).GetType.Name = "TextBox" Then
                        If CType(uxDesigner.Report.Sections("PageHeader1").Controls(j), DataDynamics.ActiveReports.TextBox).Text <> uxtxtTitulo.Valor Then
                            If CType(uxDesigner.Report.Sections("Detail1").Controls(i), DataDynamics.ActiveReports.TextBox).Text = CType(uxDesigner.Report.Sections("PageHeader1").Controls(j), DataDynamics.ActiveReports.TextBox).Text Then
                                bEncontradoEnCabecera = True
                                Exit For
                            End If
                        End If
                    End If
                Next

                If bEncontradoEnCabecera = False Then
                    sBuscar = CType(uxDesigner.Report.Sections("Detail1").Controls(i), DataDynamics.ActiveReports.TextBox).Text
                    uxDesigner.Report.Sections("Detail1").Controls.RemoveAt(i)

                    Exit For
                End If
            Next

            ' At most one box is removed per change; an empty sBuscar means nothing was unpaired
            ' and the list is left alone.
            If sBuscar <> "" Then
                'Mark item as ForeColor = Black
                For i = 0 To uxlstAgrupamiento.Items.Count - 1
                    If uxlstAgrupamiento.Items(i).Text = sBuscar Then
                        uxlstAgrupamiento.Items(i).ForeColor = Color.Black

                        'remove from list index
                        For j = 0 To mylstListIndices.Count - 1
                            If mylstListIndices(j) = CInt(uxlstAgrupamiento.Items(i).Tag) Then
                                mylstListIndices.RemoveAt(j)
                                Exit For
                            End If
                        Next

                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        Finally
            AddHandler uxDesigner.Report.Sections("Detail1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Detalles
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of the header handler: after a detail change it removes the first non-title header
    ''' text box that has no detail text box with the same text, then unmarks its list item and
    ''' index, with the header handler detached meanwhile.
    ''' </summary>
    Private Sub uxDesigner_ControlRemoved_Detalles(ByVal sender As Object, ByVal e As EventArgs)
        Dim bEncontradoEnDetalle As Boolean
        Dim sBuscar As String = ""

        Try
            RemoveHandler uxDesigner.Report.Sections("PageHeader1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Cabecera

            For i As Integer = 0 To uxDesigner.Report.Sections("PageHeader1").Controls.Count - 1
                If uxDesigner.Report.Sections("PageHeader1").Controls(i).GetType.Name = "TextBox" Then
                    If CType(uxDesigner.Report.Sections("PageHeader1").Controls(i), DataDynamics.ActiveReports.TextBox).Text <> uxtxtTitulo.Valor Then
                        bEncontradoEnDetalle = False

                        For j = 0 To uxDesigner.Report.Sections("Detail1").Controls.Count - 1
                            If TypeOf uxDesigner.Report.Sections("Detail1").Controls(j) Is DataDynamics.ActiveReports.TextBox AndAlso CType(uxDesigner.Report.Sections("PageHeader1").Controls(i), DataDynamics.ActiveReports.TextBox).Text = CType(uxDesigner.Report.Sections("Detail1").Controls(j), DataDynamics.ActiveReports.TextBox).Text Then
                                bEncontradoEnDetalle = True
                                Exit For
                            End If
                        Next

                        If bEncontradoEnDetalle = False Then
                            sBuscar = CType(uxDesigner.Report.Sections("PageHeader1").Controls(i), DataDynamics.ActiveReports.TextBox).Text
                            uxDesigner.Report.Sections("PageHeader1").Controls.RemoveAt(i)

                            Exit For
                        End If
                    End If
                End If
            Next

            If sBuscar <> "" Then
                'Mark item as ForeColor = Black
                For i = 0 To uxlstAgrupamiento.Items.Count - 1
                    If uxlstAgrupamiento.Items(i).Text = sBuscar Then
                        uxlstAgrupamiento.Items(i).ForeColor = Color.Black

                        'remove from list index
                        For j = 0 To mylstListIndices.Count - 1
                            If mylstListIndices(j) = CInt(uxlstAgrupamiento.Items(i).Tag) Then
                                mylstListIndices.RemoveAt(j)
                                Exit For
                            End If
                        Next

                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        Finally
            AddHandler uxDesigner.Report.Sections("PageHeader1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Cabecera
        End Try
    End Sub

    Private Sub uxtxtTitulo_LostFocusTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtTitulo.LostFocusTextBox
        Try
            ' Header control 0 is the title for reports built or loaded in Shown; the check skips
            ' the write while the form is still loading.
            If Not bCargando Then
                CType(uxDesigner.Report.Sections("PageHeader1").Controls(0), DataDynamics.ActiveReports.TextBox).Text = uxtxtTitulo.Valor
            End If
            ActualizarCrystal()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the DataSource so the only-selected filter takes effect, with preview turned off
    ''' during the swap and back on afterwards.
    ''' </summary>
    Private Sub uxchkMostrarSoloSeleccionados_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkMostrarSoloSeleccionados.CheckedChanged
        uxDesigner.EnablePreview = False
        uxDesigner.Report.DataSource = FormateaDatos(myDataGrid)
        uxDesigner.EnablePreview = True
    End Sub

End Class
