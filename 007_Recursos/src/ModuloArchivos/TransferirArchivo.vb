' Moves one file between a local path and one of four storages: a folder path, a SQL Server table,
' a web server or an FTP server. The move runs either on the calling thread or on a background
' thread that reports to a manager form shared by every instance. Iniciar moves onto the main
' form's UI thread, preloads upload bytes, creates the shared manager form on the first
' asynchronous run and picks a worker from ModoGuardado and the Subir flag. Workers raise the
' protected events InicioHilo, ProcesoHilo and FinHilo, and Inicio, Proceso and Final handle them
' by updating the BarraProgreso control through Invoke. Final then raises FinTransferencia and
' opens or deletes files. The chunked copy loops poll the bar's Estado, so pause, stop and cancel
' travel through that control, and GZip compression is chosen per file extension whenever the
' global extension table is loaded.
Imports System.Net
Imports System.IO
Imports System.Threading
Imports System.Drawing
Imports System.Windows.Forms
Imports Recursos.Comun
Imports System.Data.SqlClient
Imports System.IO.Compression

Namespace ModuloArchivos

    ''' <summary>
    '''     Descargar archivos en segundo plano.
    ''' </summary>
    Public Class TransferirArchivo

        ''' <summary>
        ''' Archivo
        ''' </summary>
        ''' <value></value>
        ''' <returns>Archivo</returns>
        ''' <remarks>Establece o retorna un objeto <see cref="Archivo"/> con la información de un archivo</remarks>
        Public Property Archivo() As Archivo
            Get
                Return myArchivo
            End Get
            Set(ByVal value As Archivo)
                myArchivo = value
            End Set
        End Property
        ''' <summary>
        ''' Backing field for Archivo. The compressed copy paths overwrite its RutaOrigenAlSubir,
        ''' Documento and RutaDestino to point at temporary or .gz files, so the caller's object
        ''' holds those changed values after the transfer.
        ''' </summary>
        Private myArchivo As Archivo

        ''' <summary>
        ''' Direction flag: True sends RutaOrigenAlSubir to the storage, False brings the stored
        ''' file to RutaDestinoAlDescargar. Final, CambioProgreso and FinalizacionProgreso branch on
        ''' it, as does Iniciar's worker choice.
        ''' </summary>
        Private bSubir As Boolean

        ''' <summary>
        ''' Indica si es un archivo se quiere subir o no
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Property Subir() As Boolean
            Get
                Return bSubir
            End Get
            Set(ByVal value As Boolean)
                bSubir = value
            End Set
        End Property

        ''' <summary>
        ''' The per-transfer progress control. Every worker and the Inicio, Proceso and Final
        ''' handlers dereference it, so it must be set before Iniciar runs, or each of those calls
        ''' throws inside its Try and is only logged.
        ''' </summary>
        Private myBarraProgresoTransferencia2 As BarraProgresoTransferencia2

        Public Property BarraProgreso() As BarraProgresoTransferencia2
            Get
                Return myBarraProgresoTransferencia2
            End Get
            Set(ByVal value As BarraProgresoTransferencia2)
                myBarraProgresoTransferencia2 = value
            End Set
        End Property

        ''' <summary>
        ''' Shared by all instances. Iniciar creates it the first time an asynchronous transfer
        ''' starts while it is Nothing, so later transfers add their bars to the same window.
        ''' </summary>
        Private Shared myGestorTranferencias2Form As GestorTransferencias2Form

        Public Shared Property GestorTransferencias2Form() As GestorTransferencias2Form
            Get
                Return myGestorTranferencias2Form
            End Get
            Set(ByVal value As GestorTransferencias2Form)
                ' The setter keeps myFlowLayoutPanel in step with the form: a new form supplies
                ' its FlowLayoutPanel1, and Nothing clears the panel too.
                myGestorTranferencias2Form = value
                If Not value Is Nothing Then myFlowLayoutPanel = myGestorTranferencias2Form.FlowLayoutPanel1 Else myFlowLayoutPanel = Nothing
            End Set
        End Property
        ''' <summary>
        ''' Public and Shared, so outside code can clear or replace it directly; Iniciar re-reads it
        ''' from the form if it finds it Nothing.
        ''' </summary>
        Public Shared myFlowLayoutPanel As FlowLayoutPanel

        ''' <summary>
        ''' Thread running the chosen worker in asynchronous mode; a second Iniciar on the same
        ''' instance replaces this reference with the new thread.
        ''' </summary>
        Protected WithEvents myThread As Thread

        ''' <summary>
        ''' Shared counter used only to build thread names such as "Copiador 0" and "Copiador 1"; it
        ''' is incremented after each Start.
        ''' </summary>
        Public Shared iContadorThread As Integer

        ''' <summary>
        ''' Defaults to True, so Iniciar queues the transfer on a background thread unless the
        ''' caller sets Asincrono to False first.
        ''' </summary>
        Dim bAsincrono As Boolean = True

        Public Property Asincrono() As Boolean
            Get
                Return bAsincrono
            End Get
            Set(ByVal value As Boolean)
                bAsincrono = value
            End Set
        End Property

        ''' <summary>
        ''' When True, AbrirArchivoAlFinalizar launches the shell on RutaDestinoAlDescargar after a
        ''' download completes.
        ''' </summary>
        Dim bAbrirArchivoFinalizar As Boolean = False

        Public Property AbrirArchivoFinalizar() As Boolean
            Get
                Return bAbrirArchivoFinalizar
            End Get
            Set(ByVal value As Boolean)
                bAbrirArchivoFinalizar = value
            End Set
        End Property

        ''' <summary>
        ''' Set True when a worker begins and back to False only on normal completion; the Catch
        ''' paths leave it True.
        ''' </summary>
        Dim bTrabajando As Boolean = False

        ''' <summary>
        ''' -1 means start from byte zero; any other value is the offset a web or folder copy
        ''' resumes from. Those loops reset it to -1 after first use, so it applies to one run only.
        ''' </summary>
        Dim iIndiceByteReanudar As Integer = -1

        Public Property IndiceByteReanudar() As Integer
            Get
                Return iIndiceByteReanudar
            End Get
            Set(ByVal value As Integer)
                iIndiceByteReanudar = value
            End Set
        End Property

        ''' <summary>
        '''     Evento de descarga finalizada.
        ''' </summary>
        Public Event FinTransferencia(ByRef sender As Object, ByRef e As FinTransferenciaEventArgs)

        ''' <summary>
        ''' Raised from worker threads or library callbacks. Inicio, Proceso and Final subscribe
        ''' through Handles and run synchronously on the raising thread, which is why each one
        ''' marshals its control updates with Invoke.
        ''' </summary>
        Protected Event InicioHilo(ByVal Inico As DateTime)
        Protected Event ProcesoHilo(ByVal procesado As Integer)
        Protected Event FinHilo(ByVal Fin As DateTime)
        Protected Event CambiarIcono(ByVal Icono As Image)

        ''' <summary>
        ''' Variable que indica si en nuestro programa esta abierto la ventana del Gestor de transferencias 2
        ''' </summary>
        Dim bAbiertoActualmente As Boolean = False

#Region "Constructor"

        ''' <summary>
        '''     Constructor de la clase.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

        '''<summary>
        '''     Inicia la descarga de un archivo.
        '''</summary>
        Public Sub Iniciar()

            ' Any exception during setup or worker selection is logged below and not rethrown, so
            ' a caller cannot tell from Iniciar alone that nothing started.
            Try

                ' When called off the UI thread and a main form exists, Iniciar re-runs itself
                ' there through Invoke and returns. Form creation, MdiParent assignment and
                ' message boxes below therefore happen on the UI thread; with no main form it runs
                ' on the current thread.
                If GLOBAL_FormularioPrincipalInstancia IsNot Nothing Then
                    If GLOBAL_FormularioPrincipalInstancia.InvokeRequired Then
                        GLOBAL_FormularioPrincipalInstancia.Invoke(New Iniciar_Delegate(AddressOf Iniciar))
                        Exit Sub
                    End If
                End If

                ' Preloads the upload bytes once when a source path is given and none were
                ' supplied. The database upload workers test ArchivoBinario for Nothing and reuse
                ' these bytes instead of reading the file again.
                If myArchivo.ArchivoBinario Is Nothing And CStr(IsNullOrNothing(myArchivo.RutaOrigenAlSubir, String.Empty)) <> String.Empty Then
                    myArchivo.ArchivoBinario = ConvertirArchivoEnBinario(myArchivo.RutaOrigenAlSubir)
                End If


                ' The first asynchronous transfer creates the shared manager form. Assigning it
                ' through the property fills myFlowLayoutPanel, which the next line needs, and the
                ' form is shown as an MDI child only when a main form exists.
                If GestorTransferencias2Form Is Nothing And bAsincrono Then
                    GestorTransferencias2Form = New GestorTransferencias2Form
                    bAbiertoActualmente = True
                    ' bAbiertoActualmente records that this instance created the manager form;
                    ' OcultarAlFinalizar reads it later.
                    myFlowLayoutPanel.Visible = True
                    If GLOBAL_FormularioPrincipalInstancia IsNot Nothing Then
                        GestorTransferencias2Form.MdiParent = GLOBAL_FormularioPrincipalInstancia
                        GestorTransferencias2Form.Show()
                    End If
                End If

                ' Covers the case where the Public Shared panel field was cleared directly while
                ' the form is still set.
                If myFlowLayoutPanel Is Nothing And GestorTransferencias2Form IsNot Nothing And bAsincrono Then
                    myFlowLayoutPanel = GestorTransferencias2Form.FlowLayoutPanel1
                End If
                If GestorTransferencias2Form IsNot Nothing And bAsincrono Then
                    ' Only asynchronous runs register with the manager form; synchronous ones
                    ' never appear in its list.
                    GestorTransferencias2Form.AñadirElemento(Me)
                End If

                If bAsincrono Then
                    ' ModoGuardado picks the storage and bSubir the direction. For a value not
                    ' listed, myThread keeps its previous value (Nothing on a fresh instance), so
                    ' setting Name below throws and the Catch logs it.
                    Select Case Me.Archivo.ModoGuardado

                        Case TipoModoGuardado.RutaDestino
                            ' The asynchronous folder download checks for the .gz name when the
                            ' file is stored compressed. CopyFileWithProgress reads it from there
                            ' and decompresses it. The synchronous check below does the same.
                            If Not bSubir And (CStr(IsNullOrNothing((Archivo.RutaDestino & Me.Archivo.Documento & IIf(Me.Archivo.Comprimido, ".gz", "").ToString), String.Empty)) = String.Empty Or Not My.Computer.FileSystem.FileExists(Archivo.RutaDestino & Archivo.Documento & IIf(Me.Archivo.Comprimido, ".gz", "").ToString)) Then
                                ' This check runs before any thread exists, so a missing source
                                ' stops the request with a message shown on the UI thread.
                                MsgBox("No tiene acceso a la ruta donde se encuentra el archivo.", MsgBoxStyle.Information, "Descargar archivo")
                                Exit Sub
                            End If

                            ' The check above joins strings without adding a separator, so
                            ' RutaDestino must end in one. With RutaDestino "D:\Docs\", Documento
                            ' "a.pdf" and Comprimido True, it tests D:\Docs\a.pdf.gz.
                            Me.myThread = New Thread(AddressOf Me.CopyFileWithProgress)

                        ' The database branch picks the upload or download worker; both open their
                        ' own connection from GLOBAL_Conexion.
                        Case TipoModoGuardado.BaseDatos
                            If bSubir Then
                                ' creamos el hilo de subida a la base de datos
                                Me.myThread = New Thread(AddressOf Me.UploadFileDB)
                            Else
                                ' creamos el hilo de descargas con el metodo del la descarga
                                ' de la base datos
                                Me.myThread = New Thread(AddressOf Me.DownLoadFileDB)

                            End If

                        ' Web uploads post through WebClient.UploadFileAsync; web downloads stream
                        ' the response in chunks with pause support.
                        Case TipoModoGuardado.ServidorWeb
                            If bSubir Then
                                Me.myThread = New Thread(AddressOf Me.UploadFileWeb)
                            Else
                                Me.myThread = New Thread(AddressOf Me.DownLoadFileWeb)
                            End If

                        ' Both FTP directions are delegated to Actualizacion.ActualizadorAsync,
                        ' configured per call.
                        Case TipoModoGuardado.Ftp
                            If bSubir Then
                                Me.myThread = New Thread(AddressOf Me.SubirArchivoFTP)
                            Else
                                Me.myThread = New Thread(AddressOf Me.DescargarArchivoFTP)
                            End If
                    End Select
                    ' lanzamos el hilo de descarga
                    Me.myThread.Name = "Copiador " & iContadorThread
                    ' A background thread does not keep the process alive, so an unfinished
                    ' transfer ends when the application exits.
                    Me.myThread.IsBackground = True
                    ' Start returns at once and Iniciar returns before the transfer ends;
                    ' completion reaches callers only through FinTransferencia, raised from Final.
                    Me.myThread.Start()
                    'sumando a la cola al gestor
                    iContadorThread += 1
                Else

                    ' The synchronous workers raise no FinHilo, so Final and FinTransferencia do
                    ' not run in this mode. The folder, database and web downloads call
                    ' AbrirArchivoAlFinalizar themselves instead.
                    Select Case Me.Archivo.ModoGuardado

                        Case TipoModoGuardado.RutaDestino
                            If Not bSubir And (CStr(IsNullOrNothing((Archivo.RutaDestino & Me.Archivo.Documento & IIf(Me.Archivo.Comprimido, ".gz", "").ToString), String.Empty)) = String.Empty Or Not My.Computer.FileSystem.FileExists(Archivo.RutaDestino & Me.Archivo.Documento & IIf(Me.Archivo.Comprimido, ".gz", "").ToString)) Then
                                MsgBox("No tiene acceso a la ruta donde se encuentra el archivo.", MsgBoxStyle.Information, "Descargar archivo")
                                Exit Sub
                            End If

                            ' Same existence check as the asynchronous branch, then a blocking
                            ' File.Copy based copy on this thread.
                            Me.CopyFileWithProgressSincrono()

                        Case TipoModoGuardado.BaseDatos
                            If bSubir Then
                                Me.UploadFileDBSincrono()
                            Else
                                Me.DownLoadFileDBSincrono()

                            End If

                        Case TipoModoGuardado.ServidorWeb
                            If bSubir Then
                                Me.UploadFileWebSincrono()
                            Else
                                Me.DownloadFileWebSincrono()
                            End If
                        Case TipoModoGuardado.Ftp

                            If bSubir Then
                                Me.SubirArchivoFTPSincrono()
                            Else
                                Me.DescargarArchivoFTPSincrono()
                            End If

                    End Select


                End If
            Catch ex As Exception
                ' Logged with this instance as context; no ProcesoErroneo here, so the bar, if
                ' any, keeps its look.
                ControlErrores.LogModulo(ex, Me)
            End Try
        End Sub
