' Lets the user build a simple column report from the visible columns of a DataGridView passed in
' by the calling form, inside a hosted ActiveReports designer. Load lists the visible columns, and
' double-clicking an item adds or removes a paired header and detail TextBox. After each
' double-click the page switches between portrait and landscape to fit the columns. FormateaDatos
' copies the visible grid data into a DataTable whose columns are named by header text, and the
' detail boxes bind to those names. Two Changed handlers keep the list and the pairs in step when
' boxes are deleted in the designer, and Guardar stores the layout as XML bytes.
Imports DataDynamics
Imports ardp = DataDynamics.ActiveReports.Preview
Imports ards = DataDynamics.ActiveReports.Serialization
Imports ard = DataDynamics.ActiveReports.Document
Imports ar = DataDynamics.ActiveReports

Public Class GenerarInformePersonalizado
    Inherits Recursos.Comun.ControlUX.GalvaraForm

    ' Tendremos un listado con el índice de las columnas activadas
    Private mylstListIndices As New List(Of Integer)

    ' Guardamos el logotipo de la empresa que le llegará por parámetro desde el formulario que llama
    Private myLogo As System.Drawing.Image

    'Variables que se aplicarán tanto si se imprime directamente como si sólo se pasa al control PrintPreview
    Private myline As New DataDynamics.ActiveReports.Line
    Private myTextBoxTitulo As New DataDynamics.ActiveReports.TextBox
    Private myReportinfoFecha As New DataDynamics.ActiveReports.ReportInfo
    Private myReportinfoPagina As New DataDynamics.ActiveReports.ReportInfo
    ''' <summary>
    ''' Stays True until Load has built the page header, so the title LostFocus handler does not
    ''' write into header control 0 before the title box is there.
    ''' </summary>
    Private bCargando As Boolean = True
    Private _myDataGrid As DataGridView
    Private _NombreFormularioProcedencia As String
    Private _IdAgrupado As Integer
    Private _ModoWebService As Boolean

    ''' <summary>
    ''' Reads and writes the title text box directly; Load copies its value into the report title,
    ''' so a value set before the form loads becomes the initial report title.
    ''' </summary>
    Public Property Titulo() As String
        Get
            Return uxtxtTitulo.Valor
        End Get
        Set(ByVal value As String)
            uxtxtTitulo.Valor = value
        End Set
    End Property

    Public Property Logo() As System.Drawing.Image
        Get
            Return myLogo
        End Get
        Set(ByVal value As System.Drawing.Image)
            myLogo = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads to fill the column list and the report data. When it is
    ''' Nothing the list stays empty, and FormateaDatos logs an error and returns an empty table.
    ''' The refresh handlers replace it with the sender grid.
    ''' </summary>
    Public Property myDataGrid() As DataGridView
        Get
            Return _myDataGrid
        End Get
        Set(ByVal value As DataGridView)
            _myDataGrid = value
        End Set
    End Property
    Public Property NombreFormularioProcedencia() As String
        Get
            Return _NombreFormularioProcedencia
        End Get
        Set(ByVal value As String)
            _NombreFormularioProcedencia = value
        End Set
    End Property

    Public Property IdAgrupado As Integer
        Get
            Return _IdAgrupado
        End Get
        Set(ByVal value As Integer)
            _IdAgrupado = value
        End Set
    End Property

    Public Property ModoWebService As Boolean
        Get
            Return _ModoWebService
        End Get
        Set(ByVal value As Boolean)
            _ModoWebService = value
        End Set
    End Property

#Region " Eventos "
    ''' <summary>
    ''' Builds the initial report: fills the column list, binds the data, sets a portrait page with
    ''' 6.25 of print width and places the fixed title, date, line and page-number controls. The
    ''' Changed handlers are attached only at the end, so the controls added here do not trigger
    ''' them.
    ''' </summary>
    Private Sub PlantillaModiForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Comun.ControlUX.CargaIconos(Me)
            uxToolStripButtonGuardar.Image = GLOBAL_ResourceManager.GetObject("Guardar16")
            uxToolStripButtonSalir.Image = GLOBAL_ResourceManager.GetObject("Salir16")
            uxchkRefrescar.BackColor = Color.Transparent
            'Rellenamos el listado de columnas de agrupación con las columnas visibles que nos interesan
            If Not myDataGrid Is Nothing Then
                For Each myColumn As DataGridViewColumn In myDataGrid.Columns
                    If myColumn.Visible Then
                        uxlstAgrupamiento.Items.Add(myColumn.HeaderText)
                        uxlstAgrupamiento.Items(uxlstAgrupamiento.Items.Count - 1).ForeColor = Color.Black
                        ' The Tag keeps the grid column index, which the double-click handler uses
                        ' to read the header text and value type; black text marks a column not
                        ' yet in the report.
                        uxlstAgrupamiento.Items(uxlstAgrupamiento.Items.Count - 1).Tag = myColumn.Index
                    End If
                Next
            End If

            Comun.ControlUX.AplicaEstilosPersonalizados(Me)
            Comun.ControlUX.ControlarResolucion(Me)

            ' Cargamos las barras de herramientas del Active Reports
            Dim myTstp As ToolStripPanel = uxToolStripContainer.TopToolStripPanel
            ' Only the first strip returned for each kind is joined, both at row 0 of the top
            ' panel.
            myTstp.Join(uxDesigner.CreateToolStrips(CType(DataDynamics.ActiveReports.Design.DesignerToolStrips.Formatting, DataDynamics.ActiveReports.Design.DesignerToolStrips))(0), 0)
            myTstp.Join(uxDesigner.CreateToolStrips(CType(DataDynamics.ActiveReports.Design.DesignerToolStrips.Standard, DataDynamics.ActiveReports.Design.DesignerToolStrips))(0), 0)

            ' Y esto para permitir el uso del Cuadro de Herramientas
            uxDesigner.SuspendLayout()
            ' The detail boxes later bind by DataField to the header text, which FormateaDatos
            ' uses as the DataTable column name.
            uxDesigner.Report.DataSource = FormateaDatos(myDataGrid)

            ' The 0.5 header holds the title row at the top and the column headings, which the
            ' double-click handler places at Top 0.25.
            uxDesigner.Report.Sections("PageHeader1").Height = 0.5
            uxDesigner.Report.Sections("Detail1").Height = 0.25
            uxDesigner.Report.PageSettings.Orientation = ar.Document.PageOrientation.Portrait
            uxDesigner.Report.PrintWidth = 6.25

            myTextBoxTitulo.Text = uxtxtTitulo.Valor
            myTextBoxTitulo.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
            myTextBoxTitulo.Width = uxDesigner.Report.PrintWidth
            myTextBoxTitulo.Font = New System.Drawing.Font(myTextBoxTitulo.Font.FontFamily, 14, System.Drawing.FontStyle.Bold)

            ' The line runs along the bottom edge of the header, from X 0 to 20; X2 lies past both
            ' print widths, so the line spans the page in either orientation.
            myline.Y1 = uxDesigner.Report.Sections("PageHeader1").Height
            myline.X1 = 0
            myline.Y2 = uxDesigner.Report.Sections("PageHeader1").Height
            myline.X2 = 20

            myReportinfoPagina.FormatString = "Página {PageNumber} de {PageCount}"
            ' Right-aligns the page number by putting its left edge one control width inside the
            ' print width; the date gets the same placement below.
            myReportinfoPagina.Left = uxDesigner.Report.PrintWidth - myReportinfoPagina.Width

            myReportinfoFecha.FormatString = "{RunDateTime:dd/MM/yyyy}"
            myReportinfoFecha.Left = uxDesigner.Report.PrintWidth - myReportinfoFecha.Width

            ' Insertion order fixes the header indices: 0 title, 1 date, 2 line. The double-click,
            ' reset and title handlers index header controls by these positions.
            uxDesigner.Report.Sections("PageHeader1").Controls.Add(myTextBoxTitulo)
            uxDesigner.Report.Sections("PageHeader1").Controls.Add(myReportinfoFecha)
            uxDesigner.Report.Sections("PageHeader1").Controls.Add(myline)
            uxDesigner.Report.Sections("PageFooter1").Controls.Add(myReportinfoPagina)
            uxDesigner.Refresh()
            uxDesigner.ResumeLayout()

            ' From here on, any change to either section's controls in the designer runs the
            ' matching synchronisation handler.
            AddHandler uxDesigner.Report.Sections("PageHeader1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Cabecera
            AddHandler uxDesigner.Report.Sections("Detail1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Detalles

            bCargando = False

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the selected list item in or out of the report, then resizes the page. A black item
    ''' is added as a new header/detail pair to the right of the last pair; any other colour sends
    ''' it to the removal branch. ResetearCrystal also calls this directly with one item selected
    ''' and a Nothing event argument, which is never read here.
    ''' </summary>
    Private Sub uxlstAgrupamiento_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uxlstAgrupamiento.MouseDoubleClick
        Dim iAjuste As Double = 0
        Dim bAmpliar As Boolean = False
        Try
            ' Dejo de capturar los eventos de borrado de controles mientras se añade o quita una columna al detalle
            RemoveHandler uxDesigner.Report.Sections("PageHeader1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Cabecera
            RemoveHandler uxDesigner.Report.Sections("Detail1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Detalles

            ' Refresco el formulario report.
            If uxlstAgrupamiento.SelectedItems.Count > 0 Then
                ' Si el ITEM seleccionado no está en el DETALLES del INFORME lo añado, en caso contrario lo borro
                If uxlstAgrupamiento.SelectedItems(0).ForeColor = Color.Black Then
                    ' 20100427: Limitada la selección de 9 columnas como máximo
                    If mylstListIndices.Count < 9 Then
                        ' Salmon marks the item as present, so the next double-click on it takes
                        ' the removal branch.
                        uxlstAgrupamiento.SelectedItems(0).ForeColor = Color.Salmon
                        mylstListIndices.Add(CInt(uxlstAgrupamiento.SelectedItems(0).Tag))
                        ' Both new boxes are appended at the end of their sections, so Count - 1
                        ' refers to them in the lines below, lined up with the index just appended
                        ' to mylstListIndices.
                        uxDesigner.Report.Sections("Detail1").Controls.Add(New DataDynamics.ActiveReports.TextBox)
                        uxDesigner.Report.Sections("PageHeader1").Controls.Add(New DataDynamics.ActiveReports.TextBox)
                        CType(uxDesigner.Report.Sections("PageHeader1").Controls(uxDesigner.Report.Sections("PageHeader1").Controls.Count - 1), DataDynamics.ActiveReports.TextBox).Text = myDataGrid.Columns(CInt(uxlstAgrupamiento.SelectedItems(0).Tag)).HeaderText
                        CType(uxDesigner.Report.Sections("Detail1").Controls(uxDesigner.Report.Sections("Detail1").Controls.Count - 1), DataDynamics.ActiveReports.TextBox).Text = myDataGrid.Columns(CInt(uxlstAgrupamiento.SelectedItems(0).Tag)).HeaderText
                        If uxDesigner.Report.Sections("Detail1").Controls.Count > 1 Then
                            ' Runs only when a previous column exists: each new box starts where
                            ' the previous one ends. For example, a previous box at Left 1.0 with
                            ' Width 1.0 puts the new one at 2.0. The first column keeps the
                            ' default position; for it, header Count - 2 would be the fixed line
                            ' control.
                            uxDesigner.Report.Sections("PageHeader1").Controls(uxDesigner.Report.Sections("PageHeader1").Controls.Count - 1).Left = uxDesigner.Report.Sections("PageHeader1").Controls(uxDesigner.Report.Sections("PageHeader1").Controls.Count - 2).Left + uxDesigner.Report.Sections("PageHeader1").Controls(uxDesigner.Report.Sections("PageHeader1").Controls.Count - 2).Width
                            uxDesigner.Report.Sections("Detail1").Controls(uxDesigner.Report.Sections("Detail1").Controls.Count - 1).Left = uxDesigner.Report.Sections("Detail1").Controls(uxDesigner.Report.Sections("Detail1").Controls.Count - 2).Left + uxDesigner.Report.Sections("Detail1").Controls(uxDesigner.Report.Sections("Detail1").Controls.Count - 2).Width
                        End If
                        ' Binds to the DataTable column that FormateaDatos built from the same
                        ' header text.
                        uxDesigner.Report.Sections("Detail1").Controls(uxDesigner.Report.Sections("Detail1").Controls.Count - 1).DataField = myDataGrid.Columns(CInt(uxlstAgrupamiento.SelectedItems(0).Tag)).HeaderText
                        ' Value types other than String, Char or the literal "System.Data", such
                        ' as Integer or Decimal, are right-aligned in the detail; the heading box
                        ' keeps its default alignment.
                        If myDataGrid.Columns(CInt(uxlstAgrupamiento.SelectedItems(0).Tag)).ValueType.ToString <> "System.String" AndAlso myDataGrid.Columns(CInt(uxlstAgrupamiento.SelectedItems(0).Tag)).ValueType.ToString <> "System.Char" AndAlso myDataGrid.Columns(CInt(uxlstAgrupamiento.SelectedItems(0).Tag)).ValueType.ToString <> "System.Data" Then
                            CType(uxDesigner.Report.Sections("Detail1").Controls(uxDesigner.Report.Sections("Detail1").Controls.Count - 1), DataDynamics.ActiveReports.TextBox).Alignment = DataDynamics.ActiveReports.TextAlignment.Right
                        End If
                        ' Puts the heading in the lower half of the 0.5 header, under the title.
                        uxDesigner.Report.Sections("PageHeader1").Controls(uxDesigner.Report.Sections("PageHeader1").Controls.Count - 1).Top = 0.25
                        ActualizarCrystal()
                    End If
                Else
                    uxlstAgrupamiento.SelectedItems(0).ForeColor = Color.Black
                    ' Finds the column's position in mylstListIndices; that position is also its
                    ' detail control index and, offset by the three fixed header controls, its
                    ' header index. For example, the second column added sits at list position 1,
                    ' detail 1 and header 4.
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
            ' Clearing the selection keeps SelectedItems(0) meaningful on the next call, which
            ' ResetearCrystal relies on when it selects one item per call.
            uxlstAgrupamiento.SelectedItems.Clear()

            ' Reajustamos los anchos de todas las columnas para adecuarlas a la página correcta
            ' Primero miramos si el Ancho de las columnas total supera el ancho normal de caja utilizar el ancho más grande para las columnas
            For i As Integer = 0 To uxDesigner.Report.Sections("PageHeader1").Controls.Count - 1
                ' Only header TextBoxes other than the title are measured; the date and line are
                ' skipped by type. A heading whose text equals the title is skipped too.
                If uxDesigner.Report.Sections("PageHeader1").Controls(i).GetType().Name = "TextBox" Then
                    ' Sin contar la cabecera del informe
                    If CType(uxDesigner.Report.Sections("PageHeader1").Controls(i), DataDynamics.ActiveReports.TextBox).Text <> uxtxtTitulo.Valor Then
                        ' Any box whose right edge passes 6.25 forces landscape. For example, Left
                        ' 5.5 plus Width 1.0 gives 6.5, so the page becomes landscape with 9.65 of
                        ' print width; if every edge stays within 6.25 the page goes back to
                        ' portrait.
                        If uxDesigner.Report.Sections("PageHeader1").Controls(i).Left + uxDesigner.Report.Sections("PageHeader1").Controls(i).Width > 6.25 Then
                            bAmpliar = True
                            Exit For
                        End If
                    End If
                End If
            Next
            ' Calculamos en función del detalle puesto que tiene las columnas en sí ...
            If Not bAmpliar Then
                ' The detail boxes are checked as well, because the user may have widened or moved
                ' them in the designer apart from their headings.
                For i As Integer = 0 To uxDesigner.Report.Sections("Detail1").Controls.Count - 1
                    If uxDesigner.Report.Sections("Detail1").Controls(i).Left + uxDesigner.Report.Sections("Detail1").Controls(i).Width > 6.25 Then
                        bAmpliar = True
                        Exit For
                    End If
                Next
            End If
            ' Ampliará, por tanto, el ancho o no
            If bAmpliar Then uxDesigner.Report.PageSettings.Orientation = ar.Document.PageOrientation.Landscape : uxDesigner.Report.PrintWidth = 9.65 Else uxDesigner.Report.PageSettings.Orientation = ar.Document.PageOrientation.Portrait : uxDesigner.Report.PrintWidth = 6.25
            ' Cambiamos el ancho de la cabecera del obra y la posición del campo Página x de x
            If uxDesigner.Report.Sections("PageHeader1").Controls.Count >= 2 AndAlso CType(uxDesigner.Report.Sections("PageHeader1").Controls(0), DataDynamics.ActiveReports.TextBox).Text = uxtxtTitulo.Valor Then
                ' Stretches the title to the new print width, only while control 0 still holds the
                ' current title text.
                uxDesigner.Report.Sections("PageHeader1").Controls(0).Width = uxDesigner.Report.PrintWidth
            End If
            If uxDesigner.Report.Sections("PageHeader1").Controls.Count >= 2 AndAlso uxDesigner.Report.Sections("PageHeader1").Controls(1).GetType().Name = "ReportInfo" Then
                ' Moves the date to the right edge of the new width, using the page-number
                ' control's width for both right-aligned infos.
                uxDesigner.Report.Sections("PageHeader1").Controls(1).Left = uxDesigner.Report.PrintWidth - myReportinfoPagina.Width
            End If
            If uxDesigner.Report.Sections("PageFooter1").Controls.Count >= 1 AndAlso uxDesigner.Report.Sections("PageFooter1").Controls(0).GetType().Name = "ReportInfo" Then
                uxDesigner.Report.Sections("PageFooter1").Controls(0).Left = uxDesigner.Report.PrintWidth - myReportinfoPagina.Width
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        Finally
            ' Capturo los eventos de borrado de controles para cuando se añade o quita una columna al detalle
            AddHandler uxDesigner.Report.Sections("PageHeader1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Cabecera
            ' Reattached in Finally, so an error logged during the toggle still leaves the
            ' designer synchronisation running.
            AddHandler uxDesigner.Report.Sections("Detail1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Detalles
        End Try
    End Sub

#End Region

#Region " Procedimientos para gestionar el informe"

    ''' <summary>
    ''' Copies the visible grid columns into a new DataTable, naming each column by its header text
    ''' and typing it by the grid column's ValueType. Rows are created while the first visible
    ''' column is filled, so the later columns fill those same rows. Any exception, such as two
    ''' visible columns with the same header text or a Nothing grid, is logged and the partly built
    ''' table is returned.
    ''' </summary>
    Private Function FormateaDatos(ByVal source As DataGridView) As DataTable
        Dim myTabla As New DataTable
        Dim iColumn As Integer
        Dim iRow As Integer
        Dim iColumTMP As Integer
        Try
            ' Copio las columnas visibles con sus valores
            For iColumn = 0 To source.Columns.Count - 1
                If source.Columns(iColumn).Visible Then
                    myTabla.Columns.Add(source.Columns(iColumn).HeaderText, source.Columns(iColumn).ValueType)
                    iColumTMP = myTabla.Columns.Count - 1
                    For iRow = 0 To source.Rows.Count - 1
                        ' A row is added only when iRow reaches the current row count, which
                        ' happens only while the first visible column is filled.
                        If iRow = myTabla.Rows.Count Then
                            myTabla.Rows.Add(myTabla.NewRow)
                        End If
                        ' iColumTMP is the table's column index, which differs from the grid index
                        ' iColumn whenever hidden columns come before it.
                        myTabla.Rows(iRow).Item(iColumTMP) = source.Rows(iRow).Cells(iColumn).Value
                    Next
                End If
            Next
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try

        Return myTabla
    End Function

    ''' <summary>
    ''' Redraws the designer after a layout or data change; errors are logged rather than raised.
    ''' </summary>
    Private Sub ActualizarCrystal()
        Try
            uxDesigner.Refresh()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Has an event-handler signature so it can be attached to a grid event. When the refresh box
    ''' is ticked, the sender becomes the current grid and its data is copied again. The report
    ''' boxes keep their DataField values, so they bind only where the new header texts match. A
    ''' sender that is not a DataGridView makes the cast fail, and the error is logged.
    ''' </summary>
    Public Sub ActualizarCrystal(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If uxchkRefrescar.Checked Then
                myDataGrid = CType(sender, DataGridView)
                uxDesigner.Report.DataSource = FormateaDatos(myDataGrid)
                ActualizarCrystal()
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the report columns from scratch when the refresh box is ticked and the sender grid
    ''' has a data source. It empties the list and the index list, strips every column box, lists up
    ''' to nine visible columns and adds each one through the double-click handler.
    ''' </summary>
    Public Sub ResetearCrystal(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If uxchkRefrescar.Checked AndAlso Not (CType(sender, DataGridView).DataSource Is Nothing) Then
                ' ListView.Clear removes both items and column headers; the items are rebuilt
                ' below.
                uxlstAgrupamiento.Clear()
                mylstListIndices.Clear()
                ' Quitamos las columnas del informe, dejando los tres controles fijos de la cabecera
                RemoveHandler uxDesigner.Report.Sections("PageHeader1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Cabecera
                RemoveHandler uxDesigner.Report.Sections("Detail1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Detalles
                ' Detail1 is emptied completely and the header only beyond index 2, which keeps
                ' the title, date and line; the handlers are off meanwhile, so each removal does
                ' not trigger them.
                While uxDesigner.Report.Sections("Detail1").Controls.Count > 0
                    uxDesigner.Report.Sections("Detail1").Controls.RemoveAt(0)
                End While
                While uxDesigner.Report.Sections("PageHeader1").Controls.Count > 3
                    uxDesigner.Report.Sections("PageHeader1").Controls.RemoveAt(3)
                End While
                AddHandler uxDesigner.Report.Sections("PageHeader1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Cabecera
                AddHandler uxDesigner.Report.Sections("Detail1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Detalles
                ' myDataGrid here is still the grid held before this call; sender becomes
                ' myDataGrid only after the columns are added.
                If Not myDataGrid Is Nothing Then
                    For Each myColumn As DataGridViewColumn In myDataGrid.Columns
                        ' The nine-item cap matches the nine-column limit of the double-click
                        ' handler, so every listed column can be added.
                        If myColumn.Visible AndAlso uxlstAgrupamiento.Items.Count < 9 Then
                            uxlstAgrupamiento.Items.Add(myColumn.HeaderText)
                            uxlstAgrupamiento.Items(uxlstAgrupamiento.Items.Count - 1).ForeColor = Color.Black
                            uxlstAgrupamiento.Items(uxlstAgrupamiento.Items.Count - 1).Tag = myColumn.Index
                        End If
                    Next
                    ' Añadimos cada columna listada al informe igual que con un doble clic, que la marca en Salmon y la registra
                    For Each myItem As ListViewItem In uxlstAgrupamiento.Items
                        ' Selecting one item at a time works because the double-click handler
                        ' reads SelectedItems(0) and clears the selection before returning; each
                        ' black item is added and turns salmon.
                        myItem.Selected = True
                        uxlstAgrupamiento_MouseDoubleClick(uxlstAgrupamiento, Nothing)
                    Next
                End If
                ' The data source is not rebuilt here; only the grid reference and the designer
                ' view are updated.
                myDataGrid = CType(sender, DataGridView)
                ActualizarCrystal()
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the edited title into header control 0, the title box added first in Load; skipped
    ''' while the form is loading.
    ''' </summary>
    Private Sub uxtxtTitulo_LostFocusTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxtxtTitulo.LostFocusTextBox
        Try
            If Not bCargando Then CType(uxDesigner.Report.Sections("PageHeader1").Controls(0), DataDynamics.ActiveReports.TextBox).Text = uxtxtTitulo.Valor
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ' Se usan en el caso en que se borre o inserte un control desde el diseñador
    Private Sub uxDesigner_ControlRemoved_Cabecera(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs when the header's controls change. It looks for a detail TextBox whose text no
        ' header TextBox (title excluded) shares, removes the first such box, and returns its
        ' column to the list in black, dropping it from mylstListIndices. The pairing relies on
        ' header and detail boxes holding the same text, as set by the double-click handler.
        Dim blnEncontrado As Boolean
        Dim strHeaderText As String = ""
        Try
            ' Detaches the detail handler so that removing a detail box here does not start the
            ' reverse check; Finally reattaches it.
            RemoveHandler uxDesigner.Report.Sections("Detail1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Detalles
            For i As Integer = 0 To uxDesigner.Report.Sections("Detail1").Controls.Count - 1
                ' Detail controls that are not TextBoxes count as matched and are never removed.
                blnEncontrado = Not TypeOf uxDesigner.Report.Sections("Detail1").Controls(i) Is DataDynamics.ActiveReports.TextBox
                For j As Integer = 0 To uxDesigner.Report.Sections("PageHeader1").Controls.Count - 1
                    If Not blnEncontrado AndAlso uxDesigner.Report.Sections("PageHeader1").Controls(j).GetType().Name = "TextBox" AndAlso CType(uxDesigner.Report.Sections("PageHeader1").Controls(j), DataDynamics.ActiveReports.TextBox).Text <> uxtxtTitulo.Valor Then
                        If CType(uxDesigner.Report.Sections("Detail1").Controls(i), DataDynamics.ActiveReports.TextBox).Text = CType(uxDesigner.Report.Sections("PageHeader1").Controls(j), DataDynamics.ActiveReports.TextBox).Text Then
                            blnEncontrado = True
                            Exit For
                        End If
                    End If
                Next
                ' Only one orphan is removed per event, and Exit For stops the loop before it
                ' indexes past the shrunk collection.
                If Not blnEncontrado Then
                    strHeaderText = CType(uxDesigner.Report.Sections("Detail1").Controls(i), DataDynamics.ActiveReports.TextBox).Text
                    uxDesigner.Report.Sections("Detail1").Controls.RemoveAt(i)
                    Exit For
                End If
            Next
            ' An empty text means nothing was removed, so the list and index list stay as they
            ' are. Matching is by item text, so only the first item with that header text is
            ' reset.
            If strHeaderText <> "" Then
                For i As Integer = 0 To uxlstAgrupamiento.Items.Count - 1
                    If uxlstAgrupamiento.Items(i).Text = strHeaderText Then
                        uxlstAgrupamiento.Items(i).ForeColor = Color.Black
                        For j As Integer = 0 To mylstListIndices.Count - 1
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
    ''' Mirrors the header handler: for each header TextBox other than the title, it looks for a
    ''' detail TextBox with the same text. The first heading without a match is removed and its
    ''' column returned to the list. The date, line and other controls that are not TextBoxes are
    ''' ignored.
    ''' </summary>
    Private Sub uxDesigner_ControlRemoved_Detalles(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim blnEncontrado As Boolean
        Dim strHeaderText As String = ""
        Try
            ' Detaches the header handler so the heading removal below does not trigger it;
            ' Finally reattaches it.
            RemoveHandler uxDesigner.Report.Sections("PageHeader1").Controls.Changed, AddressOf uxDesigner_ControlRemoved_Cabecera
            For i As Integer = 0 To uxDesigner.Report.Sections("PageHeader1").Controls.Count - 1
                If uxDesigner.Report.Sections("PageHeader1").Controls(i).GetType().Name = "TextBox" AndAlso CType(uxDesigner.Report.Sections("PageHeader1").Controls(i), DataDynamics.ActiveReports.TextBox).Text <> uxtxtTitulo.Valor Then
                    blnEncontrado = False
                    For j As Integer = 0 To uxDesigner.Report.Sections("Detail1").Controls.Count - 1
                        If TypeOf uxDesigner.Report.Sections("Detail1").Controls(j) Is DataDynamics.ActiveReports.TextBox AndAlso CType(uxDesigner.Report.Sections("PageHeader1").Controls(i), DataDynamics.ActiveReports.TextBox).Text = CType(uxDesigner.Report.Sections("Detail1").Controls(j), DataDynamics.ActiveReports.TextBox).Text Then
                            blnEncontrado = True
                            Exit For
                        End If
                    Next
                    ' One heading is removed per event; Exit For stops before the loop reads past
                    ' the removed index.
                    If Not blnEncontrado Then
                        strHeaderText = CType(uxDesigner.Report.Sections("PageHeader1").Controls(i), DataDynamics.ActiveReports.TextBox).Text
                        uxDesigner.Report.Sections("PageHeader1").Controls.RemoveAt(i)
                        Exit For
                    End If
                End If
            Next
            If strHeaderText <> "" Then
                For i As Integer = 0 To uxlstAgrupamiento.Items.Count - 1
                    If uxlstAgrupamiento.Items(i).Text = strHeaderText Then
                        uxlstAgrupamiento.Items(i).ForeColor = Color.Black
                        For j As Integer = 0 To mylstListIndices.Count - 1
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

    ''' <summary>
    ''' Asks for a name, serialises the current layout to XML bytes and stores it with the
    ''' originating form name through a stored procedure, then closes the form. An empty name, which
    ''' InputBox also returns on Cancel, saves nothing and keeps the form open. Errors here are not
    ''' caught.
    ''' </summary>
    Private Sub Guardar(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripButtonGuardar.Click
        Dim gestor As Comun.Datos.GestorParametros
        Dim strNombre As String

        ' Tenemos que pedir un texto que sea el nombre del informe
        strNombre = InputBox("¿Con qué nombre desea guardar el informe?", "Guardar informe")
        If strNombre <> "" Then
            gestor = New Comun.Datos.GestorParametros
            ' Convertimos el informe a un array de bytes
            Dim stream2 As New System.IO.MemoryStream
            ' With a Nothing encoding, XmlTextWriter writes UTF-8.
            Dim writer As New System.Xml.XmlTextWriter(stream2, Nothing)
            uxDesigner.Report.SaveLayout(writer)
            ' Closing the writer flushes the XML; MemoryStream.ToArray still returns the bytes
            ' after the stream is closed.
            writer.Close()
            ' Llamamos al procedimiento de grabación
            gestor.Add("@IdInformeGenerado", 0, System.Data.ParameterDirection.Output)
            gestor.Add("@Nombre", strNombre)
            gestor.Add("@Formulario", NombreFormularioProcedencia)
            gestor.Add("@IdTipoInforme", 1)
            gestor.Add("@Informe", stream2.ToArray)
            Comun.Datos.Execute("up_InformesGenerados_Insert", gestor)
            MsgBox("El informe se ha guardado con éxito.", MsgBoxStyle.Information, "Guardar informe.")
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes without saving only after Yes is chosen; No leaves the form open.
    ''' </summary>
    Private Sub Salir(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripButtonSalir.Click
        If MsgBox("¿Seguro que desea salir sin guardar?.", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Salir sin guardar.") = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

#End Region
End Class
