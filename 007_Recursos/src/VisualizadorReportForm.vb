' Shows a Crystal Reports document in a viewer form and can also send it to a printer. Callers set
' the path, filter, parameters, dataset and print options through the properties before the form
' loads. Load runs VisualizarReport only if a caller has not already run it, which bReportCargado
' tracks. VisualizarReport can first create an ODBC user data source. It loads the report from
' Ruta only when no Report was supplied, points the first data source at the global connection,
' and applies the filter, dataset and parameters. It then binds the report to the viewer and
' either shows it or prints it.
Imports System.Windows.Forms
Imports CrystalDecisions.Shared
Imports System.Collections.Generic

Friend Class VisualizadorReportForm
    Inherits Comun.ControlUX.GalvaraForm

#Region "Atributos"
    Private WithEvents myReport As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private sRuta As String
    Private sFiltro As String
    Private myParametrosReport As Dictionary(Of String, String)
    Private myDataSet As DataSet
    Private bImprimir As Boolean = False
    Private bImprimirTelrivelModoNormalAntiguo As Boolean = False
    ''' <summary>
    ''' Set to True before anything is loaded, so that Load does not repeat a call the caller
    ''' already made. It stays True even if loading then throws.
    ''' </summary>
    Private bReportCargado As Boolean
    Private sImpresoraPredeterminada As String
    Private iCopias As Integer = 1
    Private bIntercalar As Boolean = True
    ''' <summary>
    ''' Takes the printer that is the default when the form is created. It is used only by the
    ''' direct-print path.
    ''' </summary>
    Private sImpresora As String = Comun.WindowsAPI.CogerImpresoraPorDefecto()
#End Region

#Region "Propiedades"
    ''' <summary>
    ''' A document assigned here skips loading, connection setup, filtering, dataset and parameters,
    ''' and is shown as given.
    ''' </summary>
    Public Property Report() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Get
            Return myReport
        End Get
        Set(ByVal value As CrystalDecisions.CrystalReports.Engine.ReportDocument)
            myReport = value
        End Set
    End Property
    Public Property Ruta() As String
        Get
            Return sRuta
        End Get
        Set(ByVal value As String)
            sRuta = value
        End Set
    End Property
    Public Property Filtro() As String
        Get
            Return sFiltro
        End Get
        Set(ByVal value As String)
            sFiltro = value
        End Set
    End Property
    Public Property ParametrosReport() As Dictionary(Of String, String)
        Get
            Return myParametrosReport
        End Get
        Set(ByVal value As Dictionary(Of String, String))
            myParametrosReport = value
        End Set
    End Property
    Public Property DataSet() As DataSet
        Get
            Return myDataSet
        End Get
        Set(ByVal value As DataSet)
            myDataSet = value
        End Set
    End Property
    Public Property Imprimir() As Boolean
        Get
            Return bImprimir
        End Get
        Set(ByVal value As Boolean)
            bImprimir = value
        End Set
    End Property
    Public Property ImprimirTelrivelModoNormalAntiguo() As Boolean
        Get
            Return bImprimirTelrivelModoNormalAntiguo
        End Get
        Set(ByVal value As Boolean)
            bImprimirTelrivelModoNormalAntiguo = value
        End Set
    End Property
    Public Property Copias() As Integer
        Get
            Return iCopias
        End Get
        Set(ByVal value As Integer)
            iCopias = value
        End Set
    End Property
    Public Property Intercalar() As Boolean
        Get
            Return bIntercalar
        End Get
        Set(ByVal value As Boolean)
            bIntercalar = value
        End Set
    End Property
    Public Property Impresora() As String
        Get
            Return sImpresora
        End Get
        Set(ByVal value As String)
            sImpresora = value
        End Set
    End Property
#End Region