#Region "Transferencias"

        ''' <summary>
        ''' Reads one row by CampoId into a DataTable, decompresses the blob when the row says so
        ''' and writes the bytes to RutaDestinoAlDescargar. The fixed 50 and 100 progress values
        ''' stand in for a stream that cannot report partial progress.
        ''' </summary>
        Private Sub DownLoadFileDB()

            Dim da As New SqlDataAdapter
            Dim dt As New DataTable
            Dim cmd As SqlCommand
            Try
                ' iniciamos el proceso
                RaiseEvent ProcesoHilo(50)

                ' cmd is created inside the Try, so the Finally tests it for Nothing in case an
                ' earlier line threw.
                cmd = New SqlCommand

                'lanzamos la recepcion del archivo
                bTrabajando = True

                'llenamos el datatables con los datos de la BDD
                If GLOBAL_ArchivosConfiguracionExtensiones IsNot Nothing Then

                    ' The connection is closed both after the read and in Finally; calling Close
                    ' on an already closed SqlConnection does nothing, so the double close does no
                    ' harm.
                    cmd.Connection = GLOBAL_Conexion.CogeConexion
                    cmd.Connection.Open()
                    ' 500 seconds, because the whole blob is fetched in one query.
                    cmd.CommandTimeout = 500

                    ' Table and column names come from the Archivo object and are joined into the
                    ' text, since SQL parameters cannot stand for identifiers; only the id is a
                    ' parameter. With NombreTabla "Docs", CampoNombreArchivo "Nom", CampoArchivo
                    ' "Bin" and CampoId "Id", the text is "Select Nom As Nombre, Bin AS Archivo,
                    ' Comprimido From Docs WHERE Id = @IdArchivo". The table therefore needs a
                    ' Comprimido column in this branch.
                    cmd.CommandText = "Select " & Archivo.CampoNombreArchivo & " As Nombre, " & Archivo.CampoArchivo & " AS Archivo, Comprimido From " & Archivo.NombreTabla & " WHERE " & Archivo.CampoId & " = @IdArchivo"
                    cmd.Parameters.AddWithValue("@IdArchivo", Archivo.IdArchivo)
                    da.SelectCommand = cmd

                    da.Fill(dt)
                    ' Only a Comprimido value of exactly 1 triggers decompression; NULL is read as
                    ' 0. The decompressed bytes replace the cell, so the size shown and the file
                    ' written are uncompressed.
                    If dt.Rows.Count > 0 AndAlso CInt(IsNullOrNothing(dt.Rows(0)("Comprimido"), 0)) = 1 Then
                        dt.Rows(0)("Archivo") = Descomprimir(dt.Rows(0)("Archivo"))
                    End If
                Else
                    cmd.Connection = GLOBAL_Conexion.CogeConexion
                    cmd.Connection.Open()
                    cmd.CommandTimeout = 500

                    ' Without the extension table no Comprimido column is selected, and the stored
                    ' bytes are written out exactly as read.
                    cmd.CommandText = "Select " & Archivo.CampoNombreArchivo & " As Nombre, " & Archivo.CampoArchivo & " AS Archivo From " & Archivo.NombreTabla & " WHERE " & Archivo.CampoId & " = @IdArchivo"
                    cmd.Parameters.AddWithValue("@IdArchivo", Archivo.IdArchivo)
                    da.SelectCommand = cmd

                    da.Fill(dt)
                End If


                'comprobamos que se ha obtenido el archivo
                If Not dt Is Nothing AndAlso dt.Rows.Count > 0 AndAlso Not dt.Rows(0)("Archivo") Is Nothing AndAlso Not dt.Rows(0)("Archivo") Is DBNull.Value Then
                    ' Size label in kilobytes with two decimals, set through Invoke when on the
                    ' worker thread; 2,560 bytes shows "2.50 Kb".
                    If myBarraProgresoTransferencia2.InvokeRequired Then
                        myBarraProgresoTransferencia2.Invoke(New AsignarValorBarraProgresoTamano_Delegate(AddressOf AsignarValorBarraProgresoTamaño), myBarraProgresoTransferencia2, Format((CType(dt.Rows(0)("Archivo"), Byte()).Length / 1024), "0.00 Kb"))
                    Else
                        AsignarValorBarraProgresoTamaño(myBarraProgresoTransferencia2, Format((CType(dt.Rows(0)("Archivo"), Byte()).Length / 1024), "0.00 Kb"))
                    End If
                    ' The file on disk is created from the full byte array at once, not in chunks.
                    ConvertirBinarioEnArchivo(myArchivo.RutaDestinoAlDescargar, CType(dt.Rows(0)("Archivo"), Byte()))
                Else
                    ' A missing row or a NULL blob only shows a message; the method goes on to
                    ' raise 100 percent and FinHilo, so Final still runs.
                    MsgBox("No se puede mostrar el archivo, no se ha guardado correctamente.", MsgBoxStyle.Information, "Archivo")
                End If

                ' Closed before the completion events so the connection is not held while handlers
                ' open or move the file.
                cmd.Connection.Close()

                'lanzamos los eventos de proceso al 100% y el fin
                RaiseEvent ProcesoHilo(100)
                ' Final handles FinHilo synchronously on this thread and raises FinTransferencia
                ' before the icon line below runs.
                RaiseEvent FinHilo(Date.Now)
                myBarraProgresoTransferencia2.Icono = PonerIcono(myArchivo.RutaDestinoAlDescargar)
                bTrabajando = False

                'capturamos cualquier excepcion y la escribimos en el
                'log de errores
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                ' ProcesoErroneo turns the bar red and sets it to Cancelado; FinHilo is not raised
                ' on failure.
                ProcesoErroneo()
            Finally
                If cmd IsNot Nothing AndAlso cmd.Connection IsNot Nothing Then cmd.Connection.Close()
            End Try

        End Sub

        ''' <summary>
        ''' Blocking version of DownLoadFileDB with the same queries and no events. A missing row
        ''' makes Rows(0) throw, which is only logged, and no file is written in that case.
        ''' </summary>
        Private Sub DownLoadFileDBSincrono()

            Dim dt As New DataTable
            Dim da As New SqlDataAdapter
            Dim cmd As New SqlCommand
            Try


                'llenamos el datatables con los datos de la BDD

                If GLOBAL_ArchivosConfiguracionExtensiones IsNot Nothing Then
                    cmd.Connection = GLOBAL_Conexion.CogeConexion
                    cmd.Connection.Open()
                    cmd.CommandTimeout = 500

                    cmd.CommandText = "Select " & Archivo.CampoNombreArchivo & " As Nombre, " & Archivo.CampoArchivo & " AS Archivo, Comprimido From " & Archivo.NombreTabla & " WHERE " & Archivo.CampoId & " = @IdArchivo"
                    cmd.Parameters.AddWithValue("@IdArchivo", Archivo.IdArchivo)
                    da.SelectCommand = cmd

                    da.Fill(dt)
                    ' Unlike the asynchronous version there is no row count test here; an empty
                    ' result throws on this line and lands in the Catch.
                    If CInt(IsNullOrNothing(dt.Rows(0)("Comprimido"), 0)) = 1 Then
                        dt.Rows(0)("Archivo") = Descomprimir(dt.Rows(0)("Archivo"))
                    End If
                Else
                    'lanzamos la recepcion del archivo
                    bTrabajando = True
                    cmd.Connection = GLOBAL_Conexion.CogeConexion
                    cmd.Connection.Open()
                    ' This branch uses 300 seconds, while the compressed branch above uses 500.
                    cmd.CommandTimeout = 300

                    cmd.CommandText = "Select " & Archivo.CampoNombreArchivo & " As Nombre, " & Archivo.CampoArchivo & " AS Archivo From " & Archivo.NombreTabla & " WHERE " & Archivo.CampoId & " = @IdArchivo"
                    cmd.Parameters.AddWithValue("@IdArchivo", Archivo.IdArchivo)
                    da.SelectCommand = cmd

                    da.Fill(dt)
                End If

                ' The cell value is passed as read; a DBNull blob fails in the conversion and is
                ' logged.
                ConvertirBinarioEnArchivo(myArchivo.RutaDestinoAlDescargar, dt.Rows(0)("Archivo"))


                cmd.Connection.Close()
                bTrabajando = False

                ' Opens the downloaded file only when AbrirArchivoFinalizar was set.
                AbrirArchivoAlFinalizar()

                'capturamos cualquier excepcion y la escribimos en el
                'log de errores
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
            Finally
                If cmd.Connection IsNot Nothing Then cmd.Connection.Close()
            End Try


        End Sub

        ''' <summary>
        ''' Streams DireccionWeb &amp; Documento into RutaDestinoAlDescargar chunk by chunk, raising
        ''' percent progress and checking the bar's Estado after every chunk. A non -1
        ''' iIndiceByteReanudar resumes at that byte of the response, discarding the earlier bytes
        ''' as they arrive.
        ''' </summary>
        Private Sub DownLoadFileWeb()
            Dim myfile As FileStream = Nothing
            Dim response As WebResponse = Nothing
            Try

                'lanzamos la recepcion del archivo
                bTrabajando = True

                'lanzamos el evento de comienzo del proceso
                RaiseEvent InicioHilo(Date.Now)

                ' Placeholder; the size ladder below replaces it once the response length is
                ' known.
                Dim iCantidadDesca As Integer = 100

                'iniciamos el proceso
                Dim iTotal As Integer = 0


                ' A resume opens the existing file for writing without truncating it, while a
                ' fresh run creates or truncates it. IsNullOrNothing on an Integer leaves the
                ' plain comparison with -1.
                If CInt(IsNullOrNothing(iIndiceByteReanudar, -1)) <> -1 Then
                    myfile = New FileStream(myArchivo.RutaDestinoAlDescargar, FileMode.Open, FileAccess.Write)
                Else
                    myfile = New FileStream(myArchivo.RutaDestinoAlDescargar, FileMode.Create)
                End If


                ' direccion del archivo a descargar
                Dim request As WebRequest = WebRequest.Create(myArchivo.DireccionWeb & myArchivo.Documento)

                ' Blocks this worker thread until the server answers; network failures surface
                ' here and go to the Catch.
                response = request.GetResponse
                Dim instream As Stream = response.GetResponseStream

                ' iTotalBytes is the index of the last byte, one less than ContentLength. If the
                ' server sends no length, ContentLength is -1, iTotalBytes is -2 and the loop
                ' below never runs, leaving an empty file.
                Dim iTotalBytes As Long = response.ContentLength - 1


                ' Each later test overrides the earlier ones, so the chunk grows with the file. A
                ' 50,000 byte file gives iTotalBytes 49,999 and a 400 byte chunk; a 5,000,000 byte
                ' file gives 6,400. At exactly 100 neither of the first two tests holds and the
                ' default 100 stays.
                If iTotalBytes < 100 Then
                    iCantidadDesca = 1
                End If
                If iTotalBytes > 100 Then
                    iCantidadDesca = 10
                End If
                If iTotalBytes > 1000 Then
                    iCantidadDesca = 100
                End If
                If iTotalBytes > 10000 Then
                    iCantidadDesca = 400
                End If
                If iTotalBytes > 100000 Then
                    iCantidadDesca = 400 * 4
                End If
                If iTotalBytes > 1000000 Then
                    iCantidadDesca = 400 * 4 * 4
                End If
                If iTotalBytes > 10000000 Then
                    iCantidadDesca = 400 * 4 * 4 * 4
                End If
                If iTotalBytes > 100000000 Then
                    ' 400 × 4 × 4 × 4 × 4 = 102,400 bytes per read for anything over 100,000,000
                    ' bytes.
                    iCantidadDesca = 400 * 4 * 4 * 4 * 4
                End If

                ' The label shows iTotalBytes / 1024, so it is computed from one byte less than
                ' the real length.
                If myBarraProgresoTransferencia2.InvokeRequired Then
                    myBarraProgresoTransferencia2.Invoke(New AsignarValorBarraProgresoTamano_Delegate(AddressOf AsignarValorBarraProgresoTamaño), myBarraProgresoTransferencia2, Format(iTotalBytes / 1024, "0.00 Kb"))
                Else
                    AsignarValorBarraProgresoTamaño(myBarraProgresoTransferencia2, Format(iTotalBytes / 1024, "0.00 Kb"))
                End If


                'comenzamos recibiendo el archivo
                Dim chunk(iCantidadDesca - 1) As Byte

                'lanzamos el bucle del progreso donde
                'por cada pasada lanzaremos una recepcion
                ' de lectura de datos del servidor
                Dim iRestantes As Long = IIf(iIndiceByteReanudar <> -1, (iTotalBytes - IndiceByteReanudar) + 1, iTotalBytes + 1)
                ' iDescargado is the percentage denominator. For a fresh 1,000 byte response,
                ' iTotalBytes is 999 and both iRestantes and iDescargado are 1,000.
                Dim iDescargado As Long = CInt(IIf(iIndiceByteReanudar <> -1, (iTotalBytes - IndiceByteReanudar) + 1, iRestantes))
                ' iIndice holds the absolute position in the file. It also selects the offset
                ' inside chunk passed to Write whenever iIndiceByteReanudar is not -1 at that
                ' point.
                Dim iIndice As Long = CInt(IIf(iIndiceByteReanudar <> -1, iIndiceByteReanudar, 0))
                ' Ends when the expected byte count is used up or when Read returns 0 because the
                ' stream has ended.
                While iRestantes > 0
                    ' recibimos el nuevo grupo de datos recogidos del servidor
                    If iIndiceByteReanudar <> -1 Then
                        ' A response stream cannot seek: the bytes before the resume index are read
                        ' and dropped, and the file, opened at its start, is written on from there.
                        myfile.Seek(iIndiceByteReanudar, SeekOrigin.Begin)
                        ' Reads and drops bytes up to the resume offset in chunk-sized pieces,
                        ' stopping early if the stream ends first.
                        While iIndiceByteReanudar > 0
                            Dim iSaltados As Integer = instream.Read(chunk, 0, Math.Min(iIndiceByteReanudar, iCantidadDesca))
                            If iSaltados = 0 Then Exit While
                            iIndiceByteReanudar -= iSaltados
                        End While
                        ' Cleared so the skip happens only on the first pass of the loop.
                        iIndiceByteReanudar = -1
                    End If
                    ' iniciamos la lectura de los datos en el archivo a disco
                    Dim bytesSize As Integer = instream.Read(chunk, 0, iCantidadDesca)
                    ' si no obtenemos respuesta salimos
                    If bytesSize = 0 Then
                        ' si hay 0 bytes obtenidos salimos
                        Exit While
                    End If

                    'escribimos los datos recibidos del servidor
                    'en el archivo del disco
                    myfile.Write(chunk, IIf(iIndiceByteReanudar <> -1, iIndice, 0), bytesSize)
                    'incrementamos el indice y decrementamos el resto
                    ' del total del archivo
                    iIndice += bytesSize
                    iRestantes -= bytesSize
                    ' calculamos el procentage de progreso

                    If (iIndice / iDescargado) * 100 <= 100 Then
                        ' actualizamos el progreso con el porcetaje obtenido
                        RaiseEvent ProcesoHilo((iIndice / iDescargado) * 100)
                    End If

                    ' miramos en el estado de ejecución del hilo actual
                    ' por si hay algun cambio de estado como parada o puesta en pausa o cancelada
                    Select Case myBarraProgresoTransferencia2.Estado
                        ' Pause, stop and cancel are handled alike: record the position, close
                        ' both streams and return. FinHilo is not raised, so Final does not run.
                        Case BarraProgresoTransferencia2.enumEstado.Cancelado, BarraProgresoTransferencia2.enumEstado.Pausado, BarraProgresoTransferencia2.enumEstado.Parado
                            ' Records the last byte written, so after 3,200 bytes it stores 3,199.
                            myBarraProgresoTransferencia2.IndiceBytePausado = iIndice - 1
                            'cerramos los recursos
                            myfile.Close()
                            myfile.Dispose()
                            instream.Close()
                            instream.Dispose()
                            ' Leaves the function with the bar in whatever state the user chose;
                            ' the partial file stays on disk for a later resume.
                            Exit Sub
                    End Select
                    ' Cleared again on every pass so the Write offset above is always 0 after the
                    ' first chunk.
                    iIndiceByteReanudar = -1

                End While

                ' Streams are closed before FinHilo so Final and FinTransferencia subscribers find
                ' a complete, unlocked file.
                myfile.Close()
                myfile.Dispose()
                instream.Close()
                instream.Dispose()

                'lanzamos el evento de fin
                RaiseEvent FinHilo(Date.Now)
                myBarraProgresoTransferencia2.Icono = PonerIcono(myArchivo.RutaDestinoAlDescargar)
                bTrabajando = False

                'capturamos cualquier excepcion y la escribimos en el
                'log de errores
            Catch ex As Exception
                ' The Catch closes whatever was opened, then shows the error state on the bar.
                ControlErrores.LogModulo(ex, Me)
                If myfile IsNot Nothing Then myfile.Close()
                If response IsNot Nothing Then response.Close()
                ProcesoErroneo()
            End Try

        End Sub

        ''' <summary>
        ''' WebClient.DownloadFile blocks until the whole file is saved, overwriting
        ''' RutaDestinoAlDescargar; there is no progress and no pause.
        ''' </summary>
        Private Sub DownloadFileWebSincrono()
            'lanzamos la recepcion del archivo
            Try

                bTrabajando = True
                Dim wClient As New WebClient
                ' The source address is built by plain concatenation, so DireccionWeb must end
                ' with a slash.
                wClient.DownloadFile(myArchivo.DireccionWeb & myArchivo.Documento, myArchivo.RutaDestinoAlDescargar)
                bTrabajando = False

                AbrirArchivoAlFinalizar()

                'capturamos cualquier excepcion y la escribimos en el
                'log de errores
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
            End Try

        End Sub

        ''' <summary>
        ''' FTP download through ActualizadorAsync without setting Tipo or AccionFTP. Progress goes
        ''' to CambioProgreso, which expects DownloadProgressChangedEventArgs when bSubir is False.
        ''' </summary>
        Private Sub DownLoadFileFtp()
            'lanzamos la recepcion del archivo
            Try
                Dim myActualizador As New Actualizacion.ActualizadorAsync

                If bAsincrono Then
                    RaiseEvent InicioHilo(Date.Now)
                    AddHandler myActualizador.ProgresoRealizado, AddressOf CambioProgreso
                    AddHandler myActualizador.Finalizado, AddressOf FinalizacionProgreso
                End If

                myActualizador.Archivo = myArchivo.Documento
                ' Replace removes the document name from the destination path: "C:\Temp\a.pdf"
                ' with Documento "a.pdf" gives "C:\Temp\". Every occurrence is removed, including
                ' one inside a folder name.
                myActualizador.RutaDescarga = Replace(myArchivo.RutaDestinoAlDescargar, myArchivo.Documento, "")
                myActualizador.Servidor = myArchivo.ServidorFtp
                myActualizador.Usuario = myArchivo.UsuarioFtp
                myActualizador.Contrasena = myArchivo.ContrasenaFtp
                myActualizador.CopiaACarpetasLocales = False
                myActualizador.AbrirArchivoAlFinalizar = False
                ' In synchronous mode Actualiza blocks this thread until the transfer ends.
                myActualizador.BloquearHiloLlamante = Not bAsincrono
                myActualizador.Actualiza()
                'capturamos cualquier excepcion y la escribimos en el
                'log de errores

            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                ProcesoErroneo()
            End Try

        End Sub

        ''' <summary>
        ''' Background FTP download. It splits RutaDestinoAlDescargar into folder and file name,
        ''' shows the expected size from Archivo.Tamano and lets the Finalizado handler report
        ''' completion.
        ''' </summary>
        Private Sub DescargarArchivoFTP()
            'lanzamos la recepcion del archivo
            Try
                Dim myActualizador As New Actualizacion.ActualizadorAsync

                If bAsincrono Then
                    RaiseEvent InicioHilo(Date.Now)
                    AddHandler myActualizador.ProgresoRealizado, AddressOf CambioProgresoFTP
                    AddHandler myActualizador.Finalizado, AddressOf FinalizacionProgreso
                End If

                myActualizador.Archivo = myArchivo.Documento
                ' Takes the text after the last backslash: "C:\Temp\inf.pdf" has 15 characters
                ' with the last backslash at 8, so Right keeps 7 and gives "inf.pdf". With no
                ' backslash, InStrRev is 0 and the whole path is kept.
                myActualizador.ArchivoDestino = Right(myArchivo.RutaDestinoAlDescargar, myArchivo.RutaDestinoAlDescargar.Length - InStrRev(myArchivo.RutaDestinoAlDescargar, "\"))
                ' Keeps everything up to and including the last backslash, giving "C:\Temp\" in
                ' the example above, or an empty string when there is none.
                myActualizador.RutaDescarga = Mid(myArchivo.RutaDestinoAlDescargar, 1, InStrRev(myArchivo.RutaDestinoAlDescargar, "\"))
                myActualizador.Servidor = myArchivo.ServidorFtp
                myActualizador.Usuario = myArchivo.UsuarioFtp
                myActualizador.Contrasena = myArchivo.ContrasenaFtp
                myActualizador.CopiaACarpetasLocales = False
                myActualizador.AbrirArchivoAlFinalizar = False
                myActualizador.BloquearHiloLlamante = Not bAsincrono
                myActualizador.Tipo = Actualizacion.ActualizadorAsync.TipoDescarga.FTP
                myActualizador.AccionFTP = Actualizacion.ActualizadorAsync.TipoAccionFTP.Descarga
                myActualizador.IdArchivo = myArchivo.IdArchivo

                ' The size label uses Archivo.Tamano as stored by the caller, not a length
                ' reported by the server.
                If myBarraProgresoTransferencia2.InvokeRequired Then
                    myBarraProgresoTransferencia2.Invoke(New AsignarValorBarraProgresoTamano_Delegate(AddressOf AsignarValorBarraProgresoTamaño), myBarraProgresoTransferencia2, Format(myArchivo.Tamano / 1024, "0.00 Kb"))
                Else
                    AsignarValorBarraProgresoTamaño(myBarraProgresoTransferencia2, Format(myArchivo.Tamano / 1024, "0.00 Kb"))
                End If

                ' With Asincrono True the Finalizado handler, FinalizacionProgreso, later raises
                ' 100 percent and FinHilo.
                myActualizador.Actualiza()


                ' With Asincrono False no Finalizado handler was attached, so this block reports
                ' completion itself once the blocking Actualiza returns.
                If Not bAsincrono Then
                    RaiseEvent ProcesoHilo(100)
                    RaiseEvent FinHilo(Date.Now)
                    myBarraProgresoTransferencia2.Icono = PonerIcono(myArchivo.RutaDestinoAlDescargar)
                    bTrabajando = False
                End If

                'capturamos cualquier excepcion y la escribimos en el
                'log de errores

            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                ProcesoErroneo()
            End Try
        End Sub

        ''' <summary>
        ''' Iniciar calls this only from its synchronous branch, where bAsincrono is False. The
        ''' handler block is then skipped, Actualiza blocks, and no completion events are raised.
        ''' </summary>
        Private Sub DescargarArchivoFTPSincrono()
            Try
                Dim myActualizador As New Actualizacion.ActualizadorAsync

                If bAsincrono Then
                    RaiseEvent InicioHilo(Date.Now)
                    ' This variant attaches CambioProgreso, while the asynchronous one attaches
                    ' CambioProgresoFTP.
                    AddHandler myActualizador.ProgresoRealizado, AddressOf CambioProgreso
                    AddHandler myActualizador.Finalizado, AddressOf FinalizacionProgreso
                End If

                myActualizador.Archivo = myArchivo.Documento
                myActualizador.ArchivoDestino = Right(myArchivo.RutaDestinoAlDescargar, myArchivo.RutaDestinoAlDescargar.Length - InStrRev(myArchivo.RutaDestinoAlDescargar, "\"))
                myActualizador.RutaDescarga = Mid(myArchivo.RutaDestinoAlDescargar, 1, InStrRev(myArchivo.RutaDestinoAlDescargar, "\"))
                myActualizador.Servidor = myArchivo.ServidorFtp
                myActualizador.Usuario = myArchivo.UsuarioFtp
                myActualizador.Contrasena = myArchivo.ContrasenaFtp
                myActualizador.CopiaACarpetasLocales = False
                myActualizador.AbrirArchivoAlFinalizar = False
                myActualizador.BloquearHiloLlamante = Not bAsincrono
                myActualizador.Tipo = Actualizacion.ActualizadorAsync.TipoDescarga.FTP
                myActualizador.AccionFTP = Actualizacion.ActualizadorAsync.TipoAccionFTP.Descarga
                myActualizador.IdArchivo = myArchivo.IdArchivo
                myActualizador.Actualiza()


            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                ProcesoErroneo()
            End Try
        End Sub

        ''' <summary>
        ''' Background FTP upload whose remote file name is IdArchivo joined to Documento, so id 42
        ''' and "a.pdf" become "42a.pdf".
        ''' </summary>
        Private Sub SubirArchivoFTP()
            Try
                Dim myActualizador As New Actualizacion.ActualizadorAsync

                If bAsincrono Then
                    RaiseEvent InicioHilo(Date.Now)
                    ' On an upload error, EliminacionArchivo runs a stored procedure for this id
                    ' and shows a message.
                    AddHandler myActualizador.Error, AddressOf EliminacionArchivo
                    AddHandler myActualizador.ProgresoRealizado, AddressOf CambioProgresoFTP
                    AddHandler myActualizador.Finalizado, AddressOf FinalizacionProgreso
                End If

                ' The same id and name prefix is what Final's FTP cleanup and
                ' SubirArchivoFTPSincrono rely on.
                myActualizador.Archivo = myArchivo.IdArchivo & myArchivo.Documento
                ' Here RutaDescarga receives the full source path, while the synchronous variant
                ' strips the file name from it.
                myActualizador.RutaDescarga = myArchivo.RutaOrigenAlSubir
                myActualizador.Servidor = myArchivo.ServidorFtp
                myActualizador.Usuario = myArchivo.UsuarioFtp
                myActualizador.Contrasena = myArchivo.ContrasenaFtp
                myActualizador.CopiaACarpetasLocales = False
                myActualizador.AbrirArchivoAlFinalizar = False
                myActualizador.BloquearHiloLlamante = Not bAsincrono
                myActualizador.Tipo = Actualizacion.ActualizadorAsync.TipoDescarga.FTP
                myActualizador.AccionFTP = Actualizacion.ActualizadorAsync.TipoAccionFTP.Subida
                myActualizador.IdArchivo = myArchivo.IdArchivo
                ' Only this upload path passes MantenerRutaFTP on to the updater.
                myActualizador.MantenerRutaFTP = myArchivo.MantenerRutaFTP
                If myBarraProgresoTransferencia2.InvokeRequired Then
                    myBarraProgresoTransferencia2.Invoke(New AsignarValorBarraProgresoTamano_Delegate(AddressOf AsignarValorBarraProgresoTamaño), myBarraProgresoTransferencia2, Format(myArchivo.Tamano / 1024, "0.00 Kb"))
                Else
                    AsignarValorBarraProgresoTamaño(myBarraProgresoTransferencia2, Format(myArchivo.Tamano / 1024, "0.00 Kb"))
                End If

                myActualizador.Actualiza()


                If Not bAsincrono Then
                    RaiseEvent ProcesoHilo(100)
                    RaiseEvent FinHilo(Date.Now)
                    myBarraProgresoTransferencia2.Icono = PonerIcono(myArchivo.RutaOrigenAlSubir)
                    bTrabajando = False
                End If

                'capturamos cualquier excepcion y la escribimos en el
                'log de errores

            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                ProcesoErroneo()
            End Try
        End Sub

        ''' <summary>
        ''' Blocking FTP upload with the same remote name scheme; called from Iniciar's synchronous
        ''' branch, so no events are attached.
        ''' </summary>
        Private Sub SubirArchivoFTPSincrono()
            Try
                Dim myActualizador As New Actualizacion.ActualizadorAsync

                If bAsincrono Then
                    RaiseEvent InicioHilo(Date.Now)
                    AddHandler myActualizador.ProgresoRealizado, AddressOf CambioProgreso
                    AddHandler myActualizador.Finalizado, AddressOf FinalizacionProgreso
                End If

                myActualizador.Archivo = myArchivo.IdArchivo & myArchivo.Documento
                ' Removes the id and name prefix from the source path: "C:\Out\42a.pdf" with id 42
                ' and "a.pdf" gives "C:\Out\".
                myActualizador.RutaDescarga = Replace(myArchivo.RutaOrigenAlSubir, myArchivo.IdArchivo & myArchivo.Documento, "")
                myActualizador.Servidor = myArchivo.ServidorFtp
                myActualizador.Usuario = myArchivo.UsuarioFtp
                myActualizador.Contrasena = myArchivo.ContrasenaFtp
                myActualizador.CopiaACarpetasLocales = False
                myActualizador.AbrirArchivoAlFinalizar = False
                myActualizador.BloquearHiloLlamante = Not bAsincrono
                myActualizador.Tipo = Actualizacion.ActualizadorAsync.TipoDescarga.FTP
                myActualizador.AccionFTP = Actualizacion.ActualizadorAsync.TipoAccionFTP.Subida
                myActualizador.IdArchivo = myArchivo.IdArchivo
                myActualizador.Actualiza()


            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                ProcesoErroneo()
            End Try
        End Sub

        ''' <summary>
        ''' Loads the upload bytes, gzips them when the extension table marks the extension
        ''' Comprimible = 1, then writes the name and blob into the existing row with a single
        ''' UPDATE.
        ''' </summary>
        Private Sub UploadFileDB()

            'lanzamos la subida del archivo

            Try
                Dim myArchivoBinario As Byte()

                ' Reuses the bytes Iniciar preloaded, so the file is read from disk only once.
                If myArchivo.ArchivoBinario Is Nothing Then
                    myArchivoBinario = ConvertirArchivoEnBinario(myArchivo.RutaOrigenAlSubir)
                Else
                    myArchivoBinario = myArchivo.ArchivoBinario
                End If

                'Obtenemos las "recomendaciones" de comprimir
                'del archivo de la aplicación:

                If GLOBAL_ArchivosConfiguracionExtensiones IsNot Nothing Then
                    ' The extension is taken without its dot: "inf.final.pdf" is 13 characters
                    ' with the last dot at 10, so Right keeps 3 and gives "pdf". A name with no
                    ' dot makes the whole name the lookup key.
                    Dim drDatosExtension() As DataRow = GLOBAL_ArchivosConfiguracionExtensiones.Select("Extension='" & Right(myArchivo.Documento, Len(myArchivo.Documento) - InStrRev(myArchivo.Documento, ".")) & "'")
                    'Comprimimos o no:
                    If drDatosExtension.Length > 0 AndAlso CInt(drDatosExtension(0)("Comprimible")) = 1 Then
                        ' Comprimir returns Nothing on failure, and the Length call below then
                        ' throws into the Catch.
                        myArchivoBinario = Comprimir(myArchivoBinario)
                    End If
                    Dim comm As New SqlCommand

                    'lanzamos la recepcion del archivo
                    bTrabajando = True


                    ' lanzamos el evento de comienzo del proceso
                    RaiseEvent InicioHilo(Date.Now)

                    ' iniciamos el proceso 
                    RaiseEvent ProcesoHilo(50)


                    If myBarraProgresoTransferencia2.InvokeRequired Then
                        myBarraProgresoTransferencia2.Invoke(New AsignarValorBarraProgresoTamano_Delegate(AddressOf AsignarValorBarraProgresoTamaño), myBarraProgresoTransferencia2, Format((myArchivoBinario.Length / 1024), "0.00 Kb"))
                    Else
                        AsignarValorBarraProgresoTamaño(myBarraProgresoTransferencia2, Format((myArchivoBinario.Length / 1024), "0.00 Kb"))
                    End If
                    'guardamos el archivo modificado en la BDD
                    With comm

                        .Connection = GLOBAL_Conexion.CogeConexion
                        .CommandTimeout = 600
                        .Connection.Open()
                        ' The Comprimido column is set from the same test that decided
                        ' compression, so DownLoadFileDB knows whether to decompress.
                        If drDatosExtension.Length > 0 AndAlso CInt(drDatosExtension(0)("Comprimible")) = 1 Then


                            ' This is an UPDATE, so the row with this id must already exist; with
                            ' no such row ExecuteNonQuery affects 0 rows and no error is raised.
                            .CommandText = "Update " & myArchivo.NombreTabla & " set " & myArchivo.CampoNombreArchivo & " = @NombreArchivo, " & myArchivo.CampoArchivo & " = @Campo, Comprimido = 1 WHERE " & myArchivo.CampoId & " = @IdArchivo"
                            .Parameters.AddWithValue("@NombreArchivo", CStr(IsNullOrNothing(myArchivo.Documento, String.Empty)))
                            .Parameters.AddWithValue("@IdArchivo", myArchivo.IdArchivo)
                        Else

                            .CommandText = "Update " & myArchivo.NombreTabla & " set " & myArchivo.CampoNombreArchivo & " = @NombreArchivo, " & myArchivo.CampoArchivo & " = @Campo, Comprimido = 0 WHERE " & myArchivo.CampoId & " = @IdArchivo"
                            .Parameters.AddWithValue("@NombreArchivo", CStr(IsNullOrNothing(myArchivo.Documento, String.Empty)))
                            .Parameters.AddWithValue("@IdArchivo", myArchivo.IdArchivo)
                        End If
                        ' The blob parameter is typed explicitly as SqlDbType.Image instead of
                        ' being inferred by AddWithValue.
                        .Parameters.Add(New SqlClient.SqlParameter("@Campo", SqlDbType.Image))
                        .Parameters("@Campo").Value = myArchivoBinario

                        'ejecutamos
                        .ExecuteNonQuery()

                        'cerramos la conexion
                        .Connection.Close()
                    End With

                    ' The progress values jump from 50 straight to 100, since the single command
                    ' gives no partial progress.
                    RaiseEvent ProcesoHilo(100)
                    RaiseEvent FinHilo(Date.Now)
                    myBarraProgresoTransferencia2.Icono = PonerIcono(myArchivo.RutaOrigenAlSubir)
                    bTrabajando = False
                Else
                    ' Without the extension table the bytes are stored as they are and the
                    ' Comprimido column is left untouched, matching the download query that then
                    ' does not read it.
                    Dim comm As New SqlCommand

                    'lanzamos la recepcion del archivo
                    bTrabajando = True


                    ' lanzamos el evento de comienzo del proceso
                    RaiseEvent InicioHilo(Date.Now)

                    ' iniciamos el proceso 
                    RaiseEvent ProcesoHilo(50)

                    If myBarraProgresoTransferencia2.InvokeRequired Then
                        myBarraProgresoTransferencia2.Invoke(New AsignarValorBarraProgresoTamano_Delegate(AddressOf AsignarValorBarraProgresoTamaño), myBarraProgresoTransferencia2, Format((myArchivoBinario.Length / 1024), "0.00 Kb"))
                    Else
                        AsignarValorBarraProgresoTamaño(myBarraProgresoTransferencia2, Format((myArchivoBinario.Length / 1024), "0.00 Kb"))
                    End If

                    'guardamos el archivo modificado en la BDD
                    With comm

                        .Connection = GLOBAL_Conexion.CogeConexion
                        .CommandTimeout = 600
                        .Connection.Open()
                        .CommandText = "Update " & myArchivo.NombreTabla & " set " & myArchivo.CampoNombreArchivo & " = @NombreArchivo, " & myArchivo.CampoArchivo & " = @Campo WHERE " & myArchivo.CampoId & " = @IdArchivo"
                        .Parameters.AddWithValue("@NombreArchivo", CStr(IsNullOrNothing(myArchivo.Documento, String.Empty)))
                        .Parameters.AddWithValue("@IdArchivo", myArchivo.IdArchivo)
                        .Parameters.Add(New SqlClient.SqlParameter("@Campo", SqlDbType.Image))
                        .Parameters("@Campo").Value = myArchivoBinario

                        'ejecutamos
                        .ExecuteNonQuery()

                        'cerramos la conexion
                        .Connection.Close()
                    End With
                    RaiseEvent ProcesoHilo(100)
                    RaiseEvent FinHilo(Date.Now)
                    myBarraProgresoTransferencia2.Icono = PonerIcono(myArchivo.RutaOrigenAlSubir)
                    bTrabajando = False
                End If

            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                ProcesoErroneo()

            End Try

        End Sub

        ''' <summary>
        ''' Blocking database upload with the same compression rule and no events. The name column
        ''' is filled from Archivo.Nombre here, not from Documento.
        ''' </summary>
        Private Sub UploadFileDBSincrono()

            'lanzamos la subida del archivo
            Try
                Dim comm As New SqlCommand
                Dim myArchivoBinario As Byte()

                If myArchivo.ArchivoBinario Is Nothing Then
                    myArchivoBinario = ConvertirArchivoEnBinario(myArchivo.RutaOrigenAlSubir)
                Else
                    myArchivoBinario = myArchivo.ArchivoBinario
                End If
                'lanzamos la recepcion del archivo
                bTrabajando = True

                'Obtenemos las "recomendaciones" de comprimir
                'del archivo de la aplicación:

                If GLOBAL_ArchivosConfiguracionExtensiones IsNot Nothing Then
                    Dim drDatosExtension() As DataRow = GLOBAL_ArchivosConfiguracionExtensiones.Select("Extension='" & Right(myArchivo.Documento, Len(myArchivo.Documento) - InStrRev(myArchivo.Documento, ".")) & "'")
                    'Comprimimos o no:
                    If drDatosExtension.Length > 0 AndAlso CInt(drDatosExtension(0)("Comprimible")) = 1 Then
                        myArchivoBinario = Comprimir(myArchivoBinario)
                    End If
                    With comm

                        .Connection = GLOBAL_Conexion.CogeConexion
                        .CommandTimeout = 600
                        .Connection.Open()
                        If drDatosExtension.Length > 0 AndAlso CInt(drDatosExtension(0)("Comprimible")) = 1 Then
                            .CommandText = "Update " & myArchivo.NombreTabla & " set " & myArchivo.CampoNombreArchivo & " = @NombreArchivo, " & myArchivo.CampoArchivo & " = @Campo, Comprimido = 1 WHERE " & myArchivo.CampoId & " = @IdArchivo"
                            ' IsNullOrNothing turns a missing name into an empty string, so the
                            ' parameter is never Nothing.
                            .Parameters.AddWithValue("@NombreArchivo", CStr(IsNullOrNothing(myArchivo.Nombre, String.Empty)))
                            .Parameters.AddWithValue("@IdArchivo", myArchivo.IdArchivo)
                        Else
                            .CommandText = "Update " & myArchivo.NombreTabla & " set " & myArchivo.CampoNombreArchivo & " = @NombreArchivo, " & myArchivo.CampoArchivo & " = @Campo, Comprimido = 0 WHERE " & myArchivo.CampoId & " = @IdArchivo"
                            .Parameters.AddWithValue("@NombreArchivo", CStr(IsNullOrNothing(myArchivo.Nombre, String.Empty)))
                            .Parameters.AddWithValue("@IdArchivo", myArchivo.IdArchivo)
                        End If

                        .Parameters.Add(New SqlClient.SqlParameter("@Campo", SqlDbType.Image))
                        .Parameters("@Campo").Value = myArchivoBinario


                        'ejecutamos
                        .ExecuteNonQuery()

                        'cerramos la conexion
                        .Connection.Close()
                    End With
                Else
                    With comm

                        .Connection = GLOBAL_Conexion.CogeConexion
                        .CommandTimeout = 600
                        .Connection.Open()
                        .CommandText = "Update " & myArchivo.NombreTabla & " set " & myArchivo.CampoNombreArchivo & " = @NombreArchivo, " & myArchivo.CampoArchivo & " = @Campo WHERE " & myArchivo.CampoId & " = @IdArchivo"
                        .Parameters.AddWithValue("@NombreArchivo", CStr(IsNullOrNothing(myArchivo.Nombre, String.Empty)))
                        .Parameters.AddWithValue("@IdArchivo", myArchivo.IdArchivo)
                        .Parameters.Add(New SqlClient.SqlParameter("@Campo", SqlDbType.Image))
                        .Parameters("@Campo").Value = myArchivoBinario

                        'ejecutamos
                        .ExecuteNonQuery()

                        'cerramos la conexion
                        .Connection.Close()
                    End With
                End If

                bTrabajando = False

                'capturamos cualquier excepcion y la escribimos en el
                'log de errores
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
            End Try

        End Sub

        ''' <summary>
        ''' Posts RutaOrigenAlSubir to the upload page under DireccionWeb with IdArchivo in the
        ''' query string. It returns at once; WebClient then reports progress and completion on its
        ''' own callbacks.
        ''' </summary>
        Private Sub UploadFileWeb()
            ' lanzamos la subida del archivo
            Try
                bTrabajando = True


                ' lanzamos el evento de comienzo del proceso
                RaiseEvent InicioHilo(Date.Now)

                ' iniciamos el proceso 
                RaiseEvent ProcesoHilo(50)
                If myBarraProgresoTransferencia2.InvokeRequired Then
                    myBarraProgresoTransferencia2.Invoke(New AsignarValorBarraProgresoTamano_Delegate(AddressOf AsignarValorBarraProgresoTamaño), myBarraProgresoTransferencia2, Format((Archivo.Tamano / 1024), "0.00 Kb"))
                Else
                    AsignarValorBarraProgresoTamaño(myBarraProgresoTransferencia2, Format((Archivo.Tamano / 1024), "0.00 Kb"))
                End If
                ' subimos el archivo a traves del WebClient
                Dim wClient As New WebClient

                ' bSubir is True on this path, so CambioProgreso casts to
                ' UploadProgressChangedEventArgs.
                AddHandler wClient.UploadProgressChanged, AddressOf CambioProgreso
                ' FinalizacionProgreso checks UploadFileCompletedEventArgs.Error and turns a
                ' failed upload into ProcesoErroneo instead of FinHilo.
                AddHandler wClient.UploadFileCompleted, AddressOf FinalizacionProgreso

                ' The address is joined as text, so DireccionWeb must end with a slash.
                Dim uri As New Uri(myArchivo.DireccionWeb & "SubirArchivo.aspx?IdArchivo=" & myArchivo.IdArchivo)

                If myBarraProgresoTransferencia2.InvokeRequired Then
                    myBarraProgresoTransferencia2.Invoke(New AsignarValorBarraProgresoTamano_Delegate(AddressOf AsignarValorBarraProgresoTamaño), myBarraProgresoTransferencia2, Format(myArchivo.Tamano / 1024, "0.00 Kb"))
                Else
                    AsignarValorBarraProgresoTamaño(myBarraProgresoTransferencia2, Format(Archivo.Tamano / 1024, "0.00 Kb"))
                End If
                ' The worker thread ends after this call; the rest of the upload, and Final, run
                ' from WebClient's completion callback.
                wClient.UploadFileAsync(uri, "POST", myArchivo.RutaOrigenAlSubir)

            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                ProcesoErroneo()
            End Try
        End Sub

        ''' <summary>
        ''' Blocking upload to the same page; the response body is discarded and errors are only
        ''' logged.
        ''' </summary>
        Private Sub UploadFileWebSincrono()

            Try
                Dim wClient As New WebClient

                Dim uri As New Uri(myArchivo.DireccionWeb & "SubirArchivo.aspx?IdArchivo=" & myArchivo.IdArchivo)
                ' WebClient.UploadFile throws on an HTTP error status, which the Catch logs.
                wClient.UploadFile(uri, "POST", myArchivo.RutaOrigenAlSubir)

            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' FTP upload through Actualizacion.UploaderAsync. It first asks Actualizacion.CreaCarpeta
        ''' to prepare the server folder from a URL that carries the user and password.
        ''' </summary>
        Private Sub UploadFileFtp()

            Try
                Dim myUploaderFTP As New Actualizacion.UploaderAsync
                ' A slash is appended to the server only when missing, so "srv" and "srv/" both
                ' end in one slash.
                Dim strServidorDestino As String = "ftp://" & myArchivo.UsuarioFtp & ":" & myArchivo.ContrasenaFtp & "@" & myArchivo.ServidorFtp & CStr(IIf(Right(myArchivo.ServidorFtp, 1) = "/", "", "/"))
                'creamos la estructura si es necesario del fichero
                'en destino
                Actualizacion.CreaCarpeta(strServidorDestino)
                ' si es asincrono
                If bAsincrono Then
                    AddHandler myUploaderFTP.ProgresoRealizado, AddressOf CambioProgreso
                    AddHandler myUploaderFTP.FinSubida, AddressOf FinalizacionProgreso
                End If

                myUploaderFTP.Archivo = myArchivo.RutaOrigenAlSubir
                ' Uses the same trailing-slash rule as the URL built above.
                myUploaderFTP.Servidor = myArchivo.ServidorFtp & CStr(IIf(Right(myArchivo.ServidorFtp, 1) = "/", "", "/"))
                myUploaderFTP.Usuario = myArchivo.UsuarioFtp
                myUploaderFTP.Contrasena = myArchivo.ContrasenaFtp
                myUploaderFTP.BloquearHiloLlamante = Not bAsincrono
                ' With Asincrono True, completion arrives through FinSubida and
                ' FinalizacionProgreso.
                myUploaderFTP.Iniciar()
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
            End Try
        End Sub


#End Region

#Region "Métodos"
        ' comenzamos la copia con progreso
        Private Sub CopyFileWithProgress()

            ' Copies between a folder path and a local path in chunks, with progress and pause or
            ' resume like DownLoadFileWeb. When the extension table is loaded, uploads are gzipped
            ' through a temporary file first and downloads are decompressed into the temporary
            ' folder before the copy.
            Dim chunk As Byte() = Nothing
            Dim gzStream As FileStream
            Dim myfile As FileStream

            Try


                ' informamos de el comienzo del proceso
                bTrabajando = True
                'lanzamos el evento de comienzo del proceso
                RaiseEvent InicioHilo(Date.Now)
                'iniciamos el proceso
                Dim iCantidadPartida As Integer = 100
                Dim iTotal As Integer = 0
                Dim dtDatosExtensiones As DataRow()

                'obtenemos los streams de lecutura y escritura
                'de los archivos
                'comprobamos que exista el directorio en destino

                If Not My.Computer.FileSystem.DirectoryExists(Mid(myArchivo.RutaDestino, 1, myArchivo.RutaDestino.Length - 1)) Then
                    ' The test above drops the last character of RutaDestino, so it expects a
                    ' trailing separator: "D:\Docs\" is checked as "D:\Docs".
                    My.Computer.FileSystem.CreateDirectory(myArchivo.RutaDestino)
                End If
                Dim iModoArchivo As System.IO.FileMode
                ' On resume the destination is opened in Append mode, so new bytes follow what is
                ' already on disk; otherwise Create truncates it.
                If CInt(IsNullOrNothing(iIndiceByteReanudar, -1)) <> -1 Then
                    iModoArchivo = IO.FileMode.Append
                Else
                    iModoArchivo = IO.FileMode.Create
                End If
                If GLOBAL_ArchivosConfiguracionExtensiones IsNot Nothing Then
                    If bSubir Then
                        dtDatosExtensiones = GLOBAL_ArchivosConfiguracionExtensiones.Select("Extension='" & Right(myArchivo.Documento, myArchivo.Documento.Length - InStrRev(myArchivo.Documento, ".")) & "'")
                        If dtDatosExtensiones.Length > 0 AndAlso CInt(dtDatosExtensiones(0)("Comprimible")) = 1 Then
                            ' The compressed copy is built as Documento & ".gz" inside the folder
                            ' returned by the temporary-folder helper.
                            Dim strRutaGzip As String = CogerCarpetaTemporalGalvara() & "\" & myArchivo.Documento & ".gz"
                            Dim myArchivoBinario As Byte() = ConvertirArchivoEnBinario(myArchivo.RutaOrigenAlSubir)
                            'comprimimos el archivo origen
                            Dim streamIn As MemoryStream = New MemoryStream(myArchivoBinario)
                            Dim streamOut As FileStream = System.IO.File.Create(strRutaGzip)
                            Dim gzipStream As GZipStream = New Compression.GZipStream(streamOut, System.IO.Compression.CompressionMode.Compress)
                            Dim datosgz(streamIn.Length - 1) As Byte
                            streamIn.Read(datosgz, 0, datosgz.Length)
                            ' Disposing the GZipStream also closes streamOut, which writes the
                            ' gzip trailer to the temporary file before it is reopened for reading
                            ' below.
                            Using compressionStream As GZipStream = New GZipStream(streamOut, System.IO.Compression.CompressionMode.Compress)
                                compressionStream.Write(datosgz, 0, datosgz.Length)
                            End Using
                            ' From here on the source is the .gz file and Documento carries ".gz".
                            ' The destination name therefore ends in .gz, which the download check
                            ' in Iniciar looks for when Comprimido is set.
                            myArchivo.RutaOrigenAlSubir = strRutaGzip
                            myArchivo.Documento &= ".gz"
                        End If

                        ' Despite its name, gzStream is the plain read stream of whichever file is
                        ' being copied.
                        gzStream = New FileStream(myArchivo.RutaOrigenAlSubir, FileMode.Open, FileAccess.Read)
                        myfile = New FileStream(myArchivo.RutaDestino & myArchivo.Documento, iModoArchivo)
                    Else
                        ' For a compressed download, the .gz file is decompressed in memory and
                        ' written to the temporary folder.
                        If myArchivo.Comprimido Then
                            Dim myArchivoBinario As Byte()
                            myArchivoBinario = ConvertirArchivoEnBinario(myArchivo.RutaDestino & myArchivo.Documento & ".gz")
                            myArchivoBinario = Descomprimir(myArchivoBinario)
                            Dim strRutaTemp As String = CogerCarpetaTemporalGalvara() & "\"
                            ' RutaDestino is repointed to the temporary folder so the read stream
                            ' below opens the decompressed copy; the caller's Archivo keeps this
                            ' new value.
                            myArchivo.RutaDestino = strRutaTemp
                            ConvertirBinarioEnArchivo(myArchivo.RutaDestino & myArchivo.Documento, myArchivoBinario)
                        End If
                        gzStream = New FileStream(myArchivo.RutaDestino & myArchivo.Documento, FileMode.Open, FileAccess.Read)
                        myfile = New FileStream(myArchivo.RutaDestinoAlDescargar, iModoArchivo)
                    End If
                Else
                    If bSubir Then
                        gzStream = New FileStream(myArchivo.RutaOrigenAlSubir, FileMode.Open, FileAccess.Read)
                        myfile = New FileStream(myArchivo.RutaDestino & myArchivo.Documento, iModoArchivo)
                    Else
                        gzStream = New FileStream(myArchivo.RutaDestino & myArchivo.Documento, FileMode.Open, FileAccess.Read)
                        myfile = New FileStream(myArchivo.RutaDestinoAlDescargar, iModoArchivo)
                    End If

                End If

                'comenzamos recibiendo el archivo

                Dim iTotalBytes As Long = gzStream.Length - 1

                'Añadimos seguridad porque estaba entrando más veces de la cuenta en el bucle de descarga de 100 bytes
                If iTotalBytes < 100 Then
                    ' Same chunk-size ladder as DownLoadFileWeb; a 5,000,000 byte file gives
                    ' iTotalBytes 4,999,999 and 6,400 byte reads.
                    iCantidadPartida = 1
                End If
                If iTotalBytes > 100 Then
                    iCantidadPartida = 10
                End If
                If iTotalBytes > 1000 Then
                    iCantidadPartida = 100
                End If
                If iTotalBytes > 10000 Then
                    iCantidadPartida = 400
                End If
                If iTotalBytes > 100000 Then
                    iCantidadPartida = 400 * 4
                End If
                If iTotalBytes > 1000000 Then
                    iCantidadPartida = 400 * 4 * 4
                End If
                If iTotalBytes > 10000000 Then
                    iCantidadPartida = 400 * 4 * 4 * 4
                End If
                If iTotalBytes > 100000000 Then
                    iCantidadPartida = 400 * 4 * 4 * 4 * 4
                End If

                If myBarraProgresoTransferencia2.InvokeRequired Then
                    myBarraProgresoTransferencia2.Invoke(New AsignarValorBarraProgresoTamano_Delegate(AddressOf AsignarValorBarraProgresoTamaño), myBarraProgresoTransferencia2, Format(iTotalBytes / 1024, "0.00 Kb"))
                Else
                    AsignarValorBarraProgresoTamaño(myBarraProgresoTransferencia2, Format(iTotalBytes / 1024, "0.00 Kb"))
                End If

                ' Allocated once after sizing and reused for every read.
                chunk = New Byte(iCantidadPartida - 1) {}

                'lanzamos el bucle del progreso donde
                'por cada pasada lanzaremos una lectura
                ' de datos del archivo origen
                Dim iRestantes As Long = IIf(iIndiceByteReanudar <> -1, iTotalBytes - iIndiceByteReanudar, iTotalBytes + 1)
                ' A fresh 1,000 byte source gives iTotalBytes 999 and iRestantes 1,000. On resume,
                ' iRestantes is iTotalBytes minus the offset, with no +1.
                Dim iDescargado As Long = CInt(IIf(iIndiceByteReanudar <> -1, iTotalBytes - iIndiceByteReanudar, iRestantes))
                Dim iIndice As Long = CInt(IIf(iIndiceByteReanudar <> -1, iIndiceByteReanudar, 0))
                While iRestantes > 0
                    If iIndiceByteReanudar <> -1 Then
                        ' The source is positioned one byte before the stored offset, and only on
                        ' the first pass.
                        gzStream.Seek(iIndiceByteReanudar - 1, SeekOrigin.Begin)
                        iIndiceByteReanudar = -1
                    End If
                    ' iniciamos la lectura de los datos en el archivo a disco
                    Dim bytesSize As Integer = gzStream.Read(chunk, 0, iCantidadPartida)

                    ' si no obtenemos respuesta salimos
                    If bytesSize = 0 Then
                        ' si hay 0 bytes obtenidos salimos
                        Exit While
                    End If
                    'escribimos los datos leidos
                    'en el archivo del disco
                    myfile.Write(chunk, IIf(iIndiceByteReanudar <> -1, iIndice, 0), bytesSize)
                    'incrementamos el indice y decrementamos el resto
                    ' del total del archivo
                    iIndice += bytesSize
                    iRestantes -= bytesSize
                    ' calculamos el procentage de progreso
                    If (iIndice / iDescargado) * 100 <= 100 Then
                        ' actualizamos el progreso con el porcetaje obtenido
                        RaiseEvent ProcesoHilo((iIndice / iDescargado) * 100)
                    End If
                    ' miramos en el estado de ejecución del hilo actual
                    ' por si hay algun cambio de estado como parada o puesta en pausa o cancelada
                    Select Case myBarraProgresoTransferencia2.Estado
                        Case BarraProgresoTransferencia2.enumEstado.Cancelado, BarraProgresoTransferencia2.enumEstado.Pausado, BarraProgresoTransferencia2.enumEstado.Parado
                            ' Stores the position plus one, so after 3,200 bytes it stores 3,201.
                            myBarraProgresoTransferencia2.IndiceBytePausado = iIndice + 1
                            'cerramos los recursos
                            gzStream.Close()
                            gzStream.Dispose()
                            myfile.Close()
                            myfile.Dispose()
                            ' Returning here skips FinHilo, so neither Final nor FinTransferencia
                            ' runs for a paused, stopped or cancelled copy.
                            Exit Sub
                    End Select
                    iIndiceByteReanudar = -1
                End While

                ' Streams are closed before FinHilo so Final's handlers can open or delete the
                ' files.
                myfile.Close()
                myfile.Dispose()
                gzStream.Close()
                gzStream.Dispose()
                'lanzamos el evento de fin
                RaiseEvent FinHilo(Date.Now)

                ' This runs after Final has handled FinHilo, so this icon replaces the one Final
                ' set.
                myBarraProgresoTransferencia2.Icono = PonerIcono(myArchivo.RutaDestino)
                bTrabajando = False

                'capturamos cualquier excepcion y la escribimos en el
                'log de errores
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                ProcesoErroneo()
            End Try
        End Sub

        ''' <summary>
        ''' Blocking folder copy with the same compression and decompression steps as
        ''' CopyFileWithProgress, using File.Copy with no progress events.
        ''' </summary>
        Private Sub CopyFileWithProgressSincrono()
            Try


                ' informamos de el comienzo del proceso
                bTrabajando = True
                Dim dtDatosExtensiones As DataRow()
                If GLOBAL_ArchivosConfiguracionExtensiones IsNot Nothing Then
                    If bSubir Then
                        dtDatosExtensiones = GLOBAL_ArchivosConfiguracionExtensiones.Select("Extension='" & Right(myArchivo.Documento, myArchivo.Documento.Length - InStrRev(myArchivo.Documento, ".")) & "'")
                        If dtDatosExtensiones.Length > 0 AndAlso CInt(dtDatosExtensiones(0)("Comprimible")) = 1 Then
                            Dim strRutaGzip As String = CogerCarpetaTemporalGalvara() & "\" & myArchivo.Documento & ".gz"
                            Dim myArchivoBinario As Byte() = ConvertirArchivoEnBinario(myArchivo.RutaOrigenAlSubir)
                            'comprimimos el archivo origen
                            Dim streamIn As MemoryStream = New MemoryStream(myArchivoBinario)
                            Dim streamOut As FileStream = System.IO.File.Create(strRutaGzip)
                            Dim gzipStream As GZipStream = New Compression.GZipStream(streamOut, System.IO.Compression.CompressionMode.Compress)
                            Dim datosgz(streamIn.Length - 1) As Byte
                            streamIn.Read(datosgz, 0, datosgz.Length)
                            Using compressionStream As GZipStream = New GZipStream(streamOut, System.IO.Compression.CompressionMode.Compress)
                                compressionStream.Write(datosgz, 0, datosgz.Length)
                            End Using
                            myArchivo.RutaOrigenAlSubir = strRutaGzip
                            myArchivo.Documento &= ".gz"
                        End If

                        ' File.Copy without overwrite throws when the destination already exists;
                        ' the Catch logs it and the upload stops.
                        File.Copy(myArchivo.RutaOrigenAlSubir, myArchivo.RutaDestino & myArchivo.Documento)
                    Else
                        If myArchivo.Comprimido Then
                            Dim myArchivoBinario As Byte()
                            myArchivoBinario = ConvertirArchivoEnBinario(myArchivo.RutaDestino & myArchivo.Documento & ".gz")
                            myArchivoBinario = Descomprimir(myArchivoBinario)
                            Dim strRutaTemp As String = CogerCarpetaTemporalGalvara() & "\"
                            myArchivo.RutaDestino = strRutaTemp
                            ConvertirBinarioEnArchivo(myArchivo.RutaDestino & myArchivo.Documento, myArchivoBinario)
                        End If
                        ' Downloads overwrite RutaDestinoAlDescargar.
                        File.Copy(myArchivo.RutaDestino & myArchivo.Documento, myArchivo.RutaDestinoAlDescargar, True)

                        AbrirArchivoAlFinalizar()
                    End If
                Else
                    If bSubir Then
                        ' Only this no-table upload branch creates the destination folder; the
                        ' compressed branch above relies on it already existing.
                        If Not My.Computer.FileSystem.DirectoryExists(Mid(myArchivo.RutaDestino, 1, myArchivo.RutaDestino.Length - 1)) Then
                            My.Computer.FileSystem.CreateDirectory(myArchivo.RutaDestino)
                        End If
                        File.Copy(myArchivo.RutaOrigenAlSubir, myArchivo.RutaDestino & myArchivo.Documento)
                    Else
                        File.Copy(myArchivo.RutaDestino & myArchivo.Documento, myArchivo.RutaDestinoAlDescargar, True)

                        AbrirArchivoAlFinalizar()
                    End If

                End If

                bTrabajando = False


                'capturamos cualquier excepcion y la escribimos en el
                'log de errores
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
            End Try


        End Sub

        ''' <summary>
        ''' Devuelve la extensión del archivo (incluyendo el punto). Por ejemplo, si le pasamos "C:\temp\prueba.pdf" , devolverá ".pdf"
        ''' </summary>
        ''' <param name="Path">Ruta del archivo</param>
        ''' <returns>Extensión del archivo o cadena vacia.</returns>
        ''' <remarks></remarks>
        Public Shared Function ExtraerExtension(ByVal Path As String) As String
            ' Returns the text from the last dot to the end: "C:\temp\informe.pdf" has 19
            ' characters with the last dot at 16, so Right keeps 4 and gives ".pdf". The dot test
            ' covers the whole path, so "C:\a.b\file" returns ".b\file".
            Try
                ' Assigning the function name sets the return value that Exit Function hands back
                ' on the next line.
                ExtraerExtension = "" 'devolveremos esto en caso de que no tenga extensión
                If InStr(Path, ".") = 0 Then Exit Function
                Return Right(Path, Len(Path) - (InStrRev(Path, ".") - 1))
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Nothing, True, String.Empty)
                Return String.Empty
            End Try
        End Function

        '''<summary>
        '''     Evento intermedio que informa del progreso actual y lo envía al cliente
        '''</summary>
        Private Sub CambioProgreso(ByVal sender As Object, ByVal e As EventArgs)
            ' Shared by the WebClient and updater progress events and chosen by bSubir. Event args
            ' of the other type throw InvalidCastException, which the Catch turns into
            ' ProcesoErroneo.
            Try
                If bSubir Then
                    RaiseEvent ProcesoHilo(CType(e, System.Net.UploadProgressChangedEventArgs).ProgressPercentage)
                Else
                    RaiseEvent ProcesoHilo(CType(e, System.Net.DownloadProgressChangedEventArgs).ProgressPercentage)
                End If

            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                ProcesoErroneo()
            End Try
        End Sub

        Private Sub CambioProgresoFTP(ByVal sender As Object, ByVal e As EventArgs)
            ' The percentage comes from BytesTotales over the expected size: 512,000 of 1,024,000
            ' bytes gives 50.
            If CInt(IsNullOrNothing(myArchivo.Tamano, 0)) > 0 Then
                RaiseEvent ProcesoHilo((CType(sender, Actualizacion.ActualizadorAsync).BytesTotales / myArchivo.Tamano) * 100)
            Else
                ' With no positive Tamano, the length of the local upload source file is used as
                ' the total.
                Dim mp As New IO.FileInfo(myArchivo.RutaOrigenAlSubir)
                RaiseEvent ProcesoHilo((CType(sender, Actualizacion.ActualizadorAsync).BytesTotales / mp.Length) * 100)
            End If
        End Sub
#End Region

        '''<summary>
        '''     Evento de finalizacion.
        '''     Lanza el evento local del hilo original para informa al formulario
        '''     de la descarga.
        '''</summary>
        Private Sub FinalizacionProgreso(ByVal sender As Object, ByVal e As EventArgs)
            ' Handles the completion events of WebClient, ActualizadorAsync and UploaderAsync.
            ' Only UploadFileCompletedEventArgs is checked for an error; any other args are
            ' treated as success.
            Try
                If TypeOf e Is System.Net.UploadFileCompletedEventArgs AndAlso CType(e, System.Net.UploadFileCompletedEventArgs).Error IsNot Nothing Then
                    ControlErrores.LogModulo(CType(e, System.Net.UploadFileCompletedEventArgs).Error, Me)
                    ProcesoErroneo()
                    Exit Sub
                End If
                ' Raising FinHilo runs Final synchronously on this callback thread.
                RaiseEvent ProcesoHilo(100)
                RaiseEvent FinHilo(Date.Now)
                If bSubir Then
                    myBarraProgresoTransferencia2.Icono = PonerIcono(myArchivo.RutaOrigenAlSubir)
                Else
                    myBarraProgresoTransferencia2.Icono = PonerIcono(myArchivo.RutaDestinoAlDescargar)
                End If
                bTrabajando = False

                'capturamos cualquier excepcion y la escribimos en el
                'log de errores
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                ProcesoErroneo()
            End Try
        End Sub

        Private Sub EliminacionArchivo(ByVal sender As Object, ByVal e As EventArgs)
            ' Runs the stored procedure with this file's id and then tells the user the file could
            ' not be saved.
            Datos.Execute("up_Archivos_Delete", "@IdArchivo", myArchivo.IdArchivo)
            MsgBox("No se ha podido guardar el archivo", MsgBoxStyle.Exclamation, "Archivos")
        End Sub

        ''' <summary>
        ''' Picks an icon by extension, ignoring case: "Report.DOCX" becomes ".docx" and uses the
        ''' resource named Word. Unknown extensions ask the Windows shell through
        ''' WindowsAPI.ObtenerIconoArchivo.
        ''' </summary>
        Public Function PonerIcono(ByVal NombreArchivo As String) As Image
            ' obtenemos el icono del tipo de archivo
            Dim myIcono As Image = Nothing
            ' A path with no dot yields an empty extension and falls through to the shell icon.
            Dim Extension As String = LCase(ExtraerExtension(NombreArchivo))
            Select Case Extension
                Case ".pdf"
                    myIcono = CType(GLOBAL_ResourceManager.GetObject(IsNullOrNothing("PDF", String.Empty)), Bitmap)
                Case ".doc", ".docx", ".rtf"
                    myIcono = CType(GLOBAL_ResourceManager.GetObject(IsNullOrNothing("Word", String.Empty)), Bitmap)
                Case ".xls", ".xlsx"
                    myIcono = CType(GLOBAL_ResourceManager.GetObject(IsNullOrNothing("Excel", String.Empty)), Bitmap)
                Case ".msg"
                    myIcono = CType(GLOBAL_ResourceManager.GetObject(IsNullOrNothing("Outlook", String.Empty)), Bitmap)
                Case Else
                    ' The shell lookup receives the full path and index 0.
                    myIcono = WindowsAPI.ObtenerIconoArchivo(NombreArchivo, 0)
            End Select
            Return myIcono
        End Function

#Region "Sincronizacion"

        ''' <summary>
        ''' Lets Iniciar re-invoke itself on the main form's UI thread.
        ''' </summary>
        Private Delegate Sub Iniciar_Delegate()

        ''' <summary>
        ''' The copy loops see Cancelado after their next chunk and stop. The bar is then removed
        ''' through the shared manager form, so a manager form must exist when Cancelar is called.
        ''' </summary>
        Public Sub Cancelar()
            myBarraProgresoTransferencia2.Estado = BarraProgresoTransferencia2.enumEstado.Cancelado
            myGestorTranferencias2Form.EliminarElemento(myBarraProgresoTransferencia2)
        End Sub

        ''' <summary>
        ''' Runs on whichever thread raised ProcesoHilo. Invoke blocks that thread until the UI
        ''' thread has set the percentage, which keeps updates in order.
        ''' </summary>
        Public Sub Proceso(ByVal procesado As Integer) Handles Me.ProcesoHilo
            Try ' capturamos si el hilo esta en modo asincrono o sincrono
                If myBarraProgresoTransferencia2.InvokeRequired Then

                    myBarraProgresoTransferencia2.Invoke(New AsignarValorBarraProgreso_Delegate(AddressOf AsignarValorBarraProgreso), myBarraProgresoTransferencia2, procesado)

                Else
                    AsignarValorBarraProgreso(myBarraProgresoTransferencia2, procesado)
                End If
            Catch ex As Exception
                ControlErrores.LogModulo(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Shows the start time of the transfer on the bar, through the bar's UI thread like
        ''' Proceso.
        ''' </summary>
        Public Sub Inicio(ByVal inicioTransferencia As DateTime) Handles Me.InicioHilo
            Try
                If myBarraProgresoTransferencia2.InvokeRequired Then
                    ' The time travels as text, and AsignarValorBarraProgresoInicio parses it back
                    ' with CDate under the current culture.
                    myBarraProgresoTransferencia2.Invoke(New AsignarValorBarraProgresoInicio_Delegate(AddressOf AsignarValorBarraProgresoInicio), myBarraProgresoTransferencia2, inicioTransferencia.ToString())
                Else
                    AsignarValorBarraProgresoInicio(myBarraProgresoTransferencia2, inicioTransferencia.ToString())
                End If
            Catch ex As Exception
                ControlErrores.LogModulo(ex)
            End Try
        End Sub

        ''' <summary>
        '''     Capturamos el evento de fin de la transferencia, y lanzamos el evento
        '''     al formulario
        ''' </summary>
        Public Sub Final(ByVal procesado As DateTime) Handles Me.FinHilo

            ' Runs synchronously on the thread that raised FinHilo, which is a worker or library
            ' callback thread. It marks the bar Finalizado, switches it to the compact finished
            ' layout and raises FinTransferencia.
            Try

                If bSubir Then
                    myBarraProgresoTransferencia2.Icono = PonerIcono(Archivo.RutaOrigenAlSubir)
                Else
                    myBarraProgresoTransferencia2.Icono = PonerIcono(Archivo.RutaDestinoAlDescargar)
                End If

                'Modificamos el fin de la descarga en la barra de progreso
                'llamamos al método delegate de la barraprogreso, pasando como argumento un date con la hora actual

                myBarraProgresoTransferencia2.Estado = BarraProgresoTransferencia2.enumEstado.Finalizado

                ' Two Invokes keep the end time and the layout change on the UI thread, in that
                ' order.
                If myBarraProgresoTransferencia2.InvokeRequired Then

                    myBarraProgresoTransferencia2.Invoke(New AsignarValorBarraProgresoFin_Delegate(AddressOf AsignarValorBarraProgresoFin), myBarraProgresoTransferencia2, procesado)

                    myBarraProgresoTransferencia2.Invoke(New OcultarAlFinalizar_Delegate(AddressOf OcultarAlFinalizar))

                Else

                    AsignarValorBarraProgresoFin(myBarraProgresoTransferencia2, procesado)
                    OcultarAlFinalizar()

                End If



                ' FinTransferencia is raised on this non-UI thread, so subscribers that touch
                ' controls must marshal on their own.
                If Not bSubir Then


                    Dim e = New FinTransferenciaEventArgs()
                    e.Ruta = myArchivo.RutaDestinoAlDescargar
                    e.IdArchivo = myArchivo.IdArchivo
                    e.NombreDocumento = myArchivo.Documento
                    e.ModoGuardado = myArchivo.ModoGuardado

                    ' Raised before the file is opened, so a subscriber can still move or inspect
                    ' it.
                    RaiseEvent FinTransferencia(Me, e)

                    AbrirArchivoAlFinalizar()
                Else
                    'comprobamos si hay que eliminar el archivo origen
                    If myArchivo.EliminarArchivoOrigen Then
                        ' After a compressed folder upload, RutaOrigenAlSubir points to the
                        ' temporary .gz file, so that is the path deleted here.
                        My.Computer.FileSystem.DeleteFile(Archivo.RutaOrigenAlSubir)
                    End If
                    If myArchivo.EliminarCarpetaArchivoOrigen Then
                        Select Case myArchivo.ModoGuardado
                            Case TipoModoGuardado.RutaDestino
                                ' Deletes the source file's parent folder together with all its
                                ' contents.
                                If IO.Directory.GetParent(myArchivo.RutaOrigenAlSubir).Exists Then
                                    My.Computer.FileSystem.DeleteDirectory(IO.Directory.GetParent(myArchivo.RutaOrigenAlSubir).FullName, FileIO.DeleteDirectoryOption.DeleteAllContents)
                                End If
                            Case TipoModoGuardado.ServidorWeb
                                Dim wReq As System.Net.WebRequest
                                Dim wResp As System.Net.WebResponse
                                ' Asks the server page to remove the folder for this id; the
                                ' response is opened but not read.
                                wReq = System.Net.WebRequest.Create(myArchivo.DireccionWeb & "BorrarCarpeta.aspx?IdArchivo=" & myArchivo.IdArchivo)
                                wResp = wReq.GetResponse()
                                Dim datastream As System.IO.Stream = wResp.GetResponseStream()
                            Case TipoModoGuardado.Ftp
                                ' The URL carries the credentials, server, an id folder and
                                ' Documento. The id folder is removed only when deleting the file
                                ' reports success.
                                Dim rutaOrigen As String = "ftp://" & myArchivo.UsuarioFtp & ":" & myArchivo.ContrasenaFtp & "@" & myArchivo.ServidorFtp & "/" & myArchivo.IdArchivo & "/" & myArchivo.Documento
                                If Actualizacion.EliminaArchivo(rutaOrigen) Then
                                    Dim rutacarpeta As String = "ftp://" & myArchivo.UsuarioFtp & ":" & myArchivo.ContrasenaFtp & "@" & myArchivo.ServidorFtp & "/" & myArchivo.IdArchivo & "/"
                                    Actualizacion.EliminaCarpeta(rutacarpeta)
                                End If
                        End Select
                    End If

                    ' For uploads the event carries the source path, which may already have been
                    ' deleted above.
                    Dim e = New FinTransferenciaEventArgs()
                    e.Ruta = myArchivo.RutaOrigenAlSubir
                    e.IdArchivo = myArchivo.IdArchivo
                    e.NombreDocumento = myArchivo.Documento
                    e.ModoGuardado = myArchivo.ModoGuardado

                    RaiseEvent FinTransferencia(Me, e)
                End If


            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
            End Try

        End Sub

        ''' <summary>
        ''' Delegate signatures matching the setter methods below, so Control.Invoke can call them
        ''' with the bar and the value as arguments.
        ''' </summary>
        Private Delegate Sub AsignarValorBarraProgreso_Delegate(ByVal txt As BarraProgresoTransferencia2, ByVal str As Integer)

        Private Delegate Sub AsignarValorBarraProgresoTamano_Delegate(ByVal txt As BarraProgresoTransferencia2, ByVal str As String)

        Private Delegate Sub AsignarValorBarraProgresoFin_Delegate(ByVal txt As BarraProgresoTransferencia2, ByVal str As Date)

        Private Delegate Sub AsignarValorBarraProgresoInicio_Delegate(ByVal txt As BarraProgresoTransferencia2, ByVal str As String)

        ''' <summary>
        ''' Runs on the UI thread after Proceso's Invoke; the Catch covers a bar or form disposed
        ''' mid-transfer.
        ''' </summary>
        Private Sub AsignarValorBarraProgreso(ByVal Progress As BarraProgresoTransferencia2, ByVal valor As Integer)

            Try

                ' asignamos el valor del progreso respecto a la variable recibida
                Progress.PorcentajeProgreso = valor


                'capturamos el error si alguno de los controles o el
                'formulario son eliminados durante la ejecución

            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
            End Try

        End Sub
        ''' <summary>
        ''' Receives the size already formatted as kilobytes text by the workers.
        ''' </summary>
        Private Sub AsignarValorBarraProgresoTamaño(ByVal Progress As BarraProgresoTransferencia2, ByVal valor As String)

            Try

                ' asignamos el tamaño respecto a la variable recibida
                Progress.TamañoArchivo = valor

                'capturamos el error si alguno de los controles o el
                'formulario son eliminados durante la ejecución

            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
            End Try

        End Sub

        ''' <summary>
        ''' Asigna la hora final de la descarga a la barra de progreso
        ''' </summary>
        ''' <param name="valor">Fecha y Hora</param>
        Private Sub AsignarValorBarraProgresoFin(ByVal Progress As BarraProgresoTransferencia2, ByVal valor As Date)

            Try

                ' The end time shows hours and minutes only, while the start time also shows
                ' seconds.
                Progress.Fin = Format(valor, "HH:mm")

                'capturamos el error si alguno de los controles o el
                'formulario son eliminados durante la ejecución

            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
            End Try

        End Sub

        Private Sub AsignarValorBarraProgresoInicio(ByVal Progress As BarraProgresoTransferencia2, ByVal valor As String)

            Try

                ' CDate parses the string made by DateTime.ToString in Inicio, so both use the
                ' same culture.
                Progress.Inicio = Format(CDate(valor), "HH:mm:ss")

                'capturamos el error si alguno de los controles o el
                'formulario son eliminados durante la ejecución

            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
            End Try

        End Sub


        Private Delegate Sub OcultarAlFinalizar_Delegate()

        ''' <summary>
        ''' Switches the bar to its finished layout: it hides the progress bar, the buttons and the
        ''' start label, shifts the labels and shows the open, folder and viewer links.
        ''' </summary>
        Private Sub OcultarAlFinalizar()

            Try

                Dim bCerrarGestor = False

                With myBarraProgresoTransferencia2
                    .uxProgressBar.Visible = False
                    .uxbtnPausar.Visible = False
                    .uxbtnParar.Visible = False
                    .uxbtnCancelar.Visible = False
                    .uxlblInicio.Visible = False
                    ' Each call moves the name label up another 12 pixels, so the layout assumes
                    ' one call per bar.
                    .uxlblNombre.Top = myBarraProgresoTransferencia2.uxlblNombre.Top - 12
                    ' Aligns the size label's bottom with the icon's bottom: an icon at Top 10
                    ' with Height 32 and a 13 pixel label gives Top 29.
                    .uxlblTamaño.Top = myBarraProgresoTransferencia2.uxPictureBoxIcono.Top + myBarraProgresoTransferencia2.uxPictureBoxIcono.Height - myBarraProgresoTransferencia2.uxlblTamaño.Height
                    .uxLinkLabelMostrarCarpeta.Top = myBarraProgresoTransferencia2.uxlblTamaño.Top
                    .uxLinkLabelAbrir.Top = myBarraProgresoTransferencia2.uxlblTamaño.Top
                    .uxLinkLabelVerVisualizador.Top = myBarraProgresoTransferencia2.uxlblTamaño.Top
                    .uxlblFin.Top = myBarraProgresoTransferencia2.uxlblNombre.Top
                    .uxLinkLabelMostrarCarpeta.Visible = True
                    .uxLinkLabelAbrir.Visible = True
                    .uxLinkLabelVerVisualizador.Visible = True
                End With

                ' For downloads in the instance that created the manager form, checks whether any
                ' listed bar is not yet Finalizado.
                If bAbiertoActualmente And Not bSubir Then
                    For Each pBarra As BarraProgresoTransferencia2 In myGestorTranferencias2Form.ListProcesoArchivo
                        If Not pBarra.Estado = BarraProgresoTransferencia2.enumEstado.Finalizado Then
                            bCerrarGestor = True
                            Exit For
                        End If
                    Next
                End If

            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
            End Try

        End Sub

        Private Sub AbrirArchivoAlFinalizar()
            ' Shell starts the process and returns without waiting; the path is quoted so spaces
            ' survive.
            If bAbrirArchivoFinalizar Then
                Shell("explorer.exe root = """ & myArchivo.RutaDestinoAlDescargar & """", AppWinStyle.NormalFocus)
            End If
        End Sub

        Public Sub ProcesoErroneo()
            ' Paints the bar light red (255, 192, 192) and sets the stop button's image to the
            ' Resumir16 resource.
            myBarraProgresoTransferencia2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
            myBarraProgresoTransferencia2.ResumeLayout()
            myBarraProgresoTransferencia2.uxbtnParar.Image = CType(GLOBAL_ResourceManager.GetObject("Resumir16"), System.Drawing.Bitmap)

            ' Setting Cancelado makes any copy loop still running stop at its next state check.
            myBarraProgresoTransferencia2.Estado = BarraProgresoTransferencia2.enumEstado.Cancelado

            myBarraProgresoTransferencia2.uxbtnPausar.Enabled = False
        End Sub

        ''' <summary>
        ''' Gzips a byte array in memory; failures are logged and return Nothing.
        ''' </summary>
        Private Function Comprimir(ByVal myArchivoBinario As Byte()) As Byte()


            Try

                Dim myMemoryStream As New MemoryStream
                Dim myGZipStream As New GZipStream(myMemoryStream, CompressionMode.Compress, True)

                myGZipStream.Write(myArchivoBinario, 0, myArchivoBinario.Length)

                ' The GZipStream was opened with leaveOpen True, so Close writes the gzip trailer
                ' without closing the MemoryStream.
                myGZipStream.Close()

                ' ToArray comes after Close so the returned bytes include the trailer.
                Comprimir = myMemoryStream.ToArray()

                myMemoryStream.Close()

            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                Comprimir = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Decompresses in two passes, because the uncompressed size is unknown. The first pass
        ''' reads 100 bytes at a time only to count them, and the second fills a buffer of exactly
        ''' that size.
        ''' </summary>
        Private Function Descomprimir(ByVal myArchivoBinario As Byte()) As Byte()

            Dim stream As MemoryStream = New MemoryStream(myArchivoBinario)
            Try
                Dim iTamArchivo As Integer = 0
                Dim iTamBuffer As Integer = 0
                Dim gzStream As GZipStream = New GZipStream(stream, CompressionMode.Decompress)
                ' inicializadores
                Dim data(99) As Byte ' leemos el archivo comprimido de 100 en 100
                Dim iCantLeida As Integer = 0
                ' A 250 byte output is read as 100, 100 and 50, then 0 ends the loop, leaving
                ' iTamBuffer at 250. Empty output leaves 0 and an empty array is returned.
                Do
                    ' si no obtenemos respuesta salimos
                    iCantLeida = gzStream.Read(data, 0, 100)
                    If iCantLeida = 0 Then
                        ' si hay 0 bytes obtenidos salimos
                        Exit Do
                    End If
                    ' incrementamos el numero de bytes leidos
                    iTamArchivo += iCantLeida
                    ' iTamArchivo and iTamBuffer grow together; only iTamBuffer sizes the buffer.
                    iTamBuffer += iCantLeida
                Loop
                'leemos el fichero comprimido realizando
                'la descompresion del fichero
                Dim buffer(iTamBuffer - 1) As Byte
                ' A GZipStream cannot rewind, so a fresh stream over the same bytes restarts
                ' decompression.
                stream = New MemoryStream(myArchivoBinario)
                gzStream = New GZipStream(stream, CompressionMode.Decompress)
                Dim bytes As Integer = 0
                Dim iLeido As Integer
                Do
                    ' Read may return fewer bytes than asked, so the loop continues until the
                    ' buffer is full or Read returns 0.
                    iLeido = gzStream.Read(buffer, bytes, iTamBuffer - bytes)
                    bytes += iLeido
                Loop While iLeido > 0 AndAlso bytes < iTamBuffer
                gzStream.Close()
                Return buffer
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                Descomprimir = Nothing
            End Try
        End Function

#End Region

    End Class
End Namespace
