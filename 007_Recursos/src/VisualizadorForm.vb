' Shows a report or file inside this control, choosing the viewer from what was supplied, or hands
' the file to an outside program. Load runs Visualizar. It uses an in-memory Crystal or
' ActiveReport when Ruta is empty or missing, and otherwise picks by file extension. Report files
' are docked as child viewer forms, web-type and image files get a WebBrowser or PictureBox, and
' other types are launched as processes. Those launched types set bCerrarAlCargar so the form
' closes once shown. DescargarControles tears the viewers down on closing and on RecargarArchivo,
' which lets the optional file deletion run afterwards.
Imports System.Windows.Forms
Imports Recursos.Comun.ControlUX
Imports System.Drawing.Printing
Imports Recursos.Comun
Imports Recursos.Comun.WindowsAPI
Imports Recursos.Comun.Impresiones
Imports Recursos.Comun.Threads

Public Class VisualizadorForm

#Region "Variables"

    ''' <summary>
    ''' Raised at the end of the closing handler, after the viewers are unloaded and any deletion
    ''' has been tried.
    ''' </summary>
    Public Event VisualizadorDescargado(ByVal sender As Object, ByVal e As EventArgs)

    Private myCrystalReport As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private myActiveReport As DataDynamics.ActiveReports.ActiveReport
    Private sRuta As String
    Private sFiltro As String
    Private myParametrosReport As Generic.Dictionary(Of String, String)
    Private myDataSet As DataSet
    Private myFileInfo As IO.FileInfo

    ''' <summary>
    ''' Set by Visualizar only for types opened outside this control; it makes Shown close the form
    ''' and stops the closing handler from deleting the file.
    ''' </summary>
    Private bCerrarAlCargar As Boolean
    ''' <summary>
    ''' When False, types that would be opened in their associated program are not launched at all,
    ''' except xls and ppt when Imprimir is set.
    ''' </summary>
    Private bCargarProceso As Boolean = True
    Private bEliminarArchivoAlCerrar As Boolean = False
    ''' <summary>
    ''' Visualizar sets this to True for every type shown inside the control and to False for
    ''' launched types, overwriting whatever the caller set.
    ''' </summary>
    Private bArchivoAcoplado As Boolean = False

    Private bImprimir As Boolean = False
    Private bExportarAPDF As Boolean
    Private bImprimirTelrivelModoNormalAntiguo As Boolean = False
    Private bModoImagen As Boolean

    Private WithEvents myVisualizadorReportForm As VisualizadorReportForm
    Private WithEvents myWebBrowser As WebBrowser
    Private WithEvents myPictureBox As PictureBox
    ''' <summary>
    ''' Resolved on Load; being WithEvents, its Click reaches VisualizadorForm_MouseClick.
    ''' </summary>
    Private WithEvents myForm As Form
    ''' <summary>
    ''' Captured from the first ParentChanged only; used as the reference size when choosing an
    ''' image layout.
    ''' </summary>
    Private myParentControl As Control

    'Impresora
    Private iCopias As Integer = 1
    Private bIntercalar As Boolean = True
    ''' <summary>
    ''' Evaluated once, when the instance is constructed, so the default printer is read at that
    ''' moment and not at display time.
    ''' </summary>
    Private sImpresora As String = CogerImpresoraPorDefecto()
    Private bImprimirCuadroDialogo As Boolean = True

    ''' <summary>
    ''' Handshake flags between DescargarControles and myWebBrowser_Navigated: the first asks the
    ''' next Navigated to dispose the browser, and the second reports that it did.
    ''' </summary>
    Private bNavegadorEliminar As Boolean

    Private bNavegadorEliminado As Boolean

    'Nueva imagen
    Public Property AbrirAlClick As Boolean = False

#End Region

#Region "Propiedades"

    Public Property CrystalReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Get
            Return Me.myCrystalReport
        End Get
        Set(ByVal value As CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Me.myCrystalReport = value
        End Set
    End Property

    Public Property ActiveReport() As DataDynamics.ActiveReports.ActiveReport
        Get
            Return Me.myActiveReport
        End Get
        Set(ByVal value As DataDynamics.ActiveReports.ActiveReport)
            Me.myActiveReport = value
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

    Public Property ParametrosReport() As Generic.Dictionary(Of String, String)
        Get
            Return myParametrosReport
        End Get
        Set(ByVal value As Generic.Dictionary(Of String, String))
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

    Public Property ImprimirCuadroDialogo() As Boolean
        Get
            Return bImprimirCuadroDialogo
        End Get
        Set(ByVal value As Boolean)
            bImprimirCuadroDialogo = value
        End Set
    End Property

    Public Property CargarProceso() As Boolean
        Get
            Return bCargarProceso
        End Get
        Set(ByVal value As Boolean)
            bCargarProceso = value
        End Set
    End Property

    Public Property ExportarAPDF() As Boolean
        Get
            Return bExportarAPDF
        End Get
        Set(ByVal value As Boolean)
            bExportarAPDF = value
        End Set
    End Property

    Public Property EliminarArchivoAlCerrar() As Boolean
        Get
            Return bEliminarArchivoAlCerrar
        End Get
        Set(ByVal value As Boolean)
            bEliminarArchivoAlCerrar = value
        End Set
    End Property

    Public Property ArchivoAcoplado() As Boolean
        Get
            Return bArchivoAcoplado
        End Get
        Set(ByVal value As Boolean)
            bArchivoAcoplado = value
        End Set
    End Property

    Public Property ModoImagen() As Boolean
        Get
            Return bModoImagen
        End Get
        Set(ByVal value As Boolean)
            bModoImagen = value
        End Set
    End Property


#End Region

#Region "Eventos Formulario"

    Private Sub PlantillaModiForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' When hosted in a control, the containing form is ParentForm; otherwise FindForm is
            ' used, and screen resolution handling is applied only in that case.
            If AcopladoAControl Then
                Me.myForm = Me.ParentForm
            Else
                Me.myForm = Me.FindForm
            End If

            If Not AcopladoAControl Then ControlarResolucion(Me)

            CargaIconos(Me)

            Visualizar()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub VisualizadorForm_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        Try
            ' The handler detaches itself, so myParentControl keeps the first parent the control
            ' receives, and later reparenting is ignored.
            RemoveHandler Me.ParentChanged, AddressOf VisualizadorForm_ParentChanged
            Me.myParentControl = Me.Parent
        Catch ex As Exception

        End Try
    End Sub

    Private Sub VisualizadorForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' bCerrarAlCargar is only set while Visualizar runs, during Load, so by Shown it tells
            ' whether the file went to an external program; a docked instance stays open
            ' regardless.
            If Not AcopladoAControl AndAlso Me.bCerrarAlCargar Then Me.Close()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Wired to FormClosing despite its name, so it runs before the form is gone. Unloading first
    ''' lets the browser and image release the file before deletion is attempted.
    ''' </summary>
    Private Sub VisualizadorForm_FormClosed(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            DescargarControles()

            ' Deletion is skipped when the file was handed to another program (bCerrarAlCargar),
            ' because that program may still need it. Any failure during deletion is silently
            ' ignored.
            If Not Me.bCerrarAlCargar AndAlso bEliminarArchivoAlCerrar AndAlso My.Computer.FileSystem.FileExists(Me.sRuta) Then
                Try
                    If Not ArchivoEnUso(Me.sRuta) Then
                        My.Computer.FileSystem.DeleteFile(Me.sRuta)
                    End If
                Catch
                End Try
            End If

            RaiseEvent VisualizadorDescargado(Me, EventArgs.Empty)
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

#Region "Funciones privadas"

    ''' <summary>
    ''' Chooses and builds the viewer. Layout is suspended for the whole build and resumed at the
    ''' end, through Invoke when called off the UI thread.
    ''' </summary>
    Private Sub Visualizar()
        Dim myImage As Image
        Dim myProcess As Process

        Try
            SuspendLayout()

            ' A missing file is treated like no path at all: the in-memory reports are tried in
            ' order, Crystal first, then ActiveReport, and with neither the method returns without
            ' showing anything.
            If String.IsNullOrEmpty(sRuta) OrElse Not My.Computer.FileSystem.FileExists(sRuta) Then
                If myCrystalReport IsNot Nothing Then
                    Me.bArchivoAcoplado = True

                    myVisualizadorReportForm = New VisualizadorReportForm
                    ' The in-memory Crystal path passes only the report and printing options;
                    ' Filtro, ParametrosReport and DataSet are used only when loading an rpt from
                    ' disk.
                    myVisualizadorReportForm.Report = myCrystalReport
                    myVisualizadorReportForm.Imprimir = Me.bImprimir
                    myVisualizadorReportForm.Copias = Me.iCopias
                    myVisualizadorReportForm.Intercalar = Me.bIntercalar
                    myVisualizadorReportForm.Impresora = Me.sImpresora
                    myVisualizadorReportForm.ImprimirTelrivelModoNormalAntiguo = Me.bImprimirTelrivelModoNormalAntiguo

                    AcoplarFormularioAControl(Me, myVisualizadorReportForm)

                    ' When printing, this form closes right after docking the Crystal viewer; the
                    ' ActiveReport branch below does not close.
                    If Me.bImprimir Then Me.Close()
                ElseIf myActiveReport IsNot Nothing Then
                    Me.bArchivoAcoplado = True

                    Dim myVisualizadorActiveReportForm As New VisualizadorActiveReportForm
                    myVisualizadorActiveReportForm.Report = myActiveReport
                    myVisualizadorActiveReportForm.Imprimir = Me.bImprimir
                    myVisualizadorActiveReportForm.Copias = Me.iCopias
                    myVisualizadorActiveReportForm.Intercalar = Me.bIntercalar
                    myVisualizadorActiveReportForm.Impresora = Me.sImpresora

                    AcoplarFormularioAControl(Me, myVisualizadorActiveReportForm)
                Else
                    Exit Sub
                End If
            Else
                myFileInfo = New IO.FileInfo(sRuta)

                ' The extension is lower-cased and stripped of its dot, so "Informe.PDF" gives
                ' "pdf". A file with no extension gives an empty string and falls to Case Else.
                Select Case myFileInfo.Extension.ToLower.Replace(".", String.Empty)
                    Case "rpt"
                        Me.bArchivoAcoplado = True

                        myVisualizadorReportForm = New VisualizadorReportForm
                        myVisualizadorReportForm.Ruta = Me.sRuta
                        myVisualizadorReportForm.Filtro = Me.sFiltro
                        myVisualizadorReportForm.ParametrosReport = Me.myParametrosReport
                        myVisualizadorReportForm.DataSet = Me.myDataSet
                        myVisualizadorReportForm.Imprimir = Me.bImprimir
                        myVisualizadorReportForm.Copias = Me.iCopias
                        myVisualizadorReportForm.Intercalar = Me.bIntercalar
                        myVisualizadorReportForm.Impresora = Me.sImpresora
                        myVisualizadorReportForm.ImprimirTelrivelModoNormalAntiguo = Me.bImprimirTelrivelModoNormalAntiguo

                        AcoplarFormularioAControl(Me, myVisualizadorReportForm)

                        If Me.bImprimir Then Me.Close()
                    ' ActiveReport files receive parameters and the PDF export flag but not Filtro
                    ' or DataSet.
                    Case "rpx"
                        Me.bArchivoAcoplado = True

                        Dim myVisualizadorActiveReportForm As New VisualizadorActiveReportForm
                        myVisualizadorActiveReportForm.Ruta = Me.sRuta
                        myVisualizadorActiveReportForm.ParametrosReport = Me.myParametrosReport
                        myVisualizadorActiveReportForm.Imprimir = Me.bImprimir
                        myVisualizadorActiveReportForm.ExportarPDF = Me.ExportarAPDF
                        myVisualizadorActiveReportForm.Copias = Me.iCopias
                        myVisualizadorActiveReportForm.Intercalar = Me.bIntercalar
                        myVisualizadorActiveReportForm.Impresora = Me.sImpresora

                        AcoplarFormularioAControl(Me, myVisualizadorActiveReportForm)
                    Case "csv", "htm", "html", "asp", "aspx", "xml", "pdf"
                        Me.bArchivoAcoplado = True

                        'Navegador
                        myWebBrowser = New WebBrowser()
                        ' Adding the control is marshalled to the owning thread when needed, but
                        ' Dock and Navigate below run on the calling thread.
                        If Me.Controls.Owner.InvokeRequired Then
                            Me.Controls.Owner.Invoke(New TareaBasicaParametro(AddressOf AgregarControl), New Object() {myWebBrowser})
                        Else
                            Me.Controls.Add(myWebBrowser)
                        End If

                        myWebBrowser.Dock = DockStyle.Fill
                        ' When Imprimir is set, printing waits for DocumentCompleted, which shows
                        ' the print dialog and then closes the form.
                        myWebBrowser.Navigate(sRuta)
                    Case "jpg", "jpeg", "png", "bmp", "gif"
                        Me.bArchivoAcoplado = True

                        ' Images go to a PictureBox only in ModoImagen; otherwise they are shown
                        ' by the WebBrowser like the web types.
                        If bModoImagen Then
                            myPictureBox = New PictureBox()
                            If Me.Controls.Owner.InvokeRequired Then
                                Me.Controls.Owner.Invoke(New TareaBasicaParametro(AddressOf AgregarControl), New Object() {myPictureBox})
                            Else
                                Me.Controls.Add(myPictureBox)
                            End If
                            myPictureBox.Dock = DockStyle.Fill
                            myPictureBox.BackColor = Color.White

                            ' Image.FromFile keeps the file open while the Image lives.
                            ' DescargarControles clears the reference so the forced collection
                            ' there can release it.
                            myImage = Image.FromFile(sRuta)
                            myPictureBox.BackgroundImage = myImage

                            ' The image is drawn at native size only if the container (the first
                            ' parent, or this control itself) is strictly larger in both
                            ' dimensions. For example, an 800x600 container with a 640x480 image
                            ' gives None, while a 1024x480 image gives Stretch.
                            If If(myParentControl, CType(Me, Control)).Height > myImage.Height AndAlso If(myParentControl, CType(Me, Control)).Width > myImage.Width Then
                                myPictureBox.BackgroundImageLayout = ImageLayout.None
                            Else
                                myPictureBox.BackgroundImageLayout = ImageLayout.Stretch
                            End If
                        Else
                            'Navegador
                            myWebBrowser = New WebBrowser()
                            If Me.Controls.Owner.InvokeRequired Then
                                Me.Controls.Owner.Invoke(New TareaBasicaParametro(AddressOf AgregarControl), New Object() {myWebBrowser})
                            Else
                                Me.Controls.Add(myWebBrowser)
                            End If

                            myWebBrowser.Dock = DockStyle.Fill
                            myWebBrowser.Navigate(sRuta)
                        End If
                    Case "xls", "ppt", "xlsx", "pptx"
                        Me.bArchivoAcoplado = False

                        ' xls and ppt start a process even without CargarProceso when printing,
                        ' using the Print verb in that case.
                        If Me.bCargarProceso OrElse Me.bImprimir Then
                            myProcess = New Process
                            myProcess.StartInfo.FileName = sRuta
                            If bImprimir Then myProcess.StartInfo.Verb = "Print"
                            WindowsAPI.PrepararAperturaConProgramaAsociado(myProcess.StartInfo)
                            myProcess.Start()
                        End If

                        Me.bCerrarAlCargar = True
                    Case "doc", "docx"
                        Me.bArchivoAcoplado = False

                        ' Without printing, ExportarAPDF takes priority: the document goes to
                        ' ImprimirWord with the printer found by BuscarNombreImpresora("PDF").
                        ' Only otherwise is it opened, and then only when CargarProceso is set.
                        If Not bImprimir Then
                            If bExportarAPDF Then
                                ImprimirWord(Me.sRuta, BuscarNombreImpresora("PDF"), Me.iCopias, Me.bIntercalar)
                            ElseIf Me.bCargarProceso Then
                                myProcess = New Process
                                myProcess.StartInfo.FileName = sRuta
                                WindowsAPI.PrepararAperturaConProgramaAsociado(myProcess.StartInfo)
                                myProcess.Start()
                            End If
                        Else
                            ' When printing with the dialog flag, ImprimirWord gets the configured
                            ' printer and copy settings. Without it, the shell Print verb is used
                            ' and Copias, Intercalar and Impresora play no part.
                            If bImprimirCuadroDialogo Then
                                ImprimirWord(Me.sRuta, sImpresora, Me.iCopias, Me.bIntercalar)
                            Else
                                myProcess = New Process
                                myProcess.StartInfo.FileName = sRuta
                                myProcess.StartInfo.Verb = "Print"
                                myProcess.Start()
                            End If
                        End If

                        Me.bCerrarAlCargar = True
                    ' These types and every unlisted one follow the same path: open with the
                    ' associated program if CargarProceso allows, then close on Shown.
                    Case "rar", "zip", "txt", "sql", "exe", "msg", "eml"
                        Me.bArchivoAcoplado = False

                        If Me.bCargarProceso Then
                            myProcess = New Process
                            myProcess.StartInfo.FileName = sRuta
                            WindowsAPI.PrepararAperturaConProgramaAsociado(myProcess.StartInfo)
                            myProcess.Start()
                        End If

                        Me.bCerrarAlCargar = True
                    Case Else
                        Me.bArchivoAcoplado = False

                        If Me.bCargarProceso Then
                            myProcess = New Process
                            myProcess.StartInfo.FileName = sRuta
                            WindowsAPI.PrepararAperturaConProgramaAsociado(myProcess.StartInfo)
                            myProcess.Start()
                        End If

                        Me.bCerrarAlCargar = True
                End Select
            End If

            If Me.InvokeRequired Then
                Me.Invoke(New TareaBasica(AddressOf Me.ResumirDibujado))
            Else
                Me.ResumeLayout()
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the view from sRuta after unloading the current viewers. An instance fed only an
    ''' in-memory report, with an empty path, is left empty after the unload.
    ''' </summary>
    Public Sub RecargarArchivo()
        Try
            DescargarControles()

            If Not String.IsNullOrEmpty(Me.sRuta) Then
                Visualizar()
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub myWebBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles myWebBrowser.DocumentCompleted
        Try
            ' Navigation triggered during unloading also raises this event, so the null check
            ' guards against a browser that has already been disposed.
            If myWebBrowser IsNot Nothing AndAlso Me.bImprimir Then
                myWebBrowser.ShowPrintDialog()
                Me.Close()
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Releases every viewer that may be present. It is called both on closing and before a reload,
    ''' so it must leave the fields ready for another Visualizar.
    ''' </summary>
    Private Sub DescargarControles()
        Try
            ' Only the Crystal viewer is kept in a field; the ActiveReport viewer form exists only
            ' as a local inside Visualizar.
            If Me.myVisualizadorReportForm IsNot Nothing Then Me.myVisualizadorReportForm.Dispose()

            If Me.myWebBrowser IsNot Nothing Then
                Try
                    Me.myWebBrowser.Navigate("about:blank")

                    Me.bNavegadorEliminar = True

                    ' Handshake with myWebBrowser_Navigated: the browser first goes to
                    ' about:blank, and the Navigated handler disposes it and sets
                    ' bNavegadorEliminado. Messages are pumped until that happens, or for five
                    ' seconds at most: a browser with no engine behind it (Mono's) never navigates.
                    Dim limite As Date = Date.Now.AddSeconds(5)
                    While Not Me.bNavegadorEliminado
                        If Date.Now > limite Then Throw New TimeoutException()
                        Application.DoEvents()
                    End While

                    ' The flag is reset so that a later unload, after a reload, waits again.
                    Me.bNavegadorEliminado = False
                Catch
                    ' If the blank navigation throws or never ends, the browser is disposed here
                    ' directly instead of waiting for Navigated.
                    Me.bNavegadorEliminar = False
                    Me.myWebBrowser.Dispose()
                    Me.myWebBrowser = Nothing
                End Try
            End If

            If Me.myPictureBox IsNot Nothing Then
                Me.myPictureBox.BackgroundImage = Nothing
                Me.myPictureBox.Dispose()
            End If

            ' Drops the reference taken for the extension check; the file itself is not held by
            ' FileInfo.
            If Me.myFileInfo IsNot Nothing Then myFileInfo = Nothing

            ' The forced collection and finalizer wait run after the viewers are disposed, so
            ' resources left only to finalizers, such as the cleared image, are released before
            ' the closing handler checks whether the file is in use.
            GC.Collect()
            GC.WaitForPendingFinalizers()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub myWebBrowser_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles myWebBrowser.Navigated
        ' Any navigation while the flag is clear is normal browsing and is ignored. Only the
        ' about:blank navigation started by DescargarControles disposes the browser.
        If Me.bNavegadorEliminar Then
            Me.bNavegadorEliminar = False
            Me.myWebBrowser.Dispose()
            Me.myWebBrowser = Nothing

            Me.bNavegadorEliminado = True
        End If
    End Sub

#End Region

#Region "Metodos privados"

    ''' <summary>
    ''' Target for Invoke when Visualizar finishes off the UI thread.
    ''' </summary>
    Private Sub ResumirDibujado()
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Target for the marshalled Controls.Add in Visualizar; the control arrives as Object through
    ''' the TareaBasicaParametro delegate.
    ''' </summary>
    Private Sub AgregarControl(ByVal control As Object)
        Me.Controls.Add(control)
    End Sub

    Private Sub AcoplarControl(ByVal control As Object)
        DirectCast(control, Control).Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Handles clicks on the containing form, the picture box and the Crystal viewer form. With
    ''' AbrirAlClick set, it starts explorer.exe with "root = " and the quoted path. Any quotes
    ''' inside the path are removed first, so C:\a"b.jpg becomes "C:\ab.jpg".
    ''' </summary>
    Private Sub VisualizadorForm_MouseClick(sender As Object, e As EventArgs) Handles myForm.Click, myPictureBox.Click, myVisualizadorReportForm.Click
        Try
            If Me.AbrirAlClick Then Shell("explorer.exe root = """ & Replace(sRuta, """", "") & """", AppWinStyle.NormalFocus)
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

End Class
