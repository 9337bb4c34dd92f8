#Region "Imports"
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Export.Pdf
Imports System.IO
Imports Recursos.Comun
Imports System.Collections.Generic
Imports System.Windows.Forms

Imports System.Xml

#End Region

Namespace ImpresionInformes2

''' <summary>
''' Report handler for ActiveReports layouts (.rpx). Unlike the file-based handlers, it keeps a
''' loaded, parameterised ActiveReport object on the Informe. Viewing and printing work on that
''' object, and only saving produces a PDF file on disk.
''' </summary>
Public Class ManejadorInformeActiveReports
    Inherits ManejadorInforme

#Region "Declaraciones"
    ''' <summary>
    ''' PDF exporter created once per handler and reused by every GuardarCopia call to turn the
    ''' rendered document into a file.
    ''' </summary>
    Private myPdfExport As PdfExport
#End Region

    ''' <summary>
    ''' True because EscribirInterno hands the report object to the Informe through
    ''' EstablecerObjetoEscritoEnMemoria instead of writing a file copy.
    ''' </summary>
    Public Overrides ReadOnly Property EscribeEnMemoria As Boolean
        Get
            Return True
        End Get
    End Property

#Region "Constructores"
    Public Sub New(ByRef objetoImpresion As ImpresionInformes2)
        MyBase.New(objetoImpresion)
        myPdfExport = New PdfExport
        myExtensionesSoportadas.Add(".rpx")
    End Sub
#End Region

#Region "Leer/Visualizar/Imprimir/Guardar"

#Region "Escribir"

    ''' <summary>
    ''' Builds the report object in four steps: it ensures the ODBC entry, loads the layout from the
    ''' Informe's file, points the layout's SQL data source at the current connection and fills the
    ''' report parameters. Visualizar, Imprimir and GuardarCopia all read ObjetoEscritoEnMemoria, so
    ''' this method must run before them.
    ''' </summary>
    Protected Overrides Sub EscribirInterno(ByRef informe As Informe)

#Region "Declaraciones"
        Dim ar As ActiveReport
        Dim SqlDb As DataDynamics.ActiveReports.DataSources.SqlDBDataSource
        Dim cadenaFiltro As String = String.Empty
        Dim parametros As New Dictionary(Of String, String)
#End Region

        ar = New ActiveReport

        'Crear el ODBC
        If Not String.IsNullOrEmpty(GLOBAL_OdbcTemporalAplicacion) _
             AndAlso Not WindowsAPI.CrearODBCUsuario(GLOBAL_OdbcTemporalAplicacion, _
                                                     GLOBAL_Conexion.CogerServidor(), _
                                                     GLOBAL_Conexion.BaseDatos) Then
            ' The ODBC step only runs when a temporary ODBC name is configured. If creating it
            ' fails, the method stops here and no object is stored on the Informe.
            MsgBox("Se produjo un error al visualizar el report.", MsgBoxStyle.Exclamation, "Error")
            Exit Sub
        End If

        ' The layout file must be readable XML. The Using block closes the reader even if
        ' LoadLayout throws.
        Using lectorLayout As New XmlTextReader(informe.FileInfo.FullName)
            ar.LoadLayout(lectorLayout)
        End Using


        ' DataSource is converted implicitly, so the layout must define a SqlDBDataSource. The
        ' connection string stored in the layout is replaced with the application's current one.
        SqlDb = ar.DataSource
        SqlDb.ConnectionString = GLOBAL_Conexion.CogeConexion().ConnectionString

        ' CogerFiltroYParametros fills both ByRef arguments, but only the parameters are applied
        ' to the report.
        informe.CogerFiltroYParametros(cadenaFiltro, parametros)

        If parametros Is Nothing = False Then
            ' Each key must name a parameter declared in the layout. For example, the entry
            ' "IdFactura" -> "15" sets ar.Parameters("IdFactura").Value to "15".
            For Each Key As String In parametros.Keys
                ar.Parameters(Key).Value = parametros(Key)
            Next
        End If


        informe.EstablecerObjetoEscritoEnMemoria(ar)
    End Sub
#End Region

#Region "Visualizar"

    ''' <summary>
    ''' Shows the in-memory report in a new non-modal child window of the main MDI form. The report
    ''' is handed over as an object, not as a file path.
    ''' </summary>
    Protected Overrides Sub VisualizarInterno(ByRef informe As Informe)
        Dim vf As VisualizadorForm
        Dim ar As ActiveReport

        vf = New VisualizadorForm

        vf.MdiParent = GLOBAL_FormularioPrincipalInstancia

        ar = informe.ObjetoEscritoEnMemoria

        vf.ActiveReport = ar

        vf.Show()

    End Sub
#End Region

#Region "Imprimir"

    ''' <summary>
    ''' Prints the in-memory report on the configured printer, or on the system default when none is
    ''' configured. If neither gives a name, it warns and prints nothing.
    ''' </summary>
    Protected Overrides Sub ImprimirInterno(ByRef informe As Informe)
        'Mejora propuesta en v.2.9.2 Pasarle el nombre de la impresora
        Dim configuracionImprimir As ConfiguracionImprimir
        Dim ar As ActiveReport
        Dim nombreImpresora As String

        configuracionImprimir = Me.myObjetoImpresion.ConfiguracionImprimir
        ar = informe.ObjetoEscritoEnMemoria


        If String.IsNullOrEmpty(configuracionImprimir.Impresora) Then
            Dim nombreImpresoraPorDefecto As String
            nombreImpresoraPorDefecto = WindowsAPI.CogerImpresoraPorDefecto()

            If String.IsNullOrEmpty(nombreImpresoraPorDefecto) Then
                MsgBox("No hay impresora predeterminada.", MsgBoxStyle.Exclamation, "Imprimir")
                Exit Sub
            Else
                nombreImpresora = nombreImpresoraPorDefecto
            End If
        Else
            nombreImpresora = configuracionImprimir.Impresora
        End If

        ar.Document.Printer.PrinterName = nombreImpresora

        ' Copies and collation come straight from ConfiguracionImprimir and are set on the
        ' document's printer before printing.
        ar.Document.Printer.PrinterSettings.Copies = configuracionImprimir.Copias
        ar.Document.Printer.PrinterSettings.Collate = configuracionImprimir.Intercalar

        ' Runs the report only if it has no pages yet, so a document that is already rendered is
        ' printed as it is instead of being generated again.
        If ar.Document.Pages.Count = 0 Then
            ar.Run()
        End If
        ' The two False arguments print without showing the print dialog or a progress dialog.
        ar.Document.Print(False, False)

    End Sub
#End Region

#Region "Guardar copia de seguridad"

    ''' <summary>
    ''' Exports the in-memory report to a PDF beside the layout file and records it in
    ''' FileInfoGuardado. For example, layout C:\Informes\Factura.rpx gives C:\Informes\Factura +
    ''' GeneraNombreArchivo + .pdf.
    ''' </summary>
    Public Overrides Sub GuardarCopia(ByRef informe As Informe)
        Dim fi As IO.FileInfo
        Dim rutaArchivo As String
        Dim objetoEscritoEnMemoria As ActiveReport

        fi = informe.FileInfo

        rutaArchivo = fi.DirectoryName & "\" & fi.Name.Replace(fi.Extension, String.Empty) & Office.GeneraNombreArchivo & ".pdf"

        ' The export happens once per Informe. Once FileInfoGuardado is set, later calls keep the
        ' existing PDF and do not export again.
        If informe.FileInfoGuardado Is Nothing Then
            objetoEscritoEnMemoria = informe.ObjetoEscritoEnMemoria
            If objetoEscritoEnMemoria.Document.Pages.Count = 0 Then
                objetoEscritoEnMemoria.Run()
            End If
            myPdfExport.Export(objetoEscritoEnMemoria.Document, rutaArchivo)

            informe.FileInfoGuardado = New IO.FileInfo(rutaArchivo)
        End If

    End Sub
