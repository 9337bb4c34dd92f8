Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Namespace Comun
''' <summary>
''' The report cache here is process-wide and holds one document at a time, so two reports used
''' alternately are reloaded on every call.
''' </summary>
Public Class Impresiones

    ''' <summary>
    ''' Objeto informe que se cachea con el primer report que se lanza.
    ''' </summary>
    Public Shared ReportEnCache As ReportDocument

    ''' <summary>
    ''' FormulaInicial del informe que se guarda en caché. Se guarda para luego reasignar el recordSelectionFormula en cada uso del report.
    ''' </summary>
    Public Shared ReportEnCacheSelectionFormulaInicial As String

    ''' <summary>
    ''' Imprime un documento Word.
    ''' </summary>
    ''' <param name="impresora">Impresora donde se imprimirá el documento. Si no se establece ninguna, se usará la predeterminada.</param>
    ''' <param name="ruta">Ruta del documento a imprimir.</param>
    ''' <param name="copias">Copias a imprimir.</param>
    ''' <param name="intercalar">Indica si se intercalan las copias.</param>
    Public Shared Sub ImprimirWord(ByVal ruta As String, ByVal impresora As String, ByVal copias As Integer, ByVal intercalar As Boolean)
        Dim appWord As Object = Nothing
        Dim documentWord As Object = Nothing

        Try
            appWord = CreateObject("Word.Application")
            documentWord = appWord.Documents.Open(ruta) 'Abre el documento.

            ' Zero copies means one; any other value passes through unchanged.
            If copias = 0 Then copias = 1

            Dim sImpresoraPorDefectoEquipo As String
            sImpresoraPorDefectoEquipo = WindowsAPI.CogerImpresoraPorDefecto()

            ' Printing needs either an explicit printer or a machine default. With neither, the
            ' user is warned and nothing is printed, and Finally still releases the COM objects.
            If String.IsNullOrEmpty(impresora) AndAlso String.IsNullOrEmpty(sImpresoraPorDefectoEquipo) Then
                MsgBox("No se ha seleccionado ninguna impresora.", MsgBoxStyle.Exclamation, "Imprimir")
                Exit Sub
            End If

            appWord.ActivePrinter = IIf(String.IsNullOrEmpty(impresora), sImpresoraPorDefectoEquipo, impresora)

            ' Background:=False makes PrintOut return only after the job is handed over. The loop
            ' below also waits while Word reports background printing, pumping messages so the
            ' form stays responsive, before Word is closed.
            appWord.ActiveDocument.PrintOut(Range:=0, Copies:=copias, Collate:=intercalar, Background:=False)

            While appWord.BackgroundPrintingStatus > 0
                Application.DoEvents()
            End While

            ' Errors while closing Word are ignored so the error message is not shown for a
            ' document that was already printed.
            Try
                appWord.Quit(False)
                appWord.ActivePrinter = sImpresoraPorDefectoEquipo
            Catch
            End Try
        Catch ex As Exception
            MsgBox("Ha ocurrido un error al imprimir el archivo de Word.", MsgBoxStyle.Exclamation, "Atención")
        Finally
            ' Collecting and waiting for finalizers first clears temporary COM wrappers created by
            ' late-bound calls. FinalReleaseComObject then drops the document before the
            ' application, so no leftover reference keeps Word running.
            GC.Collect()
            GC.WaitForPendingFinalizers()

            If documentWord IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(documentWord) Then
                System.Runtime.InteropServices.Marshal.FinalReleaseComObject(documentWord)
                documentWord = Nothing
            End If
            If appWord IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(appWord) Then
                System.Runtime.InteropServices.Marshal.FinalReleaseComObject(appWord)
                appWord = Nothing
            End If

            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Imprime un documento Excel.
    ''' </summary>
    ''' <param name="impresora">Impresora donde se imprimirá el documento. Si no se establece ninguna, se usará la predeterminada.</param>
    ''' <param name="ruta">Ruta del documento a imprimir.</param>
    ''' <param name="copias">Cantidad de copias.</param>
    ''' <param name="intercalar">Indica si se intercalan las copias.</param>
    Public Shared Sub ImprimirExcel(ByVal ruta As String, ByVal impresora As String, ByVal copias As Integer, ByVal intercalar As Boolean)
        Dim app As Object = Nothing

        Try
            app = CreateObject("Excel.Application")
            ' Alerts are turned off so that opening the workbook cannot stop on an Excel dialog.
            app.DisplayAlerts = False
            app.Workbooks.Open(ruta)

            If copias = 0 Then copias = 1

            Dim sImpresoraPorDefectoEquipo As String
            sImpresoraPorDefectoEquipo = WindowsAPI.CogerImpresoraPorDefecto()

            If String.IsNullOrEmpty(impresora) AndAlso String.IsNullOrEmpty(sImpresoraPorDefectoEquipo) Then
                MsgBox("No se ha seleccionado ninguna impresora.", MsgBoxStyle.Exclamation, "Imprimir")
                Exit Sub
            End If

            Try
                app.Quit()
            Catch
            End Try
        Catch ex As Exception
            MsgBox("Ha ocurrido un error al imprimir el archivo de Excel.", MsgBoxStyle.Exclamation, "Atención")
        Finally
            GC.Collect()
            GC.WaitForPendingFinalizers()

            If app IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(app) Then
                System.Runtime.InteropServices.Marshal.FinalReleaseComObject(app)
                app = Nothing
            End If

            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Imprime un documento de texto plano.
    ''' </summary>
    ''' <param name="ruta">Ruta del documento a imprimir.</param>
    ''' <param name="impresora">Impresora donde se imprimirá el documento. Si no se establece ninguna, se usará la predeterminada.</param>
    ''' <param name="copias">Número de copias.</param>
    ''' <param name="intercalar">Indica si se intercalan las copias.</param>
    Public Shared Sub ImprimirTextoPlano(ByVal ruta As String, ByVal impresora As String, ByVal copias As Integer, ByVal intercalar As Boolean)
        Dim docImpresion As New PrintDocumentTextoPlano

        Dim sImpresoraPorDefectoEquipo As String
        sImpresoraPorDefectoEquipo = WindowsAPI.CogerImpresoraPorDefecto()

        If String.IsNullOrEmpty(impresora) AndAlso String.IsNullOrEmpty(sImpresoraPorDefectoEquipo) Then
            MsgBox("No se ha seleccionado ninguna impresora.", MsgBoxStyle.Exclamation, "Imprimir")
            Exit Sub
        End If

        ' This DocumentName setter reads the whole file into CadenaAImprimir, so it must be
        ' assigned before Print. A missing file throws here, and nothing in this method catches
        ' it.
        docImpresion.DocumentName = ruta
        docImpresion.PrinterSettings.PrinterName = IIf(String.IsNullOrEmpty(impresora), sImpresoraPorDefectoEquipo, impresora)
        ' CShort throws for more than 32767 copies.
        docImpresion.PrinterSettings.Copies = CShort(copias)
        docImpresion.PrinterSettings.Collate = intercalar

        ' The handler is attached to this new instance only, so it runs once per page of this job.
        AddHandler docImpresion.PrintPage, AddressOf PrintDocument_PrintPage
        docImpresion.Print()
    End Sub

    ''' <summary>
    ''' Imprime un documento PDF con un proceso.
    ''' </summary>
    ''' <param name="ruta">Ruta del documento a imprimir.</param>
    Public Shared Sub ImprimirPDF(ByVal ruta As String)
        Dim pInfo As New Process()

        ' The shell print verb hands the file to whichever program is registered for PDF, and no
        ' printer can be chosen here. Start returns without waiting for printing to finish.
        pInfo.StartInfo.UseShellExecute = True
        pInfo.StartInfo.Verb = "print"
        pInfo.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        pInfo.StartInfo.FileName = ruta

        pInfo.Start()
    End Sub

    ''' <summary>
    ''' Imprime un documento de texto plano.
    ''' </summary>
    ''' <param name="sender">Remitente.</param>
    ''' <param name="e">Argumentos del evento de impresión de página.</param>
    Public Shared Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim printDoc As PrintDocumentTextoPlano
        printDoc = CType(sender, PrintDocumentTextoPlano)
        Dim letra As System.Drawing.Font
        letra = New System.Drawing.Font("Arial", 10)
        Dim chars As Integer
        Dim lines As Integer
        chars = 0
        lines = 0
        ' MeasureString returns how many characters fit inside the margins with the same font and
        ' format that DrawString uses, so the count matches what is drawn. Example: with 5000
        ' characters left and 3200 fitting, this page prints 3200 and the next page starts at
        ' character 3201.
        e.Graphics.MeasureString(printDoc.CadenaAImprimir, letra, _
    e.MarginBounds.Size, StringFormat.GenericTypographic, _
    chars, lines)
        e.Graphics.DrawString(printDoc.CadenaAImprimir, letra, Brushes.Black, e.MarginBounds, StringFormat.GenericTypographic)
        letra.Dispose()
        printDoc.CadenaAImprimir = printDoc.CadenaAImprimir.Substring(chars)
        ' Pages keep coming until the text is used up; an empty file still prints one blank page.
        e.HasMorePages = (printDoc.CadenaAImprimir.Length > 0)
    End Sub

    ''' <summary>
    ''' Imprime un informe Report.
    ''' </summary>
    ''' <param name="rutaCompleta">String con el path del informe Report a imprimir.</param>
    ''' <param name="filtro">String con las condiciones que debe cumplir el informe.</param>
    Public Shared Sub ImprimirReport(ByVal rutaCompleta As String, ByVal filtro As String, _
                              ByVal parametros As Dictionary(Of String, String), ByRef dataSet As DataSet, ByVal impresora As String, ByVal copias As Integer, ByVal intercalar As Boolean)
        Dim varReportCargado As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim varReportEstaEnCache As Boolean

        Try
            'Error si no hay conexión con el servidor.
            If dataSet Is Nothing Then
                If Not String.IsNullOrEmpty(GLOBAL_OdbcTemporalAplicacion) Then
                    If Not WindowsAPI.CrearODBCUsuario(GLOBAL_OdbcTemporalAplicacion, GLOBAL_Conexion.CogerServidor(), GLOBAL_Conexion.BaseDatos) Then
                        MsgBox("Se produjo un error al visualizar el report.", MsgBoxStyle.Exclamation, "Error")
                        Exit Sub
                    End If
                End If
            End If

            ' The cache match is a case-insensitive substring test of rutaCompleta against the
            ' cached FileName. Any other path loads a fresh document and replaces the cache. The
            ' cache is Shared, so every caller in the process works on the same document.
            If ReportEnCache IsNot Nothing AndAlso ReportEnCache.FileName.ToUpper.Contains(rutaCompleta.ToUpper) Then
                varReportCargado = ReportEnCache
                ' Only one report is cached, and the filter is appended to its selection formula
                ' on every use. The formula is reset first to the one saved at load time; without
                ' this, filters from earlier calls would pile up joined by AND.
                varReportCargado.RecordSelectionFormula = ReportEnCacheSelectionFormulaInicial

                varReportEstaEnCache = True
            Else
                varReportCargado.Load(rutaCompleta, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)

                Dim tipoOrigen As CrystalDecisions.Shared.NameValuePair2
                ' The connection type is read from the third attribute of the first data source
                ' only. The report must have at least one connection; otherwise the exception is
                ' logged and nothing is printed. Subreports are set up according to the main
                ' report's type.
                tipoOrigen = varReportCargado.DataSourceConnections(0).Attributes.Collection(2)

                If CStr(tipoOrigen.Value) = "OLE DB (ADO)" Then
                    ' SetConnection is called with integrated security on, and it is switched off
                    ' after the logon so the stored user and password are the ones used.
                    varReportCargado.DataSourceConnections.Item(0).SetConnection(GLOBAL_Conexion.CogerServidor, GLOBAL_Conexion.BaseDatos, True)
                    varReportCargado.SetDatabaseLogon(GLOBAL_Conexion.Usuario, GLOBAL_Conexion.Contrasena)
                    varReportCargado.DataSourceConnections.Item(0).IntegratedSecurity = False
                Else
                    varReportCargado.SetDatabaseLogon(GLOBAL_Conexion.Usuario, GLOBAL_Conexion.Contrasena)
                End If

                If CStr(tipoOrigen.Value) = "OLE DB (ADO)" Then
                    ' Subreports are configured only when the file is loaded; a cached document
                    ' keeps the logon it received then.
                    For i = 0 To varReportCargado.Subreports.Count - 1
                        varReportCargado.Subreports.Item(i).DataSourceConnections.Item(0).SetConnection(GLOBAL_Conexion.CogerServidor, GLOBAL_Conexion.BaseDatos, True)

                        varReportCargado.Subreports.Item(i).SetDatabaseLogon(GLOBAL_Conexion.Usuario, GLOBAL_Conexion.Contrasena)

                        'IntegratedSecurity a False porque sino en los informes que utilizan subreports, sale un mensaje preguntando si desea modificar el valor de la propiedad...
                        'Iniciar sesión en la base de datos con las credenciales del usuario actual de windows.
                        varReportCargado.Subreports.Item(i).DataSourceConnections.Item(0).IntegratedSecurity = False
                    Next i
                Else
                    For i = 0 To varReportCargado.Subreports.Count - 1
                        varReportCargado.Subreports.Item(i).SetDatabaseLogon(GLOBAL_Conexion.Usuario, GLOBAL_Conexion.Contrasena)
                    Next i
                End If

                If ReportEnCache IsNot Nothing Then
                    ReportEnCache.Close()
                    ReportEnCache.Dispose()
                End If
                ReportEnCache = varReportCargado
                ' The formula is saved before the filter is appended below, so it holds only the
                ' report's own selection.
                ReportEnCacheSelectionFormulaInicial = varReportCargado.RecordSelectionFormula
            End If

            ' The filter is joined to the report's own formula with AND, each side in parentheses,
            ' or used alone when the report has none; an empty filter leaves the formula as it is.
            ' Example: a saved formula "{T.Activo} = 1" and filtro "{T.Id} = 5"
            ' give "({T.Activo} = 1) AND ({T.Id} = 5)".
            varReportCargado.RecordSelectionFormula = UneFiltroAFormula(varReportCargado.RecordSelectionFormula, filtro)

            If dataSet IsNot Nothing Then
                varReportCargado.SetDataSource(dataSet)
            End If

            If parametros IsNot Nothing Then
                For Each strParametro As String In parametros.Keys
                    varReportCargado.SetParameterValue(strParametro, parametros(strParametro))
                Next
            End If

            ' Runs after the dictionary values are set, and may open a modal form for parameters
            ' the dictionary leaves out.
            ComprobarParametrosReport(varReportCargado, parametros)

            If varReportEstaEnCache Then
                ' Only the cached document is refreshed, so it queries again with the new formula
                ' and parameters instead of reusing the rows from the previous run.
                varReportCargado.Refresh()
            End If

            Dim sImpresoraPorDefectoEquipo As String
            sImpresoraPorDefectoEquipo = WindowsAPI.CogerImpresoraPorDefecto()

            If String.IsNullOrEmpty(impresora) AndAlso String.IsNullOrEmpty(sImpresoraPorDefectoEquipo) Then
                MsgBox("No se ha seleccionado ninguna impresora.", MsgBoxStyle.Exclamation, "Imprimir")
                Exit Sub
            End If

            varReportCargado.PrintOptions.PrinterName = IIf(String.IsNullOrEmpty(impresora), sImpresoraPorDefectoEquipo, impresora)
            ' Start and end page 0 print every page.
            varReportCargado.PrintToPrinter(copias, intercalar, 0, 0)

            'Devolvemos la impresora por defecto para evitar problemas al imprimir nuevamente el informe.
            varReportCargado.PrintOptions.PrinterName = sImpresoraPorDefectoEquipo

        Catch ex As Exception
            ' Errors are only logged; the caller gets no exception and no message.
            LogModulo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Imprime un informe Report.
    ''' </summary>
    ''' <param name="rutaCompleta">String con el path del informe Report a imprimir.</param>
    ''' <param name="filtro">String con las condiciones que debe cumplir el informe.</param>
    Public Shared Sub ImprimirReport(ByVal rutaCompleta As String, ByVal filtro As String)
        ' Prints to the default printer, one collated copy, with no parameters and no dataset.
        ImprimirReport(rutaCompleta, filtro, Nothing, Nothing, WindowsAPI.CogerImpresoraPorDefecto, 1, True)
    End Sub

    ''' <summary>
    ''' Imprime un informe Report.
    ''' </summary>
    ''' <param name="rutaCompleta">String con el path del informe Report a imprimir.</param>
    ''' <param name="filtro">String con las condiciones que debe cumplir el informe.</param>
    Public Shared Sub ImprimirReport(ByVal rutaCompleta As String, ByVal filtro As String, _
                                            ByVal impresora As String, ByVal copias As Integer, ByVal intercalar As Boolean)
        ImprimirReport(rutaCompleta, filtro, Nothing, Nothing, impresora, copias, intercalar)
    End Sub

    ''' <summary>
    ''' Exporta una impresión a pdf.
    ''' </summary>
    ''' <param name="rutaCompleta">Ruta completa del informe Report.</param>
    ''' <param name="filtro">Filtro del informe Report.</param>
    ''' <param name="parametros">Parámetros del informe.</param>
    ''' <param name="dataSet">Dataset que se asigna al informe.</param>
    ''' <param name="rutaExportado">Ruta donde se dejará el pdf. Si se queda vacío se deja en la misma carpeta del informe.</param>
    ''' <param name="nombreExportado">Nombre del archivo. Se le agrega la fecha al final. Si queda vacío, se deja el mismo nombre que el PDF.</param>
    ''' <returns>Nombre completo del PDF exportado.</returns>
    Public Shared Function ExportarReportAPDF(ByVal rutaCompleta As String, ByVal filtro As String, _
                              ByVal parametros As Dictionary(Of String, String), ByRef dataSet As DataSet, ByVal rutaExportado As String, _
                              ByVal nombreExportado As String) As String
        ' Same load, cache and filter steps as ImprimirReport, but parameters are not checked with
        ' ComprobarParametrosReport and no printer is involved.
        Dim varReportCargado As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim varReportEstaEnCache As Boolean

        Try
            'Error si no hay conexión con el servidor.
            If dataSet Is Nothing Then
                If Not String.IsNullOrEmpty(GLOBAL_OdbcTemporalAplicacion) Then
                    If Not WindowsAPI.CrearODBCUsuario(GLOBAL_OdbcTemporalAplicacion, GLOBAL_Conexion.CogerServidor(), GLOBAL_Conexion.BaseDatos) Then
                        MsgBox("Se produjo un error al visualizar el report.", MsgBoxStyle.Exclamation, "Error")
                        ' A failed DSN returns an empty string, while an exception returns
                        ' Nothing, so callers must treat both as failure.
                        Return String.Empty
                    End If
                End If
            End If

            If ReportEnCache IsNot Nothing AndAlso ReportEnCache.FileName.ToUpper.Contains(rutaCompleta.ToUpper) Then
                varReportCargado = ReportEnCache
                varReportCargado.RecordSelectionFormula = ReportEnCacheSelectionFormulaInicial

                varReportEstaEnCache = True
            Else
                varReportCargado.Load(rutaCompleta, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)

                Dim tipoOrigen As CrystalDecisions.Shared.NameValuePair2
                tipoOrigen = varReportCargado.DataSourceConnections(0).Attributes.Collection(2)

                If CStr(tipoOrigen.Value) = "OLE DB (ADO)" Then
                    varReportCargado.DataSourceConnections.Item(0).SetConnection(GLOBAL_Conexion.CogerServidor, GLOBAL_Conexion.BaseDatos, True)
                    varReportCargado.SetDatabaseLogon(GLOBAL_Conexion.Usuario, GLOBAL_Conexion.Contrasena)
                    varReportCargado.DataSourceConnections.Item(0).IntegratedSecurity = False
                Else
                    varReportCargado.SetDatabaseLogon(GLOBAL_Conexion.Usuario, GLOBAL_Conexion.Contrasena)
                End If

                If CStr(tipoOrigen.Value) = "OLE DB (ADO)" Then
                    For i = 0 To varReportCargado.Subreports.Count - 1
                        varReportCargado.Subreports.Item(i).DataSourceConnections.Item(0).SetConnection(GLOBAL_Conexion.CogerServidor, GLOBAL_Conexion.BaseDatos, True)

                        varReportCargado.Subreports.Item(i).SetDatabaseLogon(GLOBAL_Conexion.Usuario, GLOBAL_Conexion.Contrasena)

                        'IntegratedSecurity a False porque sino en los informes que utilizan subreports, sale un mensaje preguntando si desea modificar el valor de la propiedad...
                        'Iniciar sesión en la base de datos con las credenciales del usuario actual de windows.
                        varReportCargado.Subreports.Item(i).DataSourceConnections.Item(0).IntegratedSecurity = False
                    Next i
                Else
                    For i = 0 To varReportCargado.Subreports.Count - 1
                        varReportCargado.Subreports.Item(i).SetDatabaseLogon(GLOBAL_Conexion.Usuario, GLOBAL_Conexion.Contrasena)
                    Next i
                End If

                If ReportEnCache IsNot Nothing Then
                    ReportEnCache.Close()
                    ReportEnCache.Dispose()
                End If
                ReportEnCache = varReportCargado
                ReportEnCacheSelectionFormulaInicial = varReportCargado.RecordSelectionFormula
            End If

            varReportCargado.RecordSelectionFormula = UneFiltroAFormula(varReportCargado.RecordSelectionFormula, filtro)

            If dataSet IsNot Nothing Then
                varReportCargado.SetDataSource(dataSet)
            End If

            If parametros IsNot Nothing Then
                For Each strParametro As String In parametros.Keys
                    varReportCargado.SetParameterValue(strParametro, parametros(strParametro))
                Next
            End If

            If varReportEstaEnCache Then
                varReportCargado.Refresh()
            End If

            Dim rutaCompletaExportado As String
            Dim fichExportar As System.IO.FileInfo
            If String.IsNullOrEmpty(rutaExportado) Then
                fichExportar = New System.IO.FileInfo(rutaCompleta)
                ' Without rutaExportado the PDF goes next to the report and nombreExportado is
                ' ignored. Example: C:\Informes\Ventas.rpt becomes C:\Informes\Ventas, then the
                ' GeneraNombreArchivo text, then ".pdf". Only ".rpt" and ".RPT" are stripped.
                rutaCompletaExportado = fichExportar.DirectoryName & "\" & fichExportar.Name.Replace(".rpt", String.Empty).Replace(".RPT", String.Empty) _
                & Office.GeneraNombreArchivo & ".pdf"
            Else
                ' nombreExportado is used exactly as given, followed by ".pdf".
                rutaCompletaExportado = rutaExportado & "\" & nombreExportado & ".pdf"
            End If

            varReportCargado.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, _
                                        rutaCompletaExportado)
            Return rutaCompletaExportado
        Catch ex As Exception
            LogModulo(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Exporta una impresión a pdf.
    ''' </summary>
    ''' <param name="rutaCompleta">Ruta completa del informe Report.</param>
    ''' <param name="filtro">Filtro del informe Report.</param>
    ''' <returns>Nombre completo del PDF exportado.</returns>
    Public Shared Function ExportarReportAPDF(ByVal rutaCompleta As String, ByVal filtro As String) As String
        ' Exports next to the report file, with no parameters and no dataset.
        Return ExportarReportAPDF(rutaCompleta, filtro, Nothing, Nothing, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Exporta una impresión a pdf.
    ''' </summary>
    ''' <param name="rutaCompleta">Ruta completa del informe Report.</param>
    ''' <param name="filtro">Filtro del informe Report.</param>
    ''' <param name="rutaExportado">Ruta donde se dejará el pdf. Si se queda vacío se deja en la misma carpeta del informe.</param>
    ''' <param name="nombreExportado">Nombre del archivo. Se le agrega la fecha al final. Si queda vacío, se deja el mismo nombre que el PDF.</param>
    ''' <returns>Nombre completo del PDF exportado.</returns>
    Public Shared Function ExportarReportAPDF(ByVal rutaCompleta As String, ByVal filtro As String, ByVal rutaExportado As String, _
                                              ByVal nombreExportado As String) As String
        Return ExportarReportAPDF(rutaCompleta, filtro, Nothing, Nothing, rutaExportado, nombreExportado)
    End Function

    ''' <summary>
    ''' Joins a filter to a report's own selection formula with AND, each side in parentheses,
    ''' or gives the filter alone when the report has none; an empty filter leaves the formula
    ''' as it is. Example: "{T.Activo} = 1" and "{T.Id} = 5" give "({T.Activo} = 1) AND ({T.Id} = 5)".
    ''' </summary>
    Public Shared Function UneFiltroAFormula(ByVal formula As String, ByVal filtro As String) As String
        If String.IsNullOrEmpty(filtro) Then Return formula
        If formula <> String.Empty Then Return "(" & formula & ") AND (" & filtro & ")"
        Return filtro
    End Function

    ''' <summary>
    ''' Se cargan automáticamente los parámetros que quedan vacíos.
    ''' </summary>
    ''' <param name="informe">Informe cuyos parámetros se comprueban.</param>
    ''' <param name="parametros">Parámetros ya asignados al informe.</param>
    Public Shared Sub ComprobarParametrosReport(ByRef informe As ReportDocument, _
                                                ByRef parametros As Dictionary(Of String, String))
        Dim mostrarFormulario As Boolean
        mostrarFormulario = False
        ' A report with no parameter collection, or an empty one, is left as it is.
        If informe.ParameterFields IsNot Nothing Then
            If informe.ParameterFields.Count = 0 Then
                'No hay ninguno para rellenar, se imprimirá así
                Exit Sub
            Else
                If parametros Is Nothing OrElse parametros.Count = 0 Then
                    For Each param As CrystalDecisions.Shared.ParameterField In informe.ParameterFields
                        ' Parameters whose name contains "Pm-", and those belonging to a subreport
                        ' (non-empty ReportName), are never asked for. Any other parameter makes
                        ' the form appear when no dictionary is given.
                        If param.Name.Contains("Pm-") = False AndAlso param.ReportName.Trim = String.Empty Then
                            mostrarFormulario = True
                            Exit For
                        End If
                    Next

                    ' Skips the per-key check below, which would fail on a Nothing dictionary.
                    GoTo mostrarFormulario
                End If

                'Hay que comprobar cuales no tenemos que rellenar
                For Each param As CrystalDecisions.Shared.ParameterField In informe.ParameterFields
                    If Not param.Name.Contains("Pm-") Then
                        If param.ReportName.Trim = String.Empty Then
                            'El elemento no esta en el diccionario se mostrará el formulario
                            Dim paramEncontrado As Boolean
                            paramEncontrado = False
                            For Each key As String In parametros.Keys
                                ' Names and keys are compared after trimming, so a key with
                                ' surrounding spaces still counts as present.
                                If param.Name.Trim = key.Trim Then
                                    paramEncontrado = True
                                    Exit For
                                End If
                            Next
                            If paramEncontrado = False Then
                                mostrarFormulario = True
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If

mostrarFormulario:
            If mostrarFormulario Then
                Dim formParams As New InformesParametrosForm
                formParams.Report = informe
                ' The form receives the same dictionary reference the caller passed, which may be
                ' Nothing.
                formParams.Parametros = parametros
                formParams.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ejemplo de código para combinar archivos PDF
    '''
    ''' Dim lista As New List(Of String)
    ''' lista.Add("C:\PruebaPdf1.pdf")
    ''' lista.Add("C:\PruebaPdf2.doc")
    ''' lista.Add("C:\PruebaPdf3.jpg")
    ''' 
    ''' Dim listaNoCombinados As New List(Of String)
    '''
    ''' Impresiones.CombinarArchivosPdf(lista, True, "C:\PdfCombinado.pdf", listaNoCombinados)
    ''' </summary>
    ''' <param name="listaNombresArchivos">Archivos a combinar (pdf, jpg o Word).</param>
    ''' <param name="listaNombresArchivosNoCombinados">Archivos PDF protegidos que no se han podido combinar.</param>
    ''' <param name="abrir">Indica si se abre el explorador al terminar.</param>
    ''' <param name="nombreCompletoPdfCombinado">Ruta del PDF combinado. Si queda vacía se pide al usuario.</param>
    Public Shared Function CombinarArchivosPdf(ByRef listaNombresArchivos As List(Of String), _
                                            Optional ByVal abrir As Boolean = True, _
                                            Optional ByVal nombreCompletoPdfCombinado As String = "", _
                                            Optional ByRef listaNombresArchivosNoCombinados As List(Of String) = Nothing) As String
        Dim objDocumento As New Document()        'Representa un elemento de iTextSharp para crear el fichero PDF.
        Dim objFicheroSalida As System.IO.FileStream     'Representa un Fichero en disco con Streaming de entrada/salida.
        Dim objCopiadorPdf As PdfCopy = Nothing          'Representa un elemento de iTextSharp para copiar ficheros PDF.
        Dim objLectorPdf As PdfReader = Nothing          'Representa un elemento de iTextSharp para leer ficheros PDF.
        Dim objPaginaPdf As PdfImportedPage = Nothing    'Representa una página PDF en iTextSharp.
        Dim numeroPaginasPdf As Integer                  'Número de páginas en un PDF.
        Dim iContador As Integer                         'Para utilizar en el for.

        Dim sAuxiliar As String = String.Empty

        'Procesos y libros Word.
        Dim processWord As Object = CreateObject("Word.Application")
        Dim bookWord As Object = CreateObject("Word.Document")

        Dim sPdfCombinado As String = ""

        Try
            If listaNombresArchivosNoCombinados Is Nothing Then listaNombresArchivosNoCombinados = New List(Of String)
            Dim openFile As New SaveFileDialog()
            Dim rutaOrigen As String = WindowsAPI.CogerCarpetaTemporalGalvara & "\ARCHIVOS\"

            If nombreCompletoPdfCombinado = String.Empty Then
                openFile.FileName = "PdfCombinado" & _
                                    Year(Now) & Month(Now) & Now.Day & Now.Hour & Now.Minute & Now.Second & ".pdf"

                If openFile.ShowDialog <> Windows.Forms.DialogResult.OK Then
                    Exit Function
                End If

                nombreCompletoPdfCombinado = openFile.FileName
            End If


            'Creamos el fichero de salida.
            objDocumento = New Document()

            ' FileMode.Create replaces any existing file with the same name.
            objFicheroSalida = New System.IO.FileStream(nombreCompletoPdfCombinado, System.IO.FileMode.Create, System.IO.FileAccess.Write)

            'Recorremos los ficheros a combinar.
            For Each sAuxiliar In listaNombresArchivos
                ' Null or empty entries are skipped.
                If CStr(Datos.IsNullOrNothing(sAuxiliar, "")) <> String.Empty Then
                    ' One missing file ends the whole merge, and the function returns an empty
                    ' string.
                    If Not My.Computer.FileSystem.FileExists(sAuxiliar) Then
                        Exit Function
                    End If

                    Dim sExtension As String = ModuloArchivos.TransferirArchivo.ExtraerExtension(sAuxiliar)
                    sExtension = sExtension.ToLower
                    ' The type is chosen by whether the lower-cased extension contains "pdf",
                    ' "jpg"/"jpeg" or "doc". Any other file is skipped without notice.
                    If InStr(sExtension, "pdf") <> 0 Then
                        'Creamos el PdfCopy que actuará
                        'asignándole el fichero donde copiar y el documento origen.
                        If objCopiadorPdf Is Nothing Then
                            objCopiadorPdf = New PdfCopy(objDocumento, objFicheroSalida)
                            objDocumento.Open()
                        End If


                        Dim bError As Boolean = False
                        Try
                            objLectorPdf = New PdfReader(sAuxiliar)
                            ' A PDF that needs a password or lacks full permissions is not merged.
                            ' It is copied next to the output and listed in
                            ' listaNombresArchivosNoCombinados.
                            If objLectorPdf.IsOpenedWithFullPermissions = False Then
                                bError = True
                            End If
                        Catch ex As iTextSharp.text.exceptions.BadPasswordException
                            bError = True
                        End Try

                        If bError Then

                            Dim sNombreArchivo() = sAuxiliar.Split("\")
                            Dim nombreArchivo As String = sNombreArchivo(sNombreArchivo.Length - 1)
                            Dim nuevoNombre() As String = nombreCompletoPdfCombinado.Split("\")
                            ' The copy keeps the source file name inside the output folder.
                            ' Example: output C:\Sal\Comb.pdf and source D:\Doc\Prot.pdf give
                            ' C:\Sal\Prot.pdf, overwriting any file already there.
                            Dim nuevoNombreSinExtension As String = Replace(nombreCompletoPdfCombinado, nuevoNombre(nuevoNombre.Length - 1), nombreArchivo)

                            My.Computer.FileSystem.CopyFile(sAuxiliar, nuevoNombreSinExtension, True)

                            If Not objLectorPdf Is Nothing Then
                                objLectorPdf.Close()
                                objLectorPdf.Dispose()
                                objLectorPdf = Nothing
                            End If

                            listaNombresArchivosNoCombinados.Add(sAuxiliar)
                        Else
                            'Para desbloquear los pdfs
                            objLectorPdf.ResetReleasePage()
                            numeroPaginasPdf = objLectorPdf.NumberOfPages
                            For iContador = 1 To numeroPaginasPdf

                                ' The page size is set before NewPage so each imported page keeps
                                ' its own size and rotation. iText pages are numbered from 1.
                                objDocumento.SetPageSize(objLectorPdf.GetPageSizeWithRotation(iContador))
                                objDocumento.NewPage()
                                objPaginaPdf = objCopiadorPdf.GetImportedPage(objLectorPdf, iContador)
                                objCopiadorPdf.AddPage(objPaginaPdf)
                            Next

                            If Not objLectorPdf Is Nothing Then
                                objLectorPdf.Close()
                                objLectorPdf.Dispose()
                                objLectorPdf = Nothing
                            End If
                        End If

                    ElseIf InStr(sExtension, "jpg") <> 0 OrElse InStr(sExtension, "jpeg") <> 0 Then
                        ' Temporary names use the time to the second, so images handled within the
                        ' same second reuse one name. Each file is read back before the next one
                        ' is written.
                        Dim sRutaFicheroPdf As String = rutaOrigen & "\CombinarJpg" & _
                                                        Year(Now) & Month(Now) & Now.Day & Now.Hour & Now.Minute & Now.Second & ".pdf"
                        Dim objDocumentoJpg As New Document
                        Dim objFicheroSalidaJpg As New System.IO.FileStream(sRutaFicheroPdf, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                        Dim objEscritorPdfJpg As PdfWriter = PdfWriter.GetInstance(objDocumentoJpg, objFicheroSalidaJpg)

                        'Abrimos el documento para crear UNA página con el tamaño requerido, en nuestro caso, es una página A4.
                        objDocumentoJpg.Open()

                        'Iniciamos una nueva página de iText.
                        objDocumentoJpg.NewPage()

                        'Creamos una imagen con la ruta destino.
                        Dim instancia As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(sAuxiliar)

                        'Comprobamos su ancho y alto.
                        If instancia.Height > instancia.Width Then

                            'Establecemos la escala a la que se adaptará la imagen en la página A4.
                            'En este caso, su alto redimensionado a 700. Ya que es la que ocupa mayor espacio.
                            Dim fEscalaX As Single = 0
                            ' Portrait images are scaled so their height becomes 700, and
                            ' ScalePercent takes a percentage. Example: a height of 1400 gives
                            ' 0.5, so 50%.
                            fEscalaX = 700 / instancia.Height

                            instancia.ScalePercent(fEscalaX * 100)
                        Else

                            'Establecemos la escala a la que se adaptará la imagen en la página A4.
                            'En este caso, su ancho redimensionado a 540. Ya que es la que ocupa mayor espacio.
                            Dim fEscalaY As Single = 0
                            ' Landscape and square images are scaled so their width becomes 540.
                            ' Example: a width of 1080 gives 50%.
                            fEscalaY = 540 / instancia.Width

                            instancia.ScalePercent(fEscalaY * 100)
                        End If

                        'Añadimos la imagen con el alto redimensionado al documento PDF proporcional.
                        objDocumentoJpg.Add(instancia)

                        'Cerramos el documento.
                        objDocumentoJpg.Close()
                        objDocumentoJpg.Dispose()
                        objDocumentoJpg = Nothing

                        objFicheroSalidaJpg.Close()
                        objFicheroSalidaJpg.Dispose()
                        objFicheroSalidaJpg = Nothing
                        objEscritorPdfJpg.Close()
                        objEscritorPdfJpg.Dispose()
                        objEscritorPdfJpg = Nothing

                        'Creamos el PdfCopy que actuará
                        'asignándole el fichero donde copiar y el documento origen.
                        If objCopiadorPdf Is Nothing Then
                            objCopiadorPdf = New PdfCopy(objDocumento, objFicheroSalida)
                            objDocumento.Open()
                        End If

                        objLectorPdf = New PdfReader(sRutaFicheroPdf)
                        numeroPaginasPdf = objLectorPdf.NumberOfPages
                        For iContador = 1 To numeroPaginasPdf

                            objDocumento.SetPageSize(objLectorPdf.GetPageSizeWithRotation(iContador))
                            objDocumento.NewPage()
                            objPaginaPdf = objCopiadorPdf.GetImportedPage(objLectorPdf, iContador)
                            objCopiadorPdf.AddPage(objPaginaPdf)

                        Next

                        If Not objLectorPdf Is Nothing Then
                            objLectorPdf.Close()
                            objLectorPdf.Dispose()
                            objLectorPdf = Nothing
                        End If

                    ElseIf InStr(sExtension, "doc") <> 0 OrElse InStr(sExtension, "docx") <> 0 Then

                        Dim rutaArchivoOrigen = sAuxiliar
                        Dim sRutaFicheroPdf As String = rutaOrigen & "\CombinarWord" & _
                                                        Year(Now) & Month(Now) & Now.Day & Now.Hour & Now.Minute & Now.Second & ".pdf"

                        'Exportar a PDF.
                        Dim formatoDeExportado As Integer = 17 '   wdExportFormatPDF	    17	    Portable Document Format (PDF)
                        '                                       wdExportFormatXPS	    18	    XPS Document Format

                        'No abrir el documento después de exportarlo.
                        Dim abrirDespuesDeExportar As Boolean = False

                        'Optimizar.
                        Dim optimizarAuxiliar As Integer = 0   'WdExportOptimizeFor.wdExportOptimizeForPrint    0	Gives the printed document better quality by using the printer field in File, Page Setup.
                        '                                       wdExportOptimizeForOnScreen	1	Gives the online document a smaller file size.


                        'Rango.
                        'Determina que rango de objectos se exportará con cada documento.
                        Dim rangoDeExportadoAuxiliar As Integer = 0 '   wdExportAllDocument	            0	Export the entire document.
                        '                                               wdExportCurrentPage	            1	Export only the current page.
                        '                                               wdExportFromTo	                2	Specify a page range.
                        '                                               wdExportSelection	            3	Export only the selection.
                        '   0,1,3     -> No se utiliza el From y el To.
                        '   2         -> Exportar las paginas desde - hasta. Rellenar el From y el To.
                        Dim desdePaginaAuxiliar As Integer = 0
                        Dim hastaPaginaAuxiliar As Integer = 0
                        Dim contenidoQueSeVaAExportar As Integer = 0    'wdExportDocumentContent	0	Export only the document content.
                        Dim incluirPropiedadesDocumento As Boolean = True
                        Dim mantenerIRM As Boolean = True
                        Dim crearMarcadores As Integer = 2              'wdExportCreateWordBookmarks	2
                        Dim etiquetasEstructura As Boolean = True
                        Dim fuentesBitmap As Boolean = True
                        Dim usarISO19005 As Boolean = False

                        If bookWord IsNot Nothing Then
                            bookWord = Nothing
                        End If

                        'Lo abrimos siempre, si lo tenemos abierto, Word nos devuelve ese documento.
                        bookWord = processWord.Documents.Open(rutaArchivoOrigen)

                        'Ahora creamos el pdf.
                        If bookWord IsNot Nothing Then
                            bookWord.ExportAsFixedFormat(sRutaFicheroPdf, formatoDeExportado, abrirDespuesDeExportar, optimizarAuxiliar, _
                                                         rangoDeExportadoAuxiliar, desdePaginaAuxiliar, hastaPaginaAuxiliar, contenidoQueSeVaAExportar, _
                                                         incluirPropiedadesDocumento, mantenerIRM, crearMarcadores, etiquetasEstructura, _
                                                         fuentesBitmap, usarISO19005)
                        End If

                        GC.Collect()
                        GC.WaitForPendingFinalizers()
                        GC.Collect()
                        GC.WaitForPendingFinalizers()

                        ' Closed without saving, so the source document is not changed.
                        bookWord.Close(False)

                        If objCopiadorPdf Is Nothing Then
                            objCopiadorPdf = New PdfCopy(objDocumento, objFicheroSalida)
                            objDocumento.Open()
                        End If

                        'Importamos las paginas.
                        objLectorPdf = New PdfReader(sRutaFicheroPdf)
                        numeroPaginasPdf = objLectorPdf.NumberOfPages
                        For iContador = 1 To numeroPaginasPdf
                            objDocumento.SetPageSize(objLectorPdf.GetPageSizeWithRotation(iContador))
                            objDocumento.NewPage()
                            objPaginaPdf = objCopiadorPdf.GetImportedPage(objLectorPdf, iContador)
                            objCopiadorPdf.AddPage(objPaginaPdf)
                        Next

                        If Not objLectorPdf Is Nothing Then
                            objLectorPdf.Close()
                            objLectorPdf.Dispose()
                            objLectorPdf = Nothing
                        End If

                        ' The temporary PDF is removed only after its reader has been closed.
                        If My.Computer.FileSystem.FileExists(sRutaFicheroPdf) Then
                            My.Computer.FileSystem.DeleteFile(sRutaFicheroPdf)
                        End If
                    End If
                End If
            Next

            sPdfCombinado = nombreCompletoPdfCombinado

            'Liberamos recursos.
            If Not objDocumento Is Nothing Then
                objDocumento.Close()
                objDocumento.Dispose()
                objDocumento = Nothing
            End If

            If Not objFicheroSalida Is Nothing Then
                objFicheroSalida.Close()
                objFicheroSalida.Dispose()
                objFicheroSalida = Nothing
            End If

            If Not objLectorPdf Is Nothing Then
                objLectorPdf.Close()
                objLectorPdf.Dispose()
                objLectorPdf = Nothing
            End If

            If Not objCopiadorPdf Is Nothing Then
                objCopiadorPdf.Close()
                objCopiadorPdf.Dispose()
                objCopiadorPdf = Nothing
            End If

            If abrir Then
                Dim sOrden As String
                sOrden = "explorer.exe /select,""" & nombreCompletoPdfCombinado & """"
                Shell(sOrden, AppWinStyle.NormalFocus, False)
            End If

            If bookWord IsNot Nothing Then
                bookWord = Nothing
            End If

            If processWord IsNot Nothing Then
                processWord.Quit()
                processWord = Nothing
            End If
        Catch ex As Exception
            'Liberamos recursos.
            If objLectorPdf IsNot Nothing Then
                objLectorPdf.Close()
                objLectorPdf = Nothing
            End If

            Try
                If objDocumento IsNot Nothing AndAlso objDocumento.IsOpen Then objDocumento.Close()
                If objCopiadorPdf IsNot Nothing Then objCopiadorPdf.Close()
            Catch
            End Try

            If objFicheroSalida IsNot Nothing Then
                objFicheroSalida.Close()
                objFicheroSalida = Nothing
            End If

            If bookWord IsNot Nothing Then
                bookWord = Nothing
            End If

            If processWord IsNot Nothing Then
                processWord.Quit()
                processWord = Nothing
            End If

            ' The message names the file being processed when the error occurred.
            MsgBox(ex.Message & vbNewLine & sAuxiliar, MsgBoxStyle.Information, "Error al combinar pdf.")
            sPdfCombinado = String.Empty
        Finally
            ' Assigning the result in Finally makes every exit return sPdfCombinado, including
            ' Exit Function on a cancelled dialog or a missing file. sPdfCombinado is set only
            ' after the loop completes, so any early exit or error returns an empty string.
            CombinarArchivosPdf = sPdfCombinado
        End Try
    End Function

    ''' <summary>
    ''' Comprime un archivo PDF. El archivo comprimido, se guarda como un nuevo archivo.
    ''' </summary>
    ''' <param name="sDireccionArchivoPdf">En esta ruta debe estar el archivo PDF a comprimir.</param>
    ''' <param name="sDireccionArchivoComprimidoPdf">En esta ruta se generara el archivo PDF comprimido.</param>
    Public Shared Sub ComprimirPDF(ByVal sDireccionArchivoPdf As String, ByVal sDireccionArchivoComprimidoPdf As String)
        Try
            Dim Options As New RasterEdge.XDoc.PDF.PDFOptimizeOptions()

            ' Monochrome images above 300 dpi are averaged down to 150 dpi and stored as CCITT
            ' Group 4.
            Options.MonochromeImageOptions.DownsampleMode = RasterEdge.XDoc.PDF.ImageDownsampleMode.Average
            Options.MonochromeImageOptions.MaxResolutionLimit = 300
            Options.MonochromeImageOptions.TargetResolution = 150
            Options.MonochromeImageOptions.KeepCompressionMode = True

            Options.MonochromeImageOptions.Compression = RasterEdge.XDoc.PDF.PDFCompression.CCITT_G4


            ' Grayscale images above 120 dpi are brought down to 96 dpi with bicubic sampling and
            ' stored as high-quality JPEG.
            Options.GrayscaleImageOptions.DownsampleMode = RasterEdge.XDoc.PDF.ImageDownsampleMode.Bicubic
            Options.GrayscaleImageOptions.MaxResolutionLimit = 120
            Options.GrayscaleImageOptions.TargetResolution = 96
            Options.GrayscaleImageOptions.KeepCompressionMode = True

            Options.GrayscaleImageOptions.Compression = RasterEdge.XDoc.PDF.PDFCompression.JPEG
            Options.GrayscaleImageOptions.JPEGImageQualityLevel = RasterEdge.XDoc.PDF.JPEGImageQualityLevel.High

            ' Colour images use the same 120/96 dpi limits, with averaging and high-quality JPEG.
            Options.ColorImageOptions.DownsampleMode = RasterEdge.XDoc.PDF.ImageDownsampleMode.Average
            Options.ColorImageOptions.MaxResolutionLimit = 120
            Options.ColorImageOptions.TargetResolution = 96
            Options.ColorImageOptions.KeepCompressionMode = True

            Options.ColorImageOptions.Compression = RasterEdge.XDoc.PDF.PDFCompression.JPEG
            Options.ColorImageOptions.JPEGImageQualityLevel = RasterEdge.XDoc.PDF.JPEGImageQualityLevel.High

            ' The source file is left as it is; the result is written to the second path.
            RasterEdge.XDoc.PDF.PDFOptimizer.Optimize(sDireccionArchivoPdf, sDireccionArchivoComprimidoPdf, Options)
        Catch ex As Exception
            ' Any failure is passed on to the caller.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds a hidden viewer around an empty dynamic report and then discards it. Every exception
    ''' is swallowed.
    ''' </summary>
    Public Shared Sub ReportDummy()

        Try
            Dim dt As New DataSetDinamico.DataTableDinamicoDataTable
            'Se inicializa el informe.
            Dim objReport As New CrystalReportDinamico1

            'Asignamos el dataset al report.
            objReport.SetDataSource(dt)

            'Creamos la vista del report.
            Dim reportViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
            reportViewer.Visible = False
            reportViewer.ActiveViewIndex = 0
            reportViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            reportViewer.DisplayGroupTree = False
            reportViewer.Dock = System.Windows.Forms.DockStyle.Fill
            reportViewer.Location = New System.Drawing.Point(0, 0)
            reportViewer.Name = "CrystalReportViewer"

            reportViewer.ReportSource = objReport

            reportViewer = Nothing

            objReport.Close()
            objReport.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' ToolboxItem(False) keeps this component out of the toolbox. Its properties appear in the
    ''' Properties window under "Varios (módulo de informes)".
    ''' </summary>
    <System.ComponentModel.ToolboxItem(False)> _
     Public Class InformacionInformes
        Inherits System.ComponentModel.Component

        ''' <summary>
        ''' Para usar la versión 2 del módulo de informes.
        ''' </summary>
        <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Varios (módulo de informes)"), System.ComponentModel.DefaultValue(False), System.ComponentModel.Description("Obtiene o establece si se usará la versión 2 del módulo de informes.")> _
        Public Property UsarVersion2() As Boolean
            Get
                Return bUsarVersion2
            End Get
            Set(ByVal value As Boolean)
                bUsarVersion2 = value
            End Set
        End Property
        Private bUsarVersion2 As Boolean

        ''' <summary>
        ''' Para usar el módulo de informes.
        ''' </summary>
        <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Varios (módulo de informes)"), System.ComponentModel.DefaultValue(False), System.ComponentModel.Description("Obtiene o establece si en este formulario está activo el módulo de informes.")> _
        Public Property ModuloInformesActivo() As Boolean
            Get
                Return bModuloInformesActivo
            End Get
            Set(ByVal value As Boolean)
                bModuloInformesActivo = value
            End Set
        End Property
        Private bModuloInformesActivo As Boolean

        <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Varios (módulo de informes)"), System.ComponentModel.DefaultValue(False), System.ComponentModel.Description("Obtiene o establece si en el formulario el menú de la barra se ve en vertical.")>
        Public Property VisualizacionVertical As Boolean
            Get
                Return bVisualizacionVertical
            End Get
            Set(value As Boolean)
                bVisualizacionVertical = value
            End Set
        End Property
        Private bVisualizacionVertical As Boolean

        ''' <summary>
        ''' IdOrigenImpresion de los informes a mostrar.
        ''' </summary>
        <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Varios (módulo de informes)"), System.ComponentModel.DefaultValue(0), System.ComponentModel.Description("Obtiene o establece el IdOrigenImpresion de los informes a mostrar.")> _
        Public Property IdOrigenImpresion() As Integer
            Get
                Return iIdOrigenImpresion
            End Get
            Set(ByVal value As Integer)
                iIdOrigenImpresion = value
            End Set
        End Property
        Private iIdOrigenImpresion As Integer

        ''' <summary>
        ''' Campo del grid para enviar emails.
        ''' </summary>
        <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Varios (módulo de informes)"), System.ComponentModel.DefaultValue(""), System.ComponentModel.Description("Obtiene o establece el campo del grid que contiene el email y que se utiliza para enviar emails desde el módulo de informes.")> _
        Public Property CampoEmail() As String
            Get
                Return sCampoEmail
            End Get
            Set(ByVal value As String)
                sCampoEmail = value
            End Set
        End Property
        Private sCampoEmail As String

        ''' <summary>
        ''' Campo del grid para identificador.
        ''' </summary>
        <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Varios (módulo de informes)"), System.ComponentModel.DefaultValue(""), System.ComponentModel.Description("Obtiene o establece el campo del grid que contiene el campo identificador, preferentemente entendible por el usuario (p.e. un código).")> _
        Public Property CampoIdentificador() As String
            Get
                Return sCampoIdentificador
            End Get
            Set(ByVal value As String)
                sCampoIdentificador = value
            End Set
        End Property
        Private sCampoIdentificador As String

        ''' <summary>
        ''' Filtro que se utiliza para obtener el IdSociedad, si no se cubre no se envía.
        ''' </summary>
        <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Varios (módulo de informes)"), System.ComponentModel.Description("Obtiene o establece el control filtro de sociedad que se utiliza para obtener el IdSociedad, si no se cubre no se envía.")> _
        Public Property FiltroComboSociedad() As FiltroCombo
            Get
                Return myFiltroComboSociedad
            End Get
            Set(ByVal value As FiltroCombo)
                myFiltroComboSociedad = value
            End Set
        End Property
        Private myFiltroComboSociedad As FiltroCombo

        <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Varios (módulo de informes)"), System.ComponentModel.DefaultValue(False), System.ComponentModel.Description("Obtiene o establece si se concatena el valor id único de tabla al nombre del archivo generado.")> _
        Public Property ConcatenarCampoValorId() As Boolean
            Get
                Return bConcatenarCampoValorId
            End Get
            Set(ByVal value As Boolean)
                bConcatenarCampoValorId = value
            End Set
        End Property
        Private bConcatenarCampoValorId As Boolean

        ''' <summary>
        ''' Obtiene o establece si se muestra un menú de configuración de los destinatarios de email.
        ''' </summary>
        <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Varios (módulo de informes)"), System.ComponentModel.DefaultValue(False), System.ComponentModel.Description("Obtiene o establece si se muestra un menú de configuración de los destinatarios de email.")> _
        Public Property MostrarConfigurarDestinatarios() As Boolean
            Get
                Return bMostrarConfigurarDestinatarios
            End Get
            Set(ByVal value As Boolean)
                bMostrarConfigurarDestinatarios = value
            End Set
        End Property
        Private bMostrarConfigurarDestinatarios As Boolean

        ''' <summary>
        ''' Opciones para informes personalizados.
        ''' </summary>
        <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Varios (módulo de informes)"), System.ComponentModel.DefaultValue(False), System.ComponentModel.Description("Obtiene o establece si se mostrarán las opciones para informes personalizados.")> _
        Public Property MostrarOpcionesInformesPersonalizados() As Boolean
            Get
                Return bMostrarOpcionesInformesPersonalizados
            End Get
            Set(ByVal value As Boolean)
                bMostrarOpcionesInformesPersonalizados = value
            End Set
        End Property
        Private bMostrarOpcionesInformesPersonalizados As Boolean

        ''' <summary>
        ''' Botón para ver el registro de avisos.
        ''' </summary>
        <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Varios (módulo de informes)"), System.ComponentModel.DefaultValue(False), System.ComponentModel.Description("Obtiene o establece si se mostrará el botón para ver el registro de avisos.")> _
        Public Property MostrarRegistroAvisos() As Boolean
            Get
                Return bMostrarRegistroAvisos
            End Get
            Set(ByVal value As Boolean)
                bMostrarRegistroAvisos = value
            End Set
        End Property
        Private bMostrarRegistroAvisos As Boolean

    End Class

    Public Class GestorDocumentos
        Public Property Ruta() As String
            Get
                Return sRuta
            End Get
            Set(ByVal value As String)
                sRuta = value
            End Set
        End Property
        Private sRuta As String

        Public Property Guardar() As Boolean
            Get
                Return bGuardar
            End Get
            Set(ByVal value As Boolean)
                bGuardar = value
            End Set
        End Property
        Private bGuardar As Boolean = False

        Public Property Mostrar() As Boolean
            Get
                Return bMostrar
            End Get
            Set(ByVal value As Boolean)
                bMostrar = value
            End Set
        End Property
        Private bMostrar As Boolean = True

        Public Property Id() As Integer
            Get
                Return iId
            End Get
            Set(ByVal value As Integer)
                iId = value
            End Set
        End Property
        Private iId As Integer
    End Class

    <System.ComponentModel.ToolboxItem(False)> _
    Public Class PrintDocumentTextoPlano
        Inherits System.Drawing.Printing.PrintDocument

        Public Property CadenaAImprimir() As String
            Get
                Return sCadenaAImprimir
            End Get
            Set(ByVal value As String)
                sCadenaAImprimir = value
            End Set
        End Property
        Private sCadenaAImprimir As String

        ''' <summary>
        ''' Overloads hides the base DocumentName only for calls made through
        ''' PrintDocumentTextoPlano. Setting it through a PrintDocument reference does not load the
        ''' text.
        ''' </summary>
        Public Overloads Property DocumentName() As String
            Get
                Return MyBase.DocumentName

            End Get
            Set(ByVal value As String)
                MyBase.DocumentName = value

                ' The file is opened for reading only and shared for reading and writing, so a
                ' read-only file, or one another program holds open, can still be read. The whole file
                ' is read into memory at once.
                Using reader = New System.IO.FileStream(MyBase.DocumentName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
                    Using texto = New System.IO.StreamReader(reader)
                        sCadenaAImprimir = texto.ReadToEnd
                    End Using
                End Using
            End Set
        End Property

    End Class
End Class
End Namespace
