' Stands in for ActiveReports (DataDynamics.ActiveReports.*), which can't be had here. A plain
' renderer: a report holds sections of text boxes, lines and page infos; its layout is saved and
' loaded as XML; Run fills one line per data row from the detail boxes' DataField; PdfExport writes
' those lines as a real PDF (iTextSharp). The designer and viewer are empty panels; printing does nothing.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml

Namespace DataDynamics.ActiveReports

    Public Enum TextAlignment
        Left = 0
        Right = 1
        Center = 2
    End Enum

    Public Class ARControl
        Public Property Name As String = String.Empty
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single = 1.0F
        Public Property Height As Single = 0.2F
        Public Property Tag As Object
        Public Property DataField As String = String.Empty
    End Class

    Public Class TextBox
        Inherits ARControl
        Public Property Text As String = String.Empty
        Public Property Alignment As TextAlignment = TextAlignment.Left
        Public Property Font As System.Drawing.Font = New System.Drawing.Font("Arial", 10.0F)
    End Class

    Public Class Line
        Inherits ARControl
        Public Property X1 As Single
        Public Property X2 As Single
        Public Property Y1 As Single
        Public Property Y2 As Single
    End Class

    Public Class ReportInfo
        Inherits ARControl
        Public Property FormatString As String = String.Empty
    End Class

    Public Class ControlCollection
        Inherits System.Collections.ObjectModel.Collection(Of ARControl)

        Public Event Changed As EventHandler

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ARControl)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class Section
        Public Property Name As String = String.Empty
        Public Property Height As Single = 0.25F
        Public ReadOnly Property Controls As New ControlCollection
    End Class

    Public Class SectionCollection
        Inherits System.Collections.ObjectModel.Collection(Of Section)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Section
            Get
                For Each s As Section In Me
                    If String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase) Then Return s
                Next
                Return Nothing
            End Get
        End Property
    End Class

    Public Class Parameter
        Public Property Key As String = String.Empty
        Public Property Value As Object
    End Class

    Public Class ParameterCollection
        Inherits System.Collections.ObjectModel.Collection(Of Parameter)

        Default Public Overloads ReadOnly Property Item(ByVal key As String) As Parameter
            Get
                For Each p As Parameter In Me
                    If String.Equals(p.Key, key, StringComparison.OrdinalIgnoreCase) Then Return p
                Next
                Dim nuevo As New Parameter With {.Key = key}
                Add(nuevo)
                Return nuevo
            End Get
        End Property
    End Class

    Public Class PageSettings
        Public Property Orientation As DataDynamics.ActiveReports.Document.PageOrientation
    End Class

    Public Class ActiveReport
        Public ReadOnly Property Sections As New SectionCollection
        Public ReadOnly Property Parameters As New ParameterCollection
        Public ReadOnly Property PageSettings As New PageSettings
        Public Property PrintWidth As Single = 6.5F
        Public Property DataSource As Object
        Public Property ShowParameterUI As Boolean = True
        Public Property Document As New DataDynamics.ActiveReports.Document.Document("ARNet Document")

        Friend Sub CrearSecciones()
            Sections.Clear()
            For Each nombre As String In {"PageHeader1", "Detail1", "PageFooter1"}
                Sections.Add(New Section With {.Name = nombre})
            Next
        End Sub

        ''' <summary>Reads a layout written by SaveLayout: sections with their controls, and the data source.</summary>
        Public Sub LoadLayout(ByVal reader As XmlReader)
            Dim xml As New XmlDocument()
            xml.Load(reader)
            reader.Close()
            Sections.Clear()
            Dim raiz As XmlElement = xml.DocumentElement
            If raiz.HasAttribute("PrintWidth") Then PrintWidth = Single.Parse(raiz.GetAttribute("PrintWidth"), Globalization.CultureInfo.InvariantCulture)
            For Each nodo As XmlElement In raiz.GetElementsByTagName("Section")
                Dim seccion As New Section With {.Name = nodo.GetAttribute("Name")}
                If nodo.HasAttribute("Height") Then seccion.Height = Single.Parse(nodo.GetAttribute("Height"), Globalization.CultureInfo.InvariantCulture)
                ' Only Line, ReportInfo and text-box elements are told apart, and only Name, Left,
                ' Width, Text, DataField and FormatString are read back. Top, Height, font,
                ' alignment and line ends keep their defaults, whereas a layout loaded in
                ' ActiveReports keeps the positions and sizes it was saved with.
                For Each c As XmlElement In nodo.ChildNodes.OfType(Of XmlElement)()
                    Dim control As ARControl
                    Select Case c.LocalName
                        Case "Line" : control = New Line
                        Case "ReportInfo" : control = New ReportInfo With {.FormatString = c.GetAttribute("FormatString")}
                        Case Else : control = New TextBox With {.Text = c.GetAttribute("Text"), .DataField = c.GetAttribute("DataField")}
                    End Select
                    control.Name = c.GetAttribute("Name")
                    If c.HasAttribute("Left") Then control.Left = Single.Parse(c.GetAttribute("Left"), Globalization.CultureInfo.InvariantCulture)
                    If c.HasAttribute("Width") Then control.Width = Single.Parse(c.GetAttribute("Width"), Globalization.CultureInfo.InvariantCulture)
                    seccion.Controls.Add(control)
                Next
                Sections.Add(seccion)
            Next
            If Sections.Count = 0 Then CrearSecciones()
            Dim origen As New DataDynamics.ActiveReports.DataSources.SqlDBDataSource
            For Each nodo As XmlElement In raiz.GetElementsByTagName("DataSource")
                origen.ConnectionString = nodo.GetAttribute("ConnectionString")
                origen.SQL = nodo.GetAttribute("SQL")
            Next
            DataSource = origen
        End Sub

        ''' <summary>
        ''' For each control, only Name, Left, Width and, by type, Text and DataField or
        ''' FormatString are written. Top, Height, font and line coordinates are lost on a save and
        ''' reload, unlike ActiveReports layouts, which keep them.
        ''' </summary>
        Public Sub SaveLayout(ByVal writer As XmlWriter)
            writer.WriteStartElement("ActiveReportsLayout")
            writer.WriteAttributeString("PrintWidth", PrintWidth.ToString(Globalization.CultureInfo.InvariantCulture))
            Dim origen = TryCast(DataSource, DataDynamics.ActiveReports.DataSources.SqlDBDataSource)
            If origen IsNot Nothing Then
                writer.WriteStartElement("DataSource")
                writer.WriteAttributeString("ConnectionString", origen.ConnectionString)
                writer.WriteAttributeString("SQL", origen.SQL)
                writer.WriteEndElement()
            End If
            For Each seccion As Section In Sections
                writer.WriteStartElement("Section")
                writer.WriteAttributeString("Name", seccion.Name)
                writer.WriteAttributeString("Height", seccion.Height.ToString(Globalization.CultureInfo.InvariantCulture))
                For Each control As ARControl In seccion.Controls
                    writer.WriteStartElement(control.GetType().Name)
                    writer.WriteAttributeString("Name", control.Name)
                    writer.WriteAttributeString("Left", control.Left.ToString(Globalization.CultureInfo.InvariantCulture))
                    writer.WriteAttributeString("Width", control.Width.ToString(Globalization.CultureInfo.InvariantCulture))
                    If TypeOf control Is TextBox Then
                        writer.WriteAttributeString("Text", CType(control, TextBox).Text)
                        writer.WriteAttributeString("DataField", CType(control, TextBox).DataField)
                    ElseIf TypeOf control Is ReportInfo Then
                        writer.WriteAttributeString("FormatString", CType(control, ReportInfo).FormatString)
                    End If
                    writer.WriteEndElement()
                Next
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
            writer.Close()
        End Sub

        ''' <summary>Fills the document: the header texts, then one line per data row from the detail boxes.</summary>
        Public Sub Run()
            Dim lineas As New List(Of String)
            ' Only text boxes of PageHeader1 and Detail1 are used. The footer, lines and
            ' ReportInfo page numbers are never drawn, and controls are not placed by Left or
            ' Width, where ActiveReports lays each control out by position and breaks pages as the
            ' data grows.
            Dim cabecera = If(Sections("PageHeader1"), New Section)
            lineas.Add(String.Join(" | ", cabecera.Controls.OfType(Of TextBox)().Select(Function(t) t.Text)))
            Dim tabla As DataTable = CogerDatos()
            Dim detalle = If(Sections("Detail1"), New Section)
            If tabla IsNot Nothing Then
                For Each fila As DataRow In tabla.Rows
                    lineas.Add(String.Join(" | ", detalle.Controls.OfType(Of TextBox)().Select(
                        Function(t) If(t.DataField <> String.Empty AndAlso tabla.Columns.Contains(t.DataField), Convert.ToString(fila(t.DataField)), t.Text))))
                Next
            End If
            Document.Lineas = lineas
            Document.Pages.Clear()
            Document.Pages.Add(lineas)
        End Sub

        Private Function CogerDatos() As DataTable
            If TypeOf DataSource Is DataTable Then Return CType(DataSource, DataTable)
            If TypeOf DataSource Is DataSet AndAlso CType(DataSource, DataSet).Tables.Count > 0 Then Return CType(DataSource, DataSet).Tables(0)
            Dim origen = TryCast(DataSource, DataDynamics.ActiveReports.DataSources.SqlDBDataSource)
            If origen Is Nothing OrElse String.IsNullOrEmpty(origen.SQL) Then Return Nothing
            Dim sql As String = origen.SQL
            ' Only the plain form <%Key%> is replaced, with the value's text put straight into the
            ' SQL, so a placeholder carrying prompt text after a bar stays as it is.
            ' ShowParameterUI is never read, so no parameter prompt appears, unlike ActiveReports,
            ' which asks for parameter values when that flag is set.
            For Each p As Parameter In Parameters
                sql = sql.Replace("<%" & p.Key & "%>", Convert.ToString(p.Value))
            Next
            Dim tabla As New DataTable
            Using da As New SqlDataAdapter(sql, origen.ConnectionString)
                da.Fill(tabla)
            End Using
            Return tabla
        End Function
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.DataSources

    Public Class SqlDBDataSource
        Public Property ConnectionString As String = String.Empty
        Public Property SQL As String = String.Empty
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Document

    Public Enum PageOrientation
        [Default] = 0
        Portrait = 1
        Landscape = 2
    End Enum

    Public Class PrinterSettings
        Public Property Copies As Short = 1
        Public Property Collate As Boolean
    End Class

    Public Class Printer
        Public Property PrinterName As String = String.Empty
        Public ReadOnly Property PrinterSettings As New PrinterSettings
    End Class

    Public Class Document
        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
        Public Property Name As String
        Public ReadOnly Property Printer As New Printer
        Friend Property Lineas As New List(Of String)
        ''' <summary>The pages that Run made: here one page, holding all the lines.</summary>
        Public ReadOnly Property Pages As New List(Of List(Of String))

        ''' <summary>There is no printer driver here: printing does nothing.</summary>
        Public Sub Print(ByVal showPrintDialog As Boolean, ByVal showProgressDialog As Boolean)
        End Sub
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Export.Pdf

    Public Class PdfExportOptions
        Public Property Application As String = String.Empty
        Public Property CenterWindow As Boolean
    End Class

    Public Class PdfExport
        Inherits System.ComponentModel.Component
        Public ReadOnly Property Options As New PdfExportOptions

        ''' <summary>
        ''' Options is never read here, so Application and CenterWindow have no effect on the
        ''' written file.
        ''' </summary>
        Public Sub Export(ByVal document As DataDynamics.ActiveReports.Document.Document, ByVal filePath As String)
            Dim carpeta As String = Path.GetDirectoryName(filePath)
            If carpeta <> String.Empty Then Directory.CreateDirectory(carpeta)
            Using fs As New FileStream(filePath, FileMode.Create)
                Dim pdf As New iTextSharp.text.Document()
                iTextSharp.text.pdf.PdfWriter.GetInstance(pdf, fs)
                pdf.Open()
                pdf.Add(New iTextSharp.text.Paragraph(document.Name))
                For Each linea As String In document.Lineas
                    pdf.Add(New iTextSharp.text.Paragraph(linea))
                Next
                pdf.Close()
            End Using
        End Sub
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Design

    Public Enum DesignerToolStrips
        Menu = 0
        Edit = 1
        Undo = 2
        Zoom = 3
        Layout = 4
        Formatting = 5
        Standard = 6
        Report = 7
    End Enum

    Public Enum LayoutChangeType
        SectionChange = 0
        ControlAdd = 1
        ControlDelete = 2
        ControlMove = 3
    End Enum

    Public Class LayoutChangedArgs
        Inherits EventArgs
        Public Property Type As LayoutChangeType
    End Class

    Public Delegate Sub LayoutChangedEventHandler(ByVal sender As Object, ByVal e As LayoutChangedArgs)

    Public Class Images
        Public Shared ReadOnly Property Save As System.Drawing.Image
            Get
                ' A new blank 16 by 16 bitmap on each read, not the designer's save icon.
                Return New System.Drawing.Bitmap(16, 16)
            End Get
        End Property
    End Class

    Public Class SelectionCollection
        Inherits List(Of Object)
    End Class

    ''' <summary>An empty designer surface that holds the report being edited, a new one from the start.</summary>
    Public Class Designer
        Inherits System.Windows.Forms.UserControl

        Private myReport As DataDynamics.ActiveReports.ActiveReport

        Public Sub New()
            NewReport()
        End Sub

        Public Event SelectionChanged As EventHandler
        Public Event LayoutChanged As LayoutChangedEventHandler

        Public Property Report As DataDynamics.ActiveReports.ActiveReport
            Get
                Return myReport
            End Get
            Set(ByVal value As DataDynamics.ActiveReports.ActiveReport)
                myReport = value
                ' LayoutChanged is raised only when Report is replaced. Nothing on this surface
                ' edits the report, so IsDirty and Selection never change by themselves.
                RaiseEvent LayoutChanged(Me, New LayoutChangedArgs With {.Type = LayoutChangeType.SectionChange})
            End Set
        End Property

        Public Property Toolbox As DataDynamics.ActiveReports.Design.Toolbox.Toolbox
        Public Property ToolBoxItem As Object
        Public Property PropertyGrid As System.Windows.Forms.PropertyGrid
        Public Property EnablePreview As Boolean = True
        Public Property EnableScripting As Boolean
        Public Property IsDirty As Boolean
        Public Property LockControls As Boolean
        Public Property ReportTabsVisible As Boolean = True
        Public Property ShowDataSourceIcon As Boolean
        Public ReadOnly Property Selection As New SelectionCollection

        Public Sub NewReport()
            Dim nuevo As New DataDynamics.ActiveReports.ActiveReport
            nuevo.CrearSecciones()
            Report = nuevo
        End Sub

        Public Function CreateToolStrips(ByVal ParamArray toolStrips As DesignerToolStrips()) As System.Windows.Forms.ToolStrip()
            ' The strips come back empty, carrying only the enum name, whereas the ActiveReports
            ' designer fills them with its buttons.
            Return Array.ConvertAll(toolStrips, Function(t) New System.Windows.Forms.ToolStrip With {.Name = t.ToString()})
        End Function
    End Class

    Public Class ReportExplorer
        Inherits System.Windows.Forms.UserControl
        Public Property ReportDesigner As Designer
        Public Property ModifyParameters As Boolean = True
        Public Property ParametersVisible As Boolean = True
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Design.Toolbox

    Public Class Toolbox
        Inherits System.Windows.Forms.UserControl
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Viewer

    Public Enum DisplayUnits
        Classic = 0
        Metric = 1
    End Enum

    Public Enum ViewType
        Normal = 0
        Multipage = 1
        Continuous = 2
    End Enum

    Public Class ReportViewer
        Public Property CurrentPage As Integer
        Public Property DisplayUnits As DisplayUnits
        Public Property MultiplePageCols As Integer
        Public Property MultiplePageRows As Integer
        Public Property RulerVisible As Boolean
        Public Property ViewType As ViewType
    End Class

    Public Class TableOfContents
        Public Property Text As String = String.Empty
        Public Property Width As Integer
    End Class

    ''' <summary>A viewer with nothing to render: it lists the lines of the document it was given.</summary>
    Public Class Viewer
        Inherits System.Windows.Forms.UserControl

        Private myDocument As DataDynamics.ActiveReports.Document.Document
        Private ReadOnly myLista As New System.Windows.Forms.ListBox With {.Dock = System.Windows.Forms.DockStyle.Fill}

        Public Sub New()
            Controls.Add(myLista)
        End Sub

        Public Property Document As DataDynamics.ActiveReports.Document.Document
            Get
                Return myDocument
            End Get
            Set(ByVal value As DataDynamics.ActiveReports.Document.Document)
                myDocument = value
                myLista.Items.Clear()
                If value IsNot Nothing Then myLista.Items.AddRange(value.Lineas.ToArray())
            End Set
        End Property

        Public ReadOnly Property ReportViewer As New ReportViewer
        Public ReadOnly Property TableOfContents As New TableOfContents
        Public Property TabTitleLength As Integer
        Public ReadOnly Property Toolbar As New System.Windows.Forms.ToolStrip
    End Class

End Namespace