#End Region

#Region "Guardar definitivo"

    ''' <summary>
    ''' Guarda el informe.
    ''' </summary>
    ''' <remarks>
    ''' Se podría haber creado otra función que dependa de myObjetoImpresión pero no me parece tan 
    ''' fácil de implementar.
    ''' </remarks>
    Protected Overrides Sub GuardarInterno(ByRef informe As Informe)
        ' Saving always works on the PDF copy, so GuardarCopia runs first to guarantee
        ' FileInfoGuardado. OpcionesGuardarComo is not consulted here because the copy is already
        ' a PDF.
        Dim configuracionGuardar As ConfiguracionGuardar
        configuracionGuardar = Me.myObjetoImpresion.ConfiguracionGuardar
        Me.GuardarCopia(informe)

        ' With the file module enabled, the PDF is registered there. The record id comes from the
        ' CampoId column of the first record, so ListaRegistros must hold at least one record.
        If configuracionGuardar.UsarModuloArchivos Then
            ' An IdTipoPropietario equal to Nothing (its type's default) cancels the save with a
            ' warning. The PDF copy already written stays on disk.
            If Me.myObjetoImpresion.IdTipoPropietario = Nothing Then
                MsgBox("No se ha suministrado el IdTipoPropietario.", MsgBoxStyle.Exclamation, "Guardar")
                Exit Sub
            Else
                informe.AsignarEnModuloArchivos(Me.myObjetoImpresion.ConfiguracionModuloArchivos.IdTipoPropietario,
                                                Me.myObjetoImpresion.ConfiguracionModuloArchivos.IdArchivoTipo,
                                                informe.ListaRegistros(0).Item(Me.myObjetoImpresion.CampoId),
                                                String.Empty, informe.FileInfoGuardado.FullName)
            End If
        Else
            Select Case configuracionGuardar.AccionGuardar
                Case ConfiguracionGuardar.TipoAccionGuardar.AbrirDirectamente
                    ' Opens the PDF through the shell with the program associated with its type.
                    ' PrepararAperturaConProgramaAsociado adjusts the start info before Start.
                    Dim processInicio As New Process
                    processInicio.StartInfo.FileName = informe.FileInfoGuardado.FullName
                    processInicio.StartInfo.UseShellExecute = True
                    WindowsAPI.PrepararAperturaConProgramaAsociado(processInicio.StartInfo)
                    processInicio.Start()
                Case ConfiguracionGuardar.TipoAccionGuardar.AbrirDialogo
                    ' The user picks a destination and the copy overwrites any file already there.
                    ' Cancelling leaves only the PDF beside the layout.
                    Using sfdGuardar As New SaveFileDialog

                    sfdGuardar.Title = "Guardar archivo " & informe.FileInfo.Name
                    sfdGuardar.AddExtension = True
                    sfdGuardar.Filter = "Portable Document Format (*.pdf) | *.pdf"
                    sfdGuardar.FileName = informe.FileInfoGuardado.Name

                    If sfdGuardar.ShowDialog = Windows.Forms.DialogResult.OK Then
                        My.Computer.FileSystem.CopyFile(informe.FileInfoGuardado.FullName, sfdGuardar.FileName, True)
                    End If
                    End Using
                ' Any other AccionGuardar leaves the PDF where GuardarCopia wrote it.
                Case Else
                    'No hay acción definida, no se hace nada.
            End Select
        End If


    End Sub
#End Region

#End Region

End Class

End Namespace
