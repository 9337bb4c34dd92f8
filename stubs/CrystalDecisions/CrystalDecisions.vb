' Stands in for Crystal Reports (CrystalDecisions.CrystalReports.Engine, .Shared, .ReportSource,
' .Windows.Forms), which can't be had here. A plain renderer: a report keeps its path, logon,
' selection formula, parameters and data source; ExportToDisk writes a real PDF listing them and
' the rows of the data source (iTextSharp); printing and viewing show nothing.
Imports System.ComponentModel
Imports System.IO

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

        ''' <summary>The report file can't be read here: only its path is kept.</summary>
        Public Overridable Sub Load(ByVal filename As String, ByVal openMethod As CrystalDecisions.Shared.OpenReportMethod)
            If Not File.Exists(filename) Then Throw New FileNotFoundException("No se encuentra el informe.", filename)
            Me.FileName = filename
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
            Dim parametro As CrystalDecisions.Shared.ParameterField = myParametros(name)
            If parametro Is Nothing Then
                parametro = New CrystalDecisions.Shared.ParameterField With {.Name = name}
                myParametros.Add(parametro)
            End If
            parametro.CurrentValues.Clear()
            parametro.CurrentValues.Add(New CrystalDecisions.Shared.ParameterDiscreteValue With {.Value = value})
        End Sub

        Public Sub Refresh()
        End Sub

        ''' <summary>There is no printer driver here: printing does nothing.</summary>
        Public Sub PrintToPrinter(ByVal copies As Integer, ByVal collated As Boolean, ByVal startPage As Integer, ByVal endPage As Integer)
        End Sub

        Public Sub ExportToDisk(ByVal formatType As CrystalDecisions.Shared.ExportFormatType, ByVal fileName As String)
            Dim titulo As String = If(String.IsNullOrEmpty(Me.FileName), Me.GetType().Name, Path.GetFileName(Me.FileName))
            Dim lineas As New List(Of String)
            If RecordSelectionFormula <> String.Empty Then lineas.Add("Selección: " & RecordSelectionFormula)
            For Each parametro As CrystalDecisions.Shared.ParameterField In myParametros
                Dim valor As Object = Nothing
                If parametro.CurrentValues.Count > 0 Then valor = CType(parametro.CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue).Value
                lineas.Add(parametro.Name & ": " & Convert.ToString(valor))
            Next
            Dim tabla As DataTable = Nothing
            If TypeOf myDatos Is DataSet AndAlso CType(myDatos, DataSet).Tables.Count > 0 Then tabla = CType(myDatos, DataSet).Tables(0)
            If TypeOf myDatos Is DataTable Then tabla = CType(myDatos, DataTable)
            If tabla IsNot Nothing Then
                For Each fila As DataRow In tabla.Rows
                    lineas.Add(String.Join(" | ", Array.ConvertAll(fila.ItemArray, Function(v) Convert.ToString(v))))
                Next
            End If
            EscribirPdf(fileName, titulo, lineas)
        End Sub

        Friend Shared Sub EscribirPdf(ByVal ruta As String, ByVal titulo As String, ByVal lineas As IEnumerable(Of String))
            Dim carpeta As String = Path.GetDirectoryName(ruta)
            If carpeta <> String.Empty Then Directory.CreateDirectory(carpeta)
            Using fs As New FileStream(ruta, FileMode.Create)
                Dim documento As New iTextSharp.text.Document()
                iTextSharp.text.pdf.PdfWriter.GetInstance(documento, fs)
                documento.Open()
                documento.Add(New iTextSharp.text.Paragraph(titulo, iTextSharp.text.FontFactory.GetFont(iTextSharp.text.FontFactory.HELVETICA_BOLD, 14)))
                For Each linea As String In lineas
                    documento.Add(New iTextSharp.text.Paragraph(linea))
                Next
                documento.Close()
            End Using
        End Sub
    End Class

    ''' <summary>Base of the reports compiled into the program; the report is named by its resource.</summary>
    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property ResourceName As String = String.Empty

        Public Sub New()
            For i As Integer = 1 To 5
                ReportDefinition.Sections.Add(New Section With {.Name = "Section" & i})
            Next
        End Sub
    End Class

End Namespace

Namespace CrystalDecisions.Windows.Forms

    ''' <summary>A viewer with nothing to render: an empty panel that keeps its report.</summary>
    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.UserControl

        Public Property ReportSource As Object
        Public Property ParameterFieldInfo As CrystalDecisions.Shared.ParameterFields
        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property SelectionFormula As String = String.Empty
        Public Property ViewTimeSelectionFormula As String = String.Empty
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowGroupTreeButton As Boolean = True
        Public Property ShowRefreshButton As Boolean = True

        Public Sub PrintReport()
        End Sub
    End Class

End Namespace