#Region "Métodos"
    Private Sub PlantillaModiForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Comun.ControlUX.CargaIconos(Me)

            If Not bReportCargado Then
                Me.VisualizarReport()
            End If

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Public Sub VisualizarReport()
        Try
            ' An empty GLOBAL_OdbcTemporalAplicacion skips creating the data source and the report
            ' goes ahead. Only a failed creation stops here, and it leaves bReportCargado False.
            If (Not String.IsNullOrEmpty(GLOBAL_OdbcTemporalAplicacion) AndAlso
                Not Comun.WindowsAPI.CrearODBCUsuario(GLOBAL_OdbcTemporalAplicacion,
                GLOBAL_Conexion.CogerServidor, GLOBAL_Conexion.BaseDatos)) Then
                MsgBox("Se produjo un error al visualizar el report.", MsgBoxStyle.Exclamation, "Error")
            Else


                bReportCargado = True
                If myReport Is Nothing Then
                    myReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument

                    myReport.Load(sRuta, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)

                    ' The third attribute of the first data source connection is compared below
                    ' with "OLE DB (ADO)". That test decides whether the server and database get
                    ' replaced.
                    Dim oConStr As NameValuePair2 = myReport.DataSourceConnections(0).Attributes.Collection(2)

                    If CStr(oConStr.Value) = "OLE DB (ADO)" Then
                        ' For OLE DB (ADO) reports the stored server and database are replaced
                        ' with the global ones. Integrated security is switched off so the user
                        ' and password set next are used. Other report types receive only the
                        ' logon.
                        myReport.DataSourceConnections(0).SetConnection(GLOBAL_Conexion.CogerServidor,
                                                                        GLOBAL_Conexion.BaseDatos, True)
                        myReport.SetDatabaseLogon(GLOBAL_Conexion.Usuario, GLOBAL_Conexion.Contrasena)
                        myReport.DataSourceConnections(0).IntegratedSecurity = False
                    Else
                        myReport.SetDatabaseLogon(GLOBAL_Conexion.Usuario, GLOBAL_Conexion.Contrasena)
                    End If

                    ' The report's own formula is kept and ANDed with the filter, each in
                    ' parentheses; an empty filter leaves it as it is. For example,
                    ' "{A.x}=1" and "{A.y}=2" give "({A.x}=1) AND ({A.y}=2)".
                    myReport.RecordSelectionFormula = Comun.Impresiones.UneFiltroAFormula(myReport.RecordSelectionFormula, sFiltro)
                    ' Pushes the dataset after the selection formula is set. An unset DataSet
                    ' keeps the report's own data source.
                    If Not myDataSet Is Nothing Then
                        myReport.SetDataSource(myDataSet)
                    End If
                    If Not myParametrosReport Is Nothing Then
                        For Each sKey As String In myParametrosReport.Keys
                            myReport.SetParameterValue(sKey, myParametrosReport(sKey))
                        Next
                    End If
                    ' Receives the same dictionary, which may be Nothing when no parameters were
                    ' set.
                    Comun.Impresiones.ComprobarParametrosReport(myReport, myParametrosReport)
                End If

                uxCrystalReportViewer.ReportSource = myReport
                ' The form is shown on both paths, including when the report is only being
                ' printed.
                Me.Show()

                If bImprimir Then
                    If bImprimirTelrivelModoNormalAntiguo Then
                        ' Prints through the viewer, so Copias, Intercalar and Impresora have no
                        ' effect in this mode.
                        uxCrystalReportViewer.PrintReport()
                    Else
                        sImpresoraPredeterminada = Comun.WindowsAPI.CogerImpresoraPorDefecto
                        myReport.PrintOptions.PrinterName = sImpresora
                        ' Start and end pages of 0 print the whole report. The chosen printer
                        ' applies only to this call, and the default captured just before is put
                        ' back afterwards. An exception here skips that reset.
                        myReport.PrintToPrinter(iCopias, bIntercalar, 0, 0)
                        myReport.PrintOptions.PrinterName = sImpresoraPredeterminada
                    End If
                Else
                    ' The viewer control is shown explicitly only when nothing is printed.
                    uxCrystalReportViewer.Show()
                End If

            End If
        Catch ex As Exception
            ' Errors are logged against this form and not rethrown, so a caller cannot tell that
            ' loading or printing failed.
            Comun.ControlErrores.Log(ex, Me)
        End Try


    End Sub
#End Region

End Class
