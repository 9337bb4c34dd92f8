' Loads an ActiveReports layout, runs it and shows it in the viewer, optionally printing it or
' exporting it to PDF, all inside the Load handler. The layout source is chosen in order: a ready
' Report object, then a layout byte array paired with a grid whose data FormateaDatos copies into
' a DataTable, then the layout file at Ruta bound to the application's SQL connection with
' ParametrosReport applied. Callers set the properties before showing the form and read
' RutaExportacionPDF afterwards. When printing or exporting, Shown closes the form at once. Errors
' are logged, not rethrown.
Imports System.IO
Imports System.Xml
Imports DataDynamics.ActiveReports.Document
Public Class VisualizadorActiveReportForm
    Inherits Recursos.Comun.ControlUX.GalvaraForm

    Private sRutaExportacionPDF As String
    Public Property Report() As DataDynamics.ActiveReports.ActiveReport
    Public Property myDataGrid() As DataGridView
    Public Property myReportGenerado() As Byte()
    Public Property Ruta() As String
    Public Property ParametrosReport() As Dictionary(Of String, String)
    Public Property Imprimir() As Boolean = False
    Public Property Copias() As Integer = 1
    Public Property Intercalar() As Boolean = True
    Public Property Impresora() As String = Comun.WindowsAPI.CogerImpresoraPorDefecto()
    Public Property ExportarPDF() As Boolean
    Public ReadOnly Property RutaExportacionPDF() As String
        Get
            Return sRutaExportacionPDF
        End Get
    End Property
    Public Property MostrarSoloSeleccionados() As Boolean = False
    Public Property GuardadoNuevoMetodo() As Boolean = False

    Private Sub VisualizadorActiveReportForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A fresh report is used unless Report is supplied, in which case it replaces this one.
        Dim ActiveReport As New DataDynamics.ActiveReports.ActiveReport

        Try
            Recursos.Comun.ControlUX.CargaIconos(Me)

            If Report Is Nothing Then
                ' The byte layout and the grid must both be set; if only one is, loading falls
                ' through to the file at Ruta.
                If Not (myReportGenerado Is Nothing) AndAlso Not (myDataGrid Is Nothing) Then
                    Dim str As New MemoryStream(myReportGenerado)
                    ActiveReport.LoadLayout(New XmlTextReader(str) With {.XmlResolver = Nothing})
                    ActiveReport.DataSource = FormateaDatos(myDataGrid)
                Else
                    ' When a temporary ODBC name is configured, a user DSN for the current server
                    ' and database is created first; if that fails the user is warned and the
                    ' report is never run. With no name, the step is skipped.
                    If Not String.IsNullOrEmpty(GLOBAL_OdbcTemporalAplicacion) AndAlso _
                                        Not Comun.WindowsAPI.CrearODBCUsuario(GLOBAL_OdbcTemporalAplicacion, GLOBAL_Conexion.CogerServidor(), GLOBAL_Conexion.BaseDatos) Then
                        MsgBox("Se produjo un error al visualizar el report.", MsgBoxStyle.Exclamation, "Error")
                        Exit Sub
                    End If

                    Using xrLayout As New XmlTextReader(Me.Ruta) With {.XmlResolver = Nothing}
                        ActiveReport.LoadLayout(xrLayout)
                    End Using
                    ' The layout's data source must be a SqlDBDataSource; any other type or none
                    ' makes the next lines throw, which the catch logs.
                    Dim db As DataDynamics.ActiveReports.DataSources.SqlDBDataSource = ActiveReport.DataSource
                    db.ConnectionString = GLOBAL_Conexion.CogeConexion.ConnectionString
                    If Not ParametrosReport Is Nothing Then
                        For Each ParametroKey As String In ParametrosReport.Keys
                            ActiveReport.Parameters(ParametroKey).Value = ParametrosReport(ParametroKey)
                        Next
                    End If
                End If
            Else
                ActiveReport = Report
            End If

            ' Parameter values come only from ParametrosReport, so the prompt is suppressed.
            ActiveReport.ShowParameterUI = False
            ActiveReport.Run()
            uxRpxView.Document = ActiveReport.Document
            If Imprimir Then
                ActiveReport.Document.Printer.PrinterName = Impresora
                ActiveReport.Document.Printer.PrinterSettings.Copies = Copias
                ActiveReport.Document.Printer.PrinterSettings.Collate = Intercalar

                ActiveReport.Document.Print(False, False)
            End If

            If ExportarPDF Then
                ' Both exact-case ".rpx" and ".RPX" are stripped before a generated name is
                ' appended, e.g. "C:\inf\ventas.rpx" gives "C:\inf\ventas" & name & ".pdf". This
                ' needs Ruta even when Report is supplied.
                sRutaExportacionPDF = Ruta.Replace(".rpx", String.Empty).Replace(".RPX", String.Empty) & Comun.Office.GeneraNombreArchivo() & ".pdf"

                uxPdfExport.Export(ActiveReport.Document, sRutaExportacionPDF)
            End If


        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub
    Private Sub VisualizadorActiveReportForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Printing or exporting already happened during Load, so the viewer is closed instead of
        ' being left open.
        If Imprimir = True Or ExportarPDF = True Then
            Me.Close()
        End If
    End Sub
    Private Function FormateaDatos(ByVal source As System.Windows.Forms.DataGridView) As System.Data.DataTable
        Dim myDataTable As New DataTable
        Try
            For numCol As Integer = 0 To source.Columns.Count - 1
                Dim iRowId As Integer
                Dim iColId As Integer
                ' Only visible columns with a value type and a data property name are copied.
                ' Column names are DataPropertyName or HeaderText, depending on
                ' GuardadoNuevoMetodo.
                If source.Columns(numCol).Visible AndAlso (source.Columns(numCol).ValueType IsNot Nothing) AndAlso source.Columns(numCol).DataPropertyName <> "" Then
                    If GuardadoNuevoMetodo Then
                        myDataTable.Columns.Add(source.Columns(numCol).DataPropertyName, source.Columns(numCol).ValueType)
                    Else
                        myDataTable.Columns.Add(source.Columns(numCol).HeaderText, source.Columns(numCol).ValueType)
                    End If
                    iColId = myDataTable.Columns.Count - 1
                    ' Each column restarts at table row 0. Selection is tested on the whole grid
                    ' row, so every column picks the same rows: if grid rows 0 and 2 have a
                    ' selected cell, they land in table rows 0 and 1.
                    iRowId = -1
                    For numRow As Integer = 0 To source.Rows.Count - 1
                        Dim bCumplePorSeleccionado As Boolean = False
                        If Me.MostrarSoloSeleccionados Then
                            Dim Cell As DataGridViewCell
                            For Each Cell In source.Rows(numRow).Cells
                                If Cell.Selected Then
                                    bCumplePorSeleccionado = True
                                    iRowId = iRowId + 1
                                    Exit For
                                End If
                            Next
                        Else
                            iRowId = iRowId + 1
                        End If
                        If Not Me.MostrarSoloSeleccionados OrElse (Me.MostrarSoloSeleccionados AndAlso bCumplePorSeleccionado) Then
                            ' Rows are only added while the first copied column runs. Later
                            ' columns fill the rows it created.
                            If iRowId >= myDataTable.Rows.Count Then
                                myDataTable.Rows.Add(myDataTable.NewRow)
                            End If
                            myDataTable.Rows(iRowId).Item(iColId) = source.Rows(numRow).Cells(numCol).Value
                        End If
                    Next

                End If
            Next
        Catch ex As Exception
            ' On failure, the partly filled table is still returned.
            Comun.ControlErrores.Log(ex, Me)
        End Try
        Return myDataTable
    End Function

End Class
