' Stands in for Crystal Reports (CrystalDecisions.CrystalReports.Engine, .Shared, .ReportSource,
' .Windows.Forms), which can't be had here. A plain renderer: a report keeps its path, logon,
' selection formula, parameters and data source, and its content is its title (parameter
' "titulo", else its name), its other parameters and the rows of the data source's first table.
' A column named like a parameter is headed by that parameter's value, and then only such
' columns are shown, sorted in their order (the grouping of the program's dynamic reports).
' The viewer shows that content, and its Exportar button, like ExportToDisk, writes it to a real
' PDF (iTextSharp); printing does nothing.
' A report file is this program's own plain text: its lines "Provider=..." (the connection's
' provider) and its query, from the line that starts with SELECT to the end. Such a report's rows
' are those of its query that its selection formula picks, read when it is shown or exported over
' the connection it was pointed at (SetConnection, SetDatabaseLogon) and kept until Refresh.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions

Namespace CrystalDecisions.Shared

    Public Enum OpenReportMethod
        OpenReportByDefault = 0
        OpenReportByTempCopy = 1
    End Enum

    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport = 1
        RichText = 2
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
    End Enum

    Public Enum ParameterValueKind
        NumberParameter = 0
        CurrencyParameter = 1
        BooleanParameter = 2
        DateParameter = 3
        StringParameter = 4
        DateTimeParameter = 5
        TimeParameter = 6
    End Enum

    ''' <summary>
    ''' Empty here; in Crystal Reports this class carries the export format, the destination and
    ''' their options.
    ''' </summary>
    Public Class ExportOptions
    End Class

    Public Class RequestContext
    End Class

    Public Class NameValuePair2
        Public Sub New(ByVal name As Object, ByVal value As Object)
            Me.Name = name
            Me.Value = value
        End Sub
        Public Property Name As Object
        Public Property Value As Object
    End Class

    Public Interface IParameterField
        Property Name As String
    End Interface

    Public Class ParameterDiscreteValue
        Public Property Value As Object
    End Class

    Public Class ParameterValues
        Inherits List(Of Object)
    End Class

    Public Class ParameterField
        Implements IParameterField
        Public Property Name As String Implements IParameterField.Name
        Public Property ReportName As String = String.Empty
        Public Property PromptText As String = String.Empty
        Public Property ParameterValueType As ParameterValueKind = ParameterValueKind.StringParameter
        Public ReadOnly Property CurrentValues As New ParameterValues
    End Class

    Public Class ParameterFields
        Inherits List(Of ParameterField)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As ParameterField
            Get
                Return Find(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

End Namespace

Namespace CrystalDecisions.ReportSource

    Public Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromMinutes(10)
    End Class

    Public Interface ICachedReport
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String
    End Interface

End Namespace

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class NameValuePairs2
        Inherits List(Of CrystalDecisions.Shared.NameValuePair2)
        Public ReadOnly Property Collection As NameValuePairs2
            Get
                Return Me
            End Get
        End Property
    End Class

    ''' <summary>The connection of a report: the server, database and logon it was pointed at.</summary>
    Public Class IConnectionInfo
        Public Property Attributes As New NameValuePairs2
        Public Property ServerName As String = String.Empty
        Public Property DatabaseName As String = String.Empty
        Public Property UserID As String = String.Empty
        Public Property Password As String = String.Empty
        Public Property IntegratedSecurity As Boolean

        Public Sub SetConnection(ByVal server As String, ByVal database As String, ByVal integratedSecurity As Boolean)
            ServerName = server
            DatabaseName = database
            Me.IntegratedSecurity = integratedSecurity
        End Sub

        Public Sub SetLogon(ByVal user As String, ByVal password As String)
            UserID = user
            Me.Password = password
        End Sub
    End Class

    Public Class DataSourceConnections
        Inherits List(Of IConnectionInfo)
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String = String.Empty
    End Class

    Public Class Section
        Public Property Name As String
        Public Property Height As Integer
    End Class

    Public Class Sections
        Inherits List(Of Section)
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New Sections
    End Class

    Public Class DataDefinition
        Private ReadOnly myReport As ReportDocument
        Friend Sub New(ByVal report As ReportDocument)
            myReport = report
        End Sub
        Public ReadOnly Property ParameterFields As CrystalDecisions.Shared.ParameterFields
            Get
                ' This returns the report's own ParameterFields list. In Crystal Reports, this
                ' property is a ParameterFieldDefinitions collection instead.
                Return myReport.ParameterFields
            End Get
        End Property
    End Class

    Public Class Subreports
        Inherits List(Of ReportDocument)
    End Class

    Public Class ReportDocument
        Inherits Component

        Private ReadOnly myParametros As New CrystalDecisions.Shared.ParameterFields
        Private ReadOnly myConexiones As New DataSourceConnections
        Private myDatos As Object
        Private myConsulta As String = String.Empty

        Public Sub New()
            Dim conexion As New IConnectionInfo
            conexion.Attributes.Add(New CrystalDecisions.Shared.NameValuePair2("Server", String.Empty))
            conexion.Attributes.Add(New CrystalDecisions.Shared.NameValuePair2("Database", String.Empty))
            conexion.Attributes.Add(New CrystalDecisions.Shared.NameValuePair2("Provider", String.Empty))
            myConexiones.Add(conexion)
        End Sub

        Public Property FileName As String = String.Empty
        Public Property RecordSelectionFormula As String = String.Empty
        Public ReadOnly Property PrintOptions As New PrintOptions
        Public ReadOnly Property Subreports As New Subreports
        Public ReadOnly Property ReportDefinition As New ReportDefinition

        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                Return New DataDefinition(Me)
            End Get
        End Property

        Public ReadOnly Property DataSourceConnections As DataSourceConnections
            Get
                Return myConexiones
            End Get
        End Property

        Public ReadOnly Property ParameterFields As CrystalDecisions.Shared.ParameterFields
            Get
                Return myParametros
            End Get
        End Property

        ''' <summary>Keeps the path, and the provider and query that the file holds.</summary>
        Public Overridable Sub Load(ByVal filename As String, ByVal openMethod As CrystalDecisions.Shared.OpenReportMethod)
            ' A missing file raises FileNotFoundException here, while Crystal Reports reports a
            ' failed load with its LoadSaveReportException. openMethod is ignored, so the file is
            ' always read in place rather than through a temporary copy.
            If Not File.Exists(filename) Then Throw New FileNotFoundException("No se encuentra el informe.", filename)
            Me.FileName = filename
            Dim lineas As String() = File.ReadAllLines(filename)
            Dim inicio As Integer = Array.FindIndex(lineas, Function(l) l.TrimStart().StartsWith("SELECT ", StringComparison.OrdinalIgnoreCase))
            For Each linea As String In If(inicio < 0, lineas, lineas.Take(inicio))
                If linea.StartsWith("Provider=") Then myConexiones(0).Attributes(2).Value = linea.Substring("Provider=".Length)
            Next
            If inicio >= 0 Then myConsulta = String.Join(vbLf, lineas.Skip(inicio))
        End Sub

        Public Sub Load(ByVal filename As String)
            Load(filename, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)
        End Sub

        Public Sub SetDatabaseLogon(ByVal user As String, ByVal password As String)
            For Each conexion As IConnectionInfo In myConexiones
                conexion.SetLogon(user, password)
            Next
        End Sub

        Public Sub SetDataSource(ByVal dataSource As Object)
            myDatos = dataSource
        End Sub

        Public Sub SetParameterValue(ByVal name As String, ByVal value As Object)
            ' Here, a name the report does not have is added as a new parameter. Crystal Reports
            ' throws an exception for an unknown parameter name.
            Dim parametro As CrystalDecisions.Shared.ParameterField = myParametros(name)
            If parametro Is Nothing Then
                parametro = New CrystalDecisions.Shared.ParameterField With {.Name = name}
                myParametros.Add(parametro)
            End If
            parametro.CurrentValues.Clear()
            parametro.CurrentValues.Add(New CrystalDecisions.Shared.ParameterDiscreteValue With {.Value = value})
        End Sub

        ''' <summary>A report with a query reads its rows again when it is next shown.</summary>
        Public Sub Refresh()
            If myConsulta <> String.Empty Then myDatos = Nothing
        End Sub

        ''' <summary>Closes the report: its rows are let go.</summary>
        Public Sub Close()
            myDatos = Nothing
        End Sub

        ''' <summary>There is no printer driver here: printing does nothing.</summary>
        Public Sub PrintToPrinter(ByVal copies As Integer, ByVal collated As Boolean, ByVal startPage As Integer, ByVal endPage As Integer)
        End Sub

        ''' <summary>
        ''' formatType is ignored, so every export is written as a PDF whatever format is asked for.
        ''' Crystal Reports writes Word, Excel, rich text and its other formats as such.
        ''' </summary>
        Public Sub ExportToDisk(ByVal formatType As CrystalDecisions.Shared.ExportFormatType, ByVal fileName As String)
            Dim carpeta As String = Path.GetDirectoryName(fileName)
            If carpeta <> String.Empty Then Directory.CreateDirectory(carpeta)
            Dim encabezados = Columnas()
            Using fs As New FileStream(fileName, FileMode.Create)
                Dim documento As New iTextSharp.text.Document()
                iTextSharp.text.pdf.PdfWriter.GetInstance(documento, fs)
                documento.Open()
                documento.Add(New iTextSharp.text.Paragraph(Titulo(), iTextSharp.text.FontFactory.GetFont(iTextSharp.text.FontFactory.HELVETICA_BOLD, 14)))
                For Each linea As String In Lineas()
                    documento.Add(New iTextSharp.text.Paragraph(linea))
                Next
                If encabezados.Count > 0 Then
                    Dim cuadro As New iTextSharp.text.pdf.PdfPTable(encabezados.Count) With {.WidthPercentage = 100, .HeaderRows = 1, .SpacingBefore = 8}
                    For Each columna In encabezados
                        cuadro.AddCell(New iTextSharp.text.Phrase(columna.Value, iTextSharp.text.FontFactory.GetFont(iTextSharp.text.FontFactory.HELVETICA_BOLD, 10)))
                    Next
                    For Each fila As String() In Filas(encabezados)
                        For Each valor As String In fila
                            cuadro.AddCell(New iTextSharp.text.Phrase(valor, iTextSharp.text.FontFactory.GetFont(iTextSharp.text.FontFactory.HELVETICA, 10)))
                        Next
                    Next
                    documento.Add(cuadro)
                End If
                documento.Close()
            End Using
        End Sub

        Private Function Valor(ByVal parametro As CrystalDecisions.Shared.ParameterField) As String
            If parametro.CurrentValues.Count = 0 Then Return String.Empty
            Return Convert.ToString(CType(parametro.CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue).Value)
        End Function

        Private Function Tabla() As DataTable
            If myDatos Is Nothing AndAlso myConsulta <> String.Empty Then myDatos = Consultar()
            If TypeOf myDatos Is DataSet AndAlso CType(myDatos, DataSet).Tables.Count > 0 Then Return CType(myDatos, DataSet).Tables(0)
            Return TryCast(myDatos, DataTable)
        End Function

        ''' <summary>The rows of the query that the selection formula picks.</summary>
        Private Function Consultar() As DataTable
            Dim conexion As IConnectionInfo = myConexiones(0)
            ' The query always goes through SqlClient with these logon values, and the provider
            ' kept by Load plays no part. Crystal Reports connects through the report's own
            ' database driver.
            Dim cadena As New SqlConnectionStringBuilder With {.DataSource = conexion.ServerName, .InitialCatalog = conexion.DatabaseName,
                .IntegratedSecurity = conexion.IntegratedSecurity, .UserID = conexion.UserID, .Password = conexion.Password}
            Dim datos As New DataTable
            Using adaptador As New SqlDataAdapter(myConsulta, cadena.ConnectionString)
                adaptador.Fill(datos)
            End Using
            Return New DataView(datos, FiltroDeFilas(datos), String.Empty, DataViewRowState.CurrentRows).ToTable()
        End Function

        ''' <summary>
        ''' The selection formula as a filter of the query's columns: each of its terms joined by
        ''' AND, "{Tabla.Campo} = valor" (or &lt;&gt;, &lt;, &gt;, &lt;=, &gt;=; a number or a quoted
        ''' text), in parentheses or not, is a condition on the column Campo; a formula of another
        ''' form is refused.
        ''' </summary>
        Private Function FiltroDeFilas(ByVal datos As DataTable) As String
            If RecordSelectionFormula.Trim() = String.Empty Then Return String.Empty
            Dim condiciones As New List(Of String)
            For Each termino As String In Regex.Split(RecordSelectionFormula, "\s+AND\s+", RegexOptions.IgnoreCase)
                Dim partes As Match = Regex.Match(termino, "^[\s(]*\{\w+\.(\w+)\}\s*(=|<>|<=|>=|<|>)\s*(-?\d+(?:\.\d+)?|'[^']*'|""[^""]*"")[\s)]*$")
                If Not partes.Success OrElse Not datos.Columns.Contains(partes.Groups(1).Value) Then
                    Throw New NotSupportedException("El informe no puede aplicar la selección: " & termino.Trim())
                End If
                Dim valor As String = partes.Groups(3).Value
                If valor.StartsWith("""") Then valor = "'" & valor.Trim(""""c).Replace("'", "''") & "'"
                condiciones.Add("[" & partes.Groups(1).Value & "] " & partes.Groups(2).Value & " " & valor)
            Next
            Return String.Join(" AND ", condiciones)
        End Function

        Friend Function Titulo() As String
            If myParametros("titulo") IsNot Nothing AndAlso Valor(myParametros("titulo")) <> String.Empty Then Return Valor(myParametros("titulo"))
            Return If(String.IsNullOrEmpty(Me.FileName), Me.GetType().Name, Path.GetFileName(Me.FileName))
        End Function

        ''' <summary>The selection formula and the parameters that head no column.</summary>
        Friend Function Lineas() As List(Of String)
            Dim lista As New List(Of String)
            If RecordSelectionFormula <> String.Empty Then lista.Add("Selección: " & RecordSelectionFormula)
            Dim datos As DataTable = Tabla()
            For Each parametro As CrystalDecisions.Shared.ParameterField In myParametros
                If parametro.Name.ToLower() = "titulo" OrElse (datos IsNot Nothing AndAlso datos.Columns.Contains(parametro.Name)) Then Continue For
                lista.Add(parametro.Name & ": " & Valor(parametro))
            Next
            Return lista
        End Function

        ''' <summary>The columns shown (name and heading): those named like a parameter, else all.</summary>
        Friend Function Columnas() As List(Of KeyValuePair(Of String, String))
            Dim lista As New List(Of KeyValuePair(Of String, String))
            Dim datos As DataTable = Tabla()
            If datos Is Nothing Then Return lista
            For Each columna As DataColumn In datos.Columns
                If myParametros(columna.ColumnName) IsNot Nothing Then lista.Add(New KeyValuePair(Of String, String)(columna.ColumnName, Valor(myParametros(columna.ColumnName))))
            Next
            If lista.Count = 0 Then
                For Each columna As DataColumn In datos.Columns
                    lista.Add(New KeyValuePair(Of String, String)(columna.ColumnName, columna.ColumnName))
                Next
            End If
            Return lista
        End Function

        ''' <summary>The values of the rows in those columns; rows headed by parameters are sorted by them.</summary>
        Friend Function Filas(ByVal columnas As List(Of KeyValuePair(Of String, String))) As List(Of String())
            Dim lista As New List(Of String())
            Dim datos As DataTable = Tabla()
            If datos Is Nothing OrElse columnas.Count = 0 Then Return lista
            Dim vista As New DataView(datos)
            If myParametros(columnas(0).Key) IsNot Nothing Then vista.Sort = String.Join(", ", columnas.Select(Function(c) "[" & c.Key & "]"))
            For Each fila As DataRowView In vista
                lista.Add(columnas.Select(Function(c) Convert.ToString(fila(c.Key))).ToArray())
            Next
            Return lista
        End Function
    End Class

    ''' <summary>Base of the reports compiled into the program; the report is named by its resource.</summary>
    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property ResourceName As String = String.Empty

        Public Sub New()
            ' Every report here gets the same five sections, Section1 to Section5, each with zero
            ' height. In Crystal Reports, the sections come from the report's own design.
            For i As Integer = 1 To 5
                ReportDefinition.Sections.Add(New Section With {.Name = "Section" & i})
            Next
        End Sub
    End Class

End Namespace

Namespace CrystalDecisions.Windows.Forms

    ''' <summary>
    ''' Shows the report's content: its title, its other parameters and a list of its rows; the
    ''' parameters given to the viewer are set on the report first. Exportar saves it as a PDF.
    ''' </summary>
    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.UserControl

        Private myReportSource As Object
        Private myParametros As CrystalDecisions.Shared.ParameterFields
        Private ReadOnly uxlblTitulo As New System.Windows.Forms.Label With {.Dock = System.Windows.Forms.DockStyle.Top, .Height = 28, .Font = New System.Drawing.Font(System.Drawing.SystemFonts.DefaultFont.FontFamily, 12, System.Drawing.FontStyle.Bold)}
        Private ReadOnly uxlblParametros As New System.Windows.Forms.Label With {.Dock = System.Windows.Forms.DockStyle.Top, .AutoSize = True}
        Private ReadOnly uxlvwFilas As New System.Windows.Forms.ListView With {.Dock = System.Windows.Forms.DockStyle.Fill, .View = System.Windows.Forms.View.Details, .FullRowSelect = True, .GridLines = True}

        Public Sub New()
            Dim barra As New System.Windows.Forms.ToolStrip With {.Dock = System.Windows.Forms.DockStyle.Top}
            barra.Items.Add("Exportar", Nothing, AddressOf Exportar)
            Controls.Add(uxlvwFilas)
            Controls.Add(uxlblParametros)
            Controls.Add(uxlblTitulo)
            Controls.Add(barra)
        End Sub

        Public Property ReportSource As Object
            Get
                Return myReportSource
            End Get
            Set(ByVal value As Object)
                myReportSource = value
                Mostrar()
            End Set
        End Property

        Public Property ParameterFieldInfo As CrystalDecisions.Shared.ParameterFields
            Get
                Return myParametros
            End Get
            Set(ByVal value As CrystalDecisions.Shared.ParameterFields)
                myParametros = value
                Mostrar()
            End Set
        End Property

        Private Sub Mostrar()
            ' Only a ReportDocument is shown, so a file path given as ReportSource shows nothing
            ' here. The Crystal Reports viewer loads the report from such a path.
            Dim informe = TryCast(myReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            uxlvwFilas.Clear()
            If informe Is Nothing Then Exit Sub
            If myParametros IsNot Nothing Then
                For Each parametro As CrystalDecisions.Shared.ParameterField In myParametros
                    If parametro.CurrentValues.Count > 0 Then informe.SetParameterValue(parametro.Name, CType(parametro.CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue).Value)
                Next
            End If
            uxlblTitulo.Text = informe.Titulo()
            uxlblParametros.Text = String.Join(vbCrLf, informe.Lineas())
            Dim columnas = informe.Columnas()
            For Each columna In columnas
                uxlvwFilas.Columns.Add(columna.Value, 150)
            Next
            For Each fila As String() In informe.Filas(columnas)
                uxlvwFilas.Items.Add(New System.Windows.Forms.ListViewItem(fila))
            Next
        End Sub

        Private Sub Exportar(ByVal sender As Object, ByVal e As EventArgs)
            Dim informe = TryCast(myReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            If informe Is Nothing Then Exit Sub
            Using dialogo As New System.Windows.Forms.SaveFileDialog With {.Title = "Exportar informe", .Filter = "Adobe Acrobat (*.pdf)|*.pdf", .FileName = informe.Titulo() & ".pdf"}
                If dialogo.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    informe.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, dialogo.FileName)
                End If
            End Using
        End Sub
        ''' <summary>
        ''' These properties are only stored. This viewer does not filter its rows by
        ''' SelectionFormula, and it shows no group tree, close button or refresh button, all of
        ''' which these properties control in Crystal Reports.
        ''' </summary>
        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property SelectionFormula As String = String.Empty
        Public Property ViewTimeSelectionFormula As String = String.Empty
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowGroupTreeButton As Boolean = True
        Public Property ShowRefreshButton As Boolean = True

        ''' <summary>
        ''' This does nothing here, while in Crystal Reports it prints the report shown in the
        ''' viewer.
        ''' </summary>
        Public Sub PrintReport()
        End Sub
    End Class

End Namespace
