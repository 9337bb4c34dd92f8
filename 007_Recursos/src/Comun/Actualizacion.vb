Namespace Comun

''' <summary>
''' Groups the update helpers. ModuloInfo describes one local module. The shared functions send
''' single FTP commands through FtpWebRequest. Actualizador launches an external updater program.
''' ActualizadorAsync downloads or uploads one file and then runs or extracts it. ZipTool drives
''' SharpZipLib through reflection. UploaderAsync sends a local file to an FTP folder through
''' WebClient.
''' </summary>
Public Class Actualizacion

    ''' <summary>
    ''' Of these values, only Si makes ActualizaModulos launch an update for a module; the other
    ''' three values leave the module untouched there.
    ''' </summary>
    Public Enum NecesitaActualizar
        Si = 0
        NoObligatorio = 1
        No = 2
        ComprobacionFallida = 3
    End Enum

    ''' <summary>
    ''' Holds the file, version and folder information of one executable or library, plus update
    ''' metadata that callers fill in afterwards. Only the constructor writes FileInfo,
    ''' FileVersionInfo, DirectoryInfo and EstaInstalado; every other property is a plain stored
    ''' value.
    ''' </summary>
    Public Class ModuloInfo

        Private myFileInfo As System.IO.FileInfo
        Private myFileVersionInfo As FileVersionInfo
        Private myDirectoryInfo As System.IO.DirectoryInfo
        Private sNombreRAR As String
        Private bEsTipoListados As Boolean
        ''' <summary>
        ''' Starts at No, so ActualizaModulos skips a freshly built module until a caller sets it to
        ''' Si.
        ''' </summary>
        Private bNecesitaActualizar As Actualizacion.NecesitaActualizar = Actualizacion.NecesitaActualizar.No
        Private iVersionPrincipalListados As Integer
        Private iVersionSecundariaListados As Integer
        Private bEstaInstalado As Boolean
        Private lTamanoDescarga As Long
        Private bEsPrincipal As Boolean

        Public ReadOnly Property FileInfo() As System.IO.FileInfo
            Get
                Return myFileInfo
            End Get
        End Property

        Public ReadOnly Property FileVersionInfo() As System.Diagnostics.FileVersionInfo
            Get
                Return myFileVersionInfo
            End Get
        End Property

        Public ReadOnly Property DirectoryInfo() As System.IO.DirectoryInfo
            Get
                Return myDirectoryInfo
            End Get
        End Property

        ''' <summary>
        ''' Becomes False when the constructor's version lookup raises FileNotFoundException; in
        ''' that case FileVersionInfo and DirectoryInfo stay Nothing while FileInfo is already set.
        ''' </summary>
        Public ReadOnly Property EstaInstalado() As Boolean
            Get
                Return bEstaInstalado
            End Get
        End Property

        Public Property EsTipoListados() As Boolean
            Get
                Return bEsTipoListados
            End Get
            Set(ByVal value As Boolean)
                bEsTipoListados = value
            End Set
        End Property

        Public Property NecesitaActualizar() As Actualizacion.NecesitaActualizar
            Get
                Return bNecesitaActualizar
            End Get
            Set(ByVal value As Actualizacion.NecesitaActualizar)
                bNecesitaActualizar = value
            End Set
        End Property

        ''' <summary>
        ''' Name of the archive handed to Actualizador.Archivo by ActualizaModulos when this module
        ''' needs updating.
        ''' </summary>
        Public Property NombreRAR() As String
            Get
                Return sNombreRAR
            End Get
            Set(ByVal value As String)
                sNombreRAR = value
            End Set
        End Property

        Public Property VersionPrincipalListados() As Integer
            Get
                Return iVersionPrincipalListados
            End Get
            Set(ByVal value As Integer)
                iVersionPrincipalListados = value
            End Set
        End Property

        Public Property VersionSecundariaListados() As Integer
            Get
                Return iVersionSecundariaListados
            End Get
            Set(ByVal value As Integer)
                iVersionSecundariaListados = value
            End Set
        End Property

        ''' <summary>
        ''' Stored for callers only; nothing in this class reads it.
        ''' </summary>
        Public Property TamañoDescarga() As Long
            Get
                Return lTamanoDescarga
            End Get
            Set(ByVal value As Long)
                lTamanoDescarga = value
            End Set
        End Property

        Public Property EsPrincipal() As Boolean
            Get
                Return bEsPrincipal
            End Get
            Set(ByVal value As Boolean)
                bEsPrincipal = value
            End Set
        End Property

        ''' <summary>
        ''' Resolves two optional prefixes before reading the file. With "#", the rest of the name
        ''' is taken relative to My.Application.Info.DirectoryPath. With "$", it is taken relative
        ''' to CogerRutaArchivosPrograma(). For example, "#bin\a.dll" becomes "bin\a.dll", then
        ''' "\bin\a.dll", then DirectoryPath &amp; "\bin\a.dll". The second check sees the already
        ''' rebuilt string, so at most one prefix is applied. A Nothing name fails on StartsWith
        ''' outside the FileNotFoundException catch and propagates.
        ''' </summary>
        Public Sub New(ByVal nombreLargo As String)
            Try
                'Comm090507601
                'Fnc080312000
                If nombreLargo.StartsWith("#") Then
                    nombreLargo = Right(nombreLargo, nombreLargo.Length - 1)
                    ' Adds a separator only when the remainder lacks one, so "#\x.dll" and
                    ' "#x.dll" resolve to the same path.
                    If nombreLargo.StartsWith("\") = False Then nombreLargo = "\" + nombreLargo
                    nombreLargo = My.Application.Info.DirectoryPath + nombreLargo
                End If

                If nombreLargo.StartsWith("$") Then
                    nombreLargo = Right(nombreLargo, nombreLargo.Length - 1)
                    If nombreLargo.StartsWith("\") = False Then nombreLargo = "\" + nombreLargo
                    nombreLargo = CogerRutaArchivosPrograma() + nombreLargo
                End If

                ' Creating a FileInfo does not require the file to exist. The
                ' FileNotFoundException that marks the module as not installed comes from
                ' GetVersionInfo on the next line, after myFileInfo has been assigned.
                myFileInfo = New IO.FileInfo(nombreLargo)
                myFileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(nombreLargo)
                myDirectoryInfo = myFileInfo.Directory
                bEstaInstalado = True
            Catch ex As IO.FileNotFoundException
                bEstaInstalado = False
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Scans only the top level of the folder, not subfolders, and keeps files whose extension is
    ''' ".exe" or ".dll". Each file becomes a ModuloInfo through the constructor, so every entry
    ''' normally has EstaInstalado True. A folder that does not exist makes GetFiles throw to the
    ''' caller.
    ''' </summary>
    Public Shared Function CogeListaEnsamblados(ByVal directorio As String) As ArrayList
        Dim ListaEnsamblados As New ArrayList
        Dim myDir As New IO.DirectoryInfo(directorio)
        Dim myFile As IO.FileInfo
        For Each myFile In myDir.GetFiles
            If myFile.Extension = ".exe" Or myFile.Extension = ".dll" Then
                Dim myModuloInfo As New Actualizacion.ModuloInfo(myFile.FullName)
                ListaEnsamblados.Add(myModuloInfo)
            End If
        Next
        Return ListaEnsamblados
    End Function

    ''' <summary>
    ''' Reuses the single Actualizador it receives and overwrites only its Archivo with each
    ''' module's NombreRAR. All other Actualizador properties must be set beforehand. Otherwise
    ''' Actualiza throws, the loop stops at that module and the result is False; modules launched
    ''' before that point have already been started. Actualiza() does not wait, so several updater
    ''' processes can run at the same time.
    ''' </summary>
    Public Shared Function ActualizaModulos(ByRef arrayListModulos As ArrayList, ByVal actualizador As Actualizador) As Boolean
        Try
            Dim myModulo As ModuloInfo
            For Each myModulo In arrayListModulos
                If myModulo.NecesitaActualizar = NecesitaActualizar.Si Then
                    actualizador.Archivo = myModulo.NombreRAR
                    actualizador.Actualiza()
                End If
            Next
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists the remote folder with NLST and compares each returned line exactly with
    ''' nombreArchivo. The function value starts as False, so reaching the end of the listing
    ''' without a match returns False. GetResponse runs before the Try, so connection or login
    ''' errors propagate to the caller instead of producing False.
    ''' </summary>
    Public Shared Function CompruebaArchivo(ByVal carpeta As String, ByVal nombreArchivo As String) As Boolean
        Dim peticionFtp As System.Net.FtpWebRequest
        peticionFtp = Net.WebRequest.Create(carpeta)
        peticionFtp.Method = "NLST"

        ' Obtained before the Try, so the Finally only ever closes a response that actually
        ' exists.
        Dim myFtpWebResponse As Net.FtpWebResponse = CType(peticionFtp.GetResponse(), Net.FtpWebResponse)
        Try
            peticionFtp.Proxy = Nothing
            Dim myStreamReader As New System.IO.StreamReader(myFtpWebResponse.GetResponseStream())
            Dim cadena As String = myStreamReader.ReadLine()

            While Not cadena Is Nothing
                ' Stops at the first exact match; the rest of the listing is not read before the
                ' response is closed.
                If cadena = nombreArchivo Then
                    CompruebaArchivo = True
                    Exit While
                End If
                cadena = myStreamReader.ReadLine()
            End While

            myStreamReader.Close()
            myStreamReader.Dispose()
            myStreamReader = Nothing
        Finally
            myFtpWebResponse.Close()
        End Try
        peticionFtp = Nothing
    End Function

    ''' <summary>
    ''' Returns the NLST listing one name per entry. Reading stops at the end of the stream or at
    ''' the first empty line. Any failure is swallowed and returns the names gathered so far, so an
    ''' empty list means either an empty folder or a failed request.
    ''' </summary>
    Public Shared Function CogeListaArchivosFtp(ByVal ruta As String) As List(Of String)
        Dim archivos As New List(Of String)
        Try
            Dim datosFTP As Net.FtpWebRequest = Net.WebRequest.Create(ruta)

            datosFTP.Method = "NLST"
            Dim myFtpWebResponse As Net.FtpWebResponse = CType(datosFTP.GetResponse(), Net.FtpWebResponse)
            Dim objStreamReader As New System.IO.StreamReader(myFtpWebResponse.GetResponseStream())

            Dim LinkeaNombreY As String = objStreamReader.ReadLine

            While Not String.IsNullOrEmpty(LinkeaNombreY)
                archivos.Add(LinkeaNombreY)
                LinkeaNombreY = objStreamReader.ReadLine
            End While
            objStreamReader.Close()
            objStreamReader.Dispose()
            objStreamReader = Nothing
            datosFTP = Nothing
        Catch
        End Try
        Return archivos
    End Function

    ''' <summary>
    ''' Asks the server for the file size with SIZE and returns the response's ContentLength. There
    ''' is no Try, so a missing file or a refused connection raises an exception in the caller.
    ''' </summary>
    Public Shared Function CogeTamanoArchivo(ByVal direccion As String) As Long
        Dim a1 As System.Net.FtpWebRequest
        a1 = Net.WebRequest.Create(direccion)
        a1.Method = "SIZE"
        a1.Proxy = Nothing
        Dim myFtpWebResponse As Net.FtpWebResponse = CType(a1.GetResponse(), Net.FtpWebResponse)

        CogeTamanoArchivo = myFtpWebResponse.ContentLength
        myFtpWebResponse.Close()

    End Function

    ''' <summary>
    ''' True only when GetResponse completes without throwing; a server refusal arrives as an
    ''' exception and becomes False.
    ''' </summary>
    Public Shared Function EliminaArchivo(ByVal direccion As String) As Boolean

        Try
            Dim a1 As System.Net.FtpWebRequest
            a1 = Net.WebRequest.Create(direccion)
            a1.Method = "DELE"
            a1.Proxy = Nothing
            a1.GetResponse()
            Return True
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same pattern as EliminaArchivo but with RMD. Any refusal from the server, for example for a
    ''' folder that still has content, surfaces as an exception and yields False.
    ''' </summary>
    Public Shared Function EliminaCarpeta(ByVal direccion As String) As Boolean

        Try
            Dim a1 As System.Net.FtpWebRequest
            a1 = Net.WebRequest.Create(direccion)
            a1.Method = "RMD"
            a1.Proxy = Nothing
            a1.GetResponse()
            Return True
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True both when the folder already appears to exist and when MKD succeeds. It relies
    ''' on ExisteCarpeta, so a folder that check cannot see leads to an MKD attempt, and an error
    ''' from that attempt gives False.
    ''' </summary>
    Public Shared Function CreaCarpeta(ByVal direccion As String) As Boolean

        Try
            If ExisteCarpeta(direccion) = False Then
                Dim a1 As System.Net.FtpWebRequest
                a1 = Net.WebRequest.Create(direccion)
                a1.Method = "MKD"
                a1.Proxy = Nothing
                a1.GetResponse()
            End If
            Return True
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Infers existence only from MDTM completing without an exception, using active mode. Any
    ''' error, including a connection failure, reads as "does not exist". No proxy override is
    ''' applied here, unlike the neighbouring helpers.
    ''' </summary>
    Public Shared Function ExisteCarpeta(ByVal direccion As String) As Boolean

        Try
            Dim a1 As System.Net.FtpWebRequest
            a1 = Net.WebRequest.Create(direccion)
            a1.Method = "MDTM"
            a1.UsePassive = False
            Dim myFtpWebResponse As Net.FtpWebResponse = CType(a1.GetResponse(), Net.FtpWebResponse)
            myFtpWebResponse.Close()
            Return True
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds a command line for the program at RutaProgramaActualizador and starts it hidden. Each
    ''' property maps to one switch of that command line.
    ''' </summary>
    Public Class Actualizador

        Private sRutaProgramaActualizador As String
        Private sServidor As String
        Private sArchivo As String
        Private sUsuario As String
        Private sContrasena As String
        Private sOrigen As String
        Private sDestino As String
        Private sBanner As String

        Public Property RutaProgramaActualizador() As String
            Get
                Return sRutaProgramaActualizador
            End Get
            Set(ByVal value As String)
                sRutaProgramaActualizador = value
            End Set
        End Property

        Public Property Servidor() As String
            Get
                Return sServidor
            End Get
            Set(ByVal value As String)
                sServidor = value
            End Set
        End Property

        Public Property Archivo() As String
            Get
                Return sArchivo
            End Get
            Set(ByVal value As String)
                sArchivo = value
            End Set
        End Property

        Public Property Usuario() As String
            Get
                Return sUsuario
            End Get
            Set(ByVal value As String)
                sUsuario = value
            End Set
        End Property

        Public Property Contrasena() As String
            Get
                Return sContrasena
            End Get
            Set(ByVal value As String)
                sContrasena = value
            End Set
        End Property

        Public Property Origen() As String
            Get
                Return sOrigen
            End Get
            Set(ByVal value As String)
                sOrigen = value
            End Set
        End Property

        Public Property Destino() As String
            Get
                Return sDestino
            End Get
            Set(ByVal value As String)
                sDestino = value
            End Set
        End Property

        Public Property Banner() As String
            Get
                Return sBanner
            End Get
            Set(ByVal value As String)
                sBanner = value
            End Set
        End Property

        ''' <summary>
        ''' Starts the updater without waiting for it to exit.
        ''' </summary>
        Public Function Actualiza() As Boolean
            Return Actualiza(False)
        End Function

        ''' <summary>
        ''' RutaProgramaActualizador is not validated, but the seven other properties are. The
        ''' checks throw before the Try, so a missing value reaches the caller as an exception
        ''' rather than a False result. In VB, comparing a Nothing string with "" gives True, so
        ''' properties that were never set also throw.
        ''' </summary>
        Public Function Actualiza(ByVal esperar As Boolean) As Boolean
            Dim infoArgumentos As New System.Text.StringBuilder

            If sServidor = "" Then Throw New Exception("Debe inicializar la propiedad Servidor")
            If sArchivo = "" Then Throw New Exception("Debe inicializar la propiedad Archivo")
            If sUsuario = "" Then Throw New Exception("Debe inicializar la propiedad Usuario")
            If sContrasena = "" Then Throw New Exception("Debe inicializar la propiedad Contraseña")
            If sOrigen = "" Then Throw New Exception("Debe inicializar la propiedad Origen")
            If sDestino = "" Then Throw New Exception("Debe inicializar la propiedad Destino")
            If sBanner = "" Then Throw New Exception("Debe inicializar la propiedad Banner")

            Try
                ' The program path is always quoted. With Servidor "srv", Archivo "m.rar", Origen
                ' "C:\a\" and Destino "C:\b", the arguments read /s srv /a m.rar ... /o "C:\a\\"
                ' /d "C:\b" /banner followed by the banner text. Only Origen and Destino are
                ' quoted besides the path.
                infoArgumentos.Append("""" & sRutaProgramaActualizador & """")
                infoArgumentos.Append(" /s ")
                infoArgumentos.Append(sServidor)
                infoArgumentos.Append(" /a ")
                infoArgumentos.Append(sArchivo)
                infoArgumentos.Append(" /u ")
                infoArgumentos.Append(sUsuario)
                infoArgumentos.Append(" /p ")
                infoArgumentos.Append(sContrasena)
                infoArgumentos.Append(" /o ")
                ' A trailing backslash is doubled, so that it does not escape the closing quote.
                infoArgumentos.Append("""" & sOrigen & If(sOrigen.EndsWith("\"), "\", "") & """")
                infoArgumentos.Append(" /d ")
                infoArgumentos.Append("""" & sDestino & If(sDestino.EndsWith("\"), "\", "") & """")
                infoArgumentos.Append(" /banner ")
                infoArgumentos.Append(sBanner)
                ' Shell returns the new process ID, which is ignored. When esperar is True, Shell
                ' blocks until the program exits. If the program cannot be started, Shell throws
                ' and the Catch turns that into False.
                Shell(infoArgumentos.ToString, AppWinStyle.Hide, esperar)
                Return True
            Catch
                Return False
            End Try
        End Function

    End Class

    ''' <summary>
    ''' Holds the configuration for one transfer. Actualiza chooses a web, local-copy or FTP path
    ''' from Tipo and AccionFTP. When a web or local download completes, the file is run or
    ''' extracted, optionally copied to CarpetasLocales and optionally deleted. Events report each
    ''' stage, and Excepcion and ErrorTexto carry the last failure.
    ''' </summary>
    Public Class ActualizadorAsync

        Public Enum TipoAccionFTP
            Descarga
            Subida
        End Enum

        Public Enum TipoDescarga
            Web
            Local
            FTP
        End Enum
#Region "Eventos"

        ''' <summary>
        ''' ProgresoRealizado receives DownloadProgressChangedEventArgs on the web path and a plain
        ''' EventArgs inside the FTP loops, so handlers should read the progress properties instead
        ''' of casting e.
        ''' </summary>
        Public Event ProgresoRealizado As ProgresoRealizadoEventHandler
        Public Delegate Sub ProgresoRealizadoEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Public Event InicioDescarga As InicioDescargaEventHandler
        Public Delegate Sub InicioDescargaEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Public Event InicioInstalacion As InicioInstalacionEventHandler
        Public Delegate Sub InicioInstalacionEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Public Event FinInstalacion As FinInstalacionEventHandler
        Public Delegate Sub FinInstalacionEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Public Event RealizandoCopiasLocales As RealizandoCopiasLocalesEventHandler
        Public Delegate Sub RealizandoCopiasLocalesEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Public Event Finalizado As FinalizadoEventHandler
        Public Delegate Sub FinalizadoEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Public Event InicioCancelacion As InicioCancelacionEventHandler
        Public Delegate Sub InicioCancelacionEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Public Event FinCancelacion As FinCancelacionEventHandler
        Public Delegate Sub FinCancelacionEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Public Event [Error] As ErrorEventHandler
        Public Delegate Sub ErrorEventHandler(ByVal sender As Object, ByVal e As EventArgs)

#End Region

        ''' <summary>
        ''' Local folder that receives downloads; for SubidaFTP it holds the local file path, stored
        ''' with an appended backslash by the setter.
        ''' </summary>
        Private sRutaDescarga As String
        Private sArchivo As String
        Private sArchivoDestino As String

        Private sServidor As String
        Private sCarpetaLocal As String
        Private sUsuario As String
        Private sContrasena As String

        ''' <summary>
        ''' On the web path these three values mirror WebClient progress. On the FTP paths
        ''' lBytesTotales is a running sum of bytes transferred, never reset between calls, and the
        ''' other two are left untouched.
        ''' </summary>
        Private iPorcentajeCompletado As Integer
        Private lBytesRecibidos As Long
        Private lBytesTotales As Long

        ''' <summary>
        ''' Set by the web completion handler, by DescargaFinalizada and by a successful local copy;
        ''' the FTP paths never set it.
        ''' </summary>
        Private bFueCancelado As Boolean
        Private bEstaFinalizado As Boolean

        ''' <summary>
        ''' When True, the downloaded file is copied to every folder in CarpetasLocales after it has
        ''' been run or extracted. ActualizaLocal turns it on when it has to fall back to the web
        ''' download.
        ''' </summary>
        Private bCopiaACarpetasLocales As Boolean
        Private myException As Exception

        ''' <summary>
        ''' Both default to True, so unless changed a finished download is opened or extracted, and
        ''' execution waits for the launched process.
        ''' </summary>
        Private bEsperarAInstalacion As Boolean = True
        Private bBloquearHiloLlamante As Boolean
        Private bAbrirArchivoAlFinalizar As Boolean = True

        Private iTipo As TipoDescarga

        Private sCarpetasLocales As String()

        ''' <summary>
        ''' HTTP base address used directly, or as the single retry after a failed FTP-style attempt
        ''' in ActualizaWeb.
        ''' </summary>
        Private sDireccionHttp As String
        Private bEliminarArchivoDespuesEjecutar As Boolean

        ''' <summary>
        ''' Numeric identifier whose digits may prefix Archivo. The FTP paths strip that prefix, and
        ''' SubidaFTP can build one remote folder per digit.
        ''' </summary>
        Private iIdArchivo As Integer

        Private iAccionFTP As TipoAccionFTP

        ''' <summary>
        ''' Replaced with a new WebClient on every ActualizaWeb call, so the WithEvents handlers and
        ''' Cancela always act on the most recent attempt.
        ''' </summary>
        Private WithEvents myRequest As System.Net.WebClient
        Private WithEvents myFtpWebRequest As System.Net.FtpWebRequest

        Private bIntentarOtraVez As Boolean
        ''' <summary>
        ''' A pointer size of 8 bytes means a 64-bit process; ExtraeArchivoFinal uses this to choose
        ''' the matching 7-Zip library.
        ''' </summary>
        Private is64BitProcess As Boolean = (IntPtr.Size = 8)

        ''' <summary>
        ''' Appends a trailing backslash, so later code can concatenate the folder directly with
        ''' Archivo. Assigning Nothing fails on EndsWith.
        ''' </summary>
        Public Property RutaDescarga() As String
            Get
                Return sRutaDescarga
            End Get
            Set(ByVal value As String)
                sRutaDescarga = value
                If sRutaDescarga.EndsWith("\") = False Then sRutaDescarga += "\"
            End Set
        End Property

        Public Property Archivo() As String
            Get
                Return sArchivo
            End Get
            Set(ByVal value As String)
                sArchivo = value
            End Set
        End Property

        Public Property ArchivoDestino() As String
            Get
                Return sArchivoDestino
            End Get
            Set(ByVal value As String)
                sArchivoDestino = value
            End Set
        End Property

        Public Property Servidor() As String
            Get
                Return sServidor
            End Get
            Set(ByVal value As String)
                sServidor = value
            End Set
        End Property

        ''' <summary>
        ''' Same trailing-backslash rule as RutaDescarga, because ActualizaLocal concatenates it
        ''' directly with Archivo.
        ''' </summary>
        Public Property CarpetaLocal() As String
            Get
                Return sCarpetaLocal
            End Get
            Set(ByVal value As String)
                sCarpetaLocal = value
                If sCarpetaLocal.EndsWith("\") = False Then sCarpetaLocal += "\"
            End Set
        End Property

        Public Property Usuario() As String
            Get
                Return sUsuario
            End Get
            Set(ByVal value As String)
                sUsuario = value
            End Set
        End Property

        Public Property Contrasena() As String
            Get
                Return sContrasena
            End Get
            Set(ByVal value As String)
                sContrasena = value
            End Set
        End Property

        Public Property Tipo() As TipoDescarga
            Get
                Return iTipo
            End Get
            Set(ByVal value As TipoDescarga)
                iTipo = value
            End Set
        End Property

        ''' <summary>
        ''' Each entry is concatenated directly with Archivo in RealizarCopiasLocales, so entries
        ''' must already end with a backslash; the setter does not add one.
        ''' </summary>
        Public Property CarpetasLocales() As String()
            Get
                Return sCarpetasLocales
            End Get
            Set(ByVal value As String())
                sCarpetasLocales = value
            End Set
        End Property

        Public Property CopiaACarpetasLocales() As Boolean
            Get
                Return bCopiaACarpetasLocales
            End Get
            Set(ByVal value As Boolean)
                bCopiaACarpetasLocales = value
            End Set
        End Property

        Public Property EsperarAInstalacion() As Boolean
            Get
                Return bEsperarAInstalacion
            End Get
            Set(ByVal value As Boolean)
                bEsperarAInstalacion = value
            End Set
        End Property

        Public Property BloquearHiloLlamante() As Boolean
            Get
                Return bBloquearHiloLlamante
            End Get
            Set(ByVal value As Boolean)
                bBloquearHiloLlamante = value
            End Set
        End Property

        Public Property AbrirArchivoAlFinalizar() As Boolean
            Get
                Return bAbrirArchivoAlFinalizar
            End Get
            Set(ByVal value As Boolean)
                bAbrirArchivoAlFinalizar = value
            End Set
        End Property

        Public Property DireccionHttp() As String
            Get
                Return sDireccionHttp
            End Get
            Set(ByVal value As String)
                sDireccionHttp = value
            End Set
        End Property


        Public ReadOnly Property BytesRecibidos() As Long
            Get
                Return lBytesRecibidos
            End Get
        End Property

        Public ReadOnly Property BytesTotales() As Long
            Get
                Return lBytesTotales
            End Get
        End Property

        Public ReadOnly Property PorcentajeCompletado() As Integer
            Get
                Return iPorcentajeCompletado
            End Get
        End Property

        Public ReadOnly Property FueCancelado() As Boolean
            Get
                Return bFueCancelado
            End Get
        End Property

        Public ReadOnly Property EstaFinalizado() As Boolean
            Get
                Return bEstaFinalizado
            End Get
        End Property

        ''' <summary>
        ''' Reflects only the WebClient created by ActualizaWeb. The FTP and local paths never
        ''' assign myRequest, so this reads False while they run, or True for an earlier web request
        ''' still in progress.
        ''' </summary>
        Public ReadOnly Property EstaTrabajando() As Boolean
            Get
                If myRequest Is Nothing Then Return False
                Return myRequest.IsBusy
            End Get
        End Property

        Public ReadOnly Property Excepcion() As Exception
            Get
                Return myException
            End Get
        End Property

        Public Property EliminarArchivoDespuesEjecutar() As Boolean
            Get
                Return bEliminarArchivoDespuesEjecutar
            End Get
            Set(ByVal value As Boolean)
                bEliminarArchivoDespuesEjecutar = value
            End Set
        End Property

        Public Property IdArchivo() As Integer
            Get
                Return iIdArchivo
            End Get
            Set(ByVal value As Integer)
                iIdArchivo = value
            End Set
        End Property

        Public Property AccionFTP() As TipoAccionFTP
            Get
                Return iAccionFTP
            End Get
            Set(ByVal value As TipoAccionFTP)
                iAccionFTP = value
            End Set
        End Property

        ''' <summary>
        ''' When True, SubidaFTP uploads to the path derived from Servidor and skips building the
        ''' one-folder-per-digit tree.
        ''' </summary>
        Public Property MantenerRutaFTP As Boolean

        ''' <summary>
        ''' Chooses extraction with ExtraeArchivoFinal instead of running the file once the download
        ''' is in place.
        ''' </summary>
        Public Property ExtraerArchivo() As Boolean = False

        Public Property ErrorTexto() As String = ""
        ''' <summary>
        ''' When not empty, ExtraeArchivoFinal first ends processes with this name; the comparison
        ''' is with Process.ProcessName, which has no extension.
        ''' </summary>
        Public Property NombreProceso() As String = ""
        Public Property TamañoDescarga() As Long = 0

        ''' <summary>
        ''' Clears ErrorTexto, then dispatches on Tipo, and for FTP on AccionFTP. A value outside
        ''' the listed cases does nothing. The outcome is reported through the events and the
        ''' Excepcion and ErrorTexto properties.
        ''' </summary>
        Public Function Actualiza() As Boolean

            ErrorTexto = ""

            Select Case iTipo
                Case TipoDescarga.Web
                    ActualizaWeb()

                Case TipoDescarga.Local
                    ActualizaLocal()

                Case TipoDescarga.FTP
                    Select Case iAccionFTP
                        Case TipoAccionFTP.Descarga
                            ActualizaFTP()
                        Case TipoAccionFTP.Subida
                            SubidaFTP()
                    End Select
            End Select

        End Function

        Private Sub ActualizaWeb()
            Dim rutaOriginal As String = sArchivo.TrimStart("/")
            Dim direccionFiltrada As String
            If bIntentarOtraVez Then
                direccionFiltrada = sDireccionHttp & "/" & rutaOriginal
                bIntentarOtraVez = False
            Else
                If sUsuario <> String.Empty Then
                    direccionFiltrada = "ftp://" & sUsuario & ":" & sContrasena & "@" & sServidor & "/" & rutaOriginal
                    If sDireccionHttp <> String.Empty Then
                        bIntentarOtraVez = True
                    End If
                Else
                    direccionFiltrada = sDireccionHttp & "/" & rutaOriginal
                    bIntentarOtraVez = False
                End If
            End If

            myRequest = New System.Net.WebClient

            ' Raised before every attempt, so a retry produces a second InicioDescarga.
            RaiseEvent InicioDescarga(Me, New EventArgs)

            Try
                ' WebClient.DownloadFile does not raise DownloadFileCompleted, so the handler is
                ' called by hand with success arguments to reach the same run, extract and copy
                ' logic. Exceptions thrown from that chain, such as a failing Process.Start, also
                ' land in this Catch.
                If bBloquearHiloLlamante Then
                    myRequest.DownloadFile(New Uri(direccionFiltrada), sRutaDescarga + sArchivo)
                    myRequest_DownloadFileCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(Nothing, False, Nothing))
                Else
                    ' Once the asynchronous download has started, its errors arrive in
                    ' myRequest_DownloadFileCompleted. Only failures raised while starting it,
                    ' such as a malformed URI, reach this Catch.
                    myRequest.DownloadFileAsync(New Uri(direccionFiltrada), sRutaDescarga + sArchivo)
                End If
            Catch ex As Exception
                ' The retry flag was set just before the attempt, so this recursive call takes the
                ' HTTP branch and clears it. A second failure then falls through to the error
                ' reporting below.
                If bIntentarOtraVez Then
                    ActualizaWeb()
                Else
                    myException = ex

                    LogModulo(ex, Me)
                    ErrorTexto = "No se ha encontrado el archivo " & sArchivo & ", por favor póngase en contacto con su administrador."
                    RaiseEvent [Error](Me, New EventArgs)
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Copies the file from CarpetaLocal into RutaDescarga, overwriting any existing copy, then
        ''' runs or extracts it. If the source is missing, or any step throws, including running the
        ''' file after the copy, it switches to the web download and turns on copying to
        ''' CarpetasLocales. This path sets EstaFinalizado itself and does not raise Finalizado.
        ''' </summary>
        Private Sub ActualizaLocal()
            Try
                If My.Computer.FileSystem.FileExists(sCarpetaLocal + sArchivo) Then
                    My.Computer.FileSystem.CopyFile(sCarpetaLocal + sArchivo, sRutaDescarga + sArchivo, True)
                    If bAbrirArchivoAlFinalizar Then
                        If ExtraerArchivo Then
                            ExtraeArchivoFinal()
                        Else
                            EjecutaArchivoFinal()
                        End If
                    End If
                    bEstaFinalizado = True
                Else
                    Me.bCopiaACarpetasLocales = True
                    ActualizaWeb()
                End If
            Catch
                Me.bCopiaACarpetasLocales = True
                ActualizaWeb()
            End Try
        End Sub

#Region "FTP"
        ''' <summary>
        ''' Downloads the file over FTP in 32 KB chunks into RutaDescarga plus ArchivoDestino. This
        ''' path does not run or extract the file, raise Finalizado or set EstaFinalizado.
        ''' </summary>
        Private Sub ActualizaFTP()

            Try
                Dim rutaDestino As String = sRutaDescarga & "" & sArchivoDestino 'CUIDAO, el archivo destino hay que formarlo asi, basado en la ruta que hay que meterle y en nombre con el que se crio el archivo de destino
                Dim destinoRuta As String
                ' Strips the IdArchivo digits from the front of the trimmed name. With IdArchivo
                ' 42 and Archivo "/42/f.zip", the trimmed "42/f.zip" starts with "42", so
                ' destinoRuta becomes "/f.zip". When there is no prefix, the untrimmed Archivo is
                ' used.
                If Left(sArchivo.TrimStart("/"), IdArchivo.ToString.Length) = IdArchivo.ToString Then
                    destinoRuta = Right(sArchivo.TrimStart("/"), sArchivo.TrimStart("/").Length - iIdArchivo.ToString.Length)
                Else
                    destinoRuta = sArchivo
                End If

                Dim rutaComienzo As String = "ftp://" & IIf(Right(sServidor, 1) = "/", sServidor, sServidor & "/").ToString
                Dim rutaFinal As String = rutaComienzo & destinoRuta

                Dim myFtpWebRequest As Net.FtpWebRequest = Net.WebRequest.Create(rutaFinal)
                myFtpWebRequest.Credentials = New Net.NetworkCredential(sUsuario, sContrasena)
                myFtpWebRequest.KeepAlive = False
                myFtpWebRequest.UseBinary = True
                myFtpWebRequest.Method = Net.WebRequestMethods.Ftp.DownloadFile

                ' Each chunk, including the final zero-length read, is written and counted, and
                ' ProgresoRealizado fires once per chunk. No percentage is computed here.
                Dim bufferSize = 32768

                Using myFtpWebResponse As Net.FtpWebResponse = CType(myFtpWebRequest.GetResponse(), Net.FtpWebResponse)
                    Using responseStream As IO.Stream = myFtpWebResponse.GetResponseStream()
                        Using writeStream As New IO.FileStream(rutaDestino, IO.FileMode.Create)
                            Dim readBuffer As Byte() = New Byte(bufferSize - 1) {}
                            Dim bytesRead As Integer = 0
                            Do
                                bytesRead = responseStream.Read(readBuffer, 0, readBuffer.Length)
                                writeStream.Write(readBuffer, 0, bytesRead)
                                lBytesTotales += bytesRead
                                RaiseEvent ProgresoRealizado(Me, New EventArgs)
                            Loop While bytesRead <> 0
                            responseStream.Close()
                            writeStream.Flush()
                            writeStream.Close()
                        End Using
                        responseStream.Close()
                    End Using
                    myFtpWebResponse.Close()
                End Using
            Catch ex As Exception

                LogModulo(ex, Me)
                myException = ex
                ErrorTexto = "No se ha encontrado el archivo " & sArchivo & ", por favor póngase en contacto con su administrador."
                RaiseEvent [Error](Me, New EventArgs)
            End Try

        End Sub

        ''' <summary>
        ''' Uploads a local file to FTP. RutaDescarga holds the local file path, so its
        ''' setter-appended backslash is removed: "C:\t\f.zip" is stored as "C:\t\f.zip\" and read
        ''' back as "C:\t\f.zip". Remote naming strips the IdArchivo prefix the same way
        ''' ActualizaFTP does.
        ''' </summary>
        Private Sub SubidaFTP()
            Dim myFtpWebRequest As Net.FtpWebRequest
            Dim rutaDestino As String
            Dim FolderPath As String = String.Empty
            Dim rutaOrigen As String
            Dim rutaComienzo As String
            Dim rutaFinal As String
            Try
                rutaOrigen = sRutaDescarga
                rutaOrigen = Left(rutaOrigen, rutaOrigen.Length - 1)
                Dim DestinoArchivo As New IO.FileInfo(rutaOrigen)
                rutaDestino = sArchivo.TrimStart("/")
                ' Mid starts just after the prefix, so with IdArchivo 42 the name "42/f.zip"
                ' becomes "/f.zip".
                If Left(rutaDestino, iIdArchivo.ToString.Length) = iIdArchivo.ToString Then rutaDestino = Mid(rutaDestino, iIdArchivo.ToString.Length + 1)

                rutaComienzo = "ftp://" & IIf(Right(sServidor, 1) = "/", sServidor, sServidor & "/").ToString
                rutaFinal = rutaComienzo & rutaDestino

                If GLOBAL_ArbolDirectoriosFTP = 1 And MantenerRutaFTP = False Then
                    Dim catalogo As String = Left(rutaComienzo, InStrRev(rutaComienzo, "/", rutaComienzo.Length - (iIdArchivo.ToString.Length * 2)) - 1)
                    Dim cadena As String = iIdArchivo.ToString

                    ' For IdArchivo 42 this sends MKD for catalogo & "/4" and then catalogo &
                    ' "/4/2". Each failure, for example a folder that already exists, is ignored,
                    ' so the loop always reaches every digit.
                    For j = 1 To Len(cadena)
                        FolderPath = FolderPath & "/" & Mid(cadena, j, 1)
                        Try

                            myFtpWebRequest = Net.WebRequest.Create(catalogo & FolderPath)
                            myFtpWebRequest.Credentials = New Net.NetworkCredential(sUsuario, sContrasena)
                            myFtpWebRequest.KeepAlive = False
                            myFtpWebRequest.UseBinary = True
                            myFtpWebRequest.Method = Net.WebRequestMethods.Ftp.MakeDirectory 'Crear Directorio

                            Dim response2 As Net.FtpWebResponse = CType(myFtpWebRequest.GetResponse(), Net.FtpWebResponse)

                        Catch
                        End Try
                    Next

                    rutaFinal = catalogo & FolderPath & "/" & rutaDestino

                Else
                    ' Without the digit tree, it makes a single MKD attempt on the target folder
                    ' itself; a refusal, such as for an existing folder, is ignored.
                    Try
                        myFtpWebRequest = Net.WebRequest.Create(rutaComienzo)
                        myFtpWebRequest.Credentials = New Net.NetworkCredential(sUsuario, sContrasena)
                        myFtpWebRequest.KeepAlive = False
                        myFtpWebRequest.UseBinary = True
                        myFtpWebRequest.Method = Net.WebRequestMethods.Ftp.MakeDirectory 'Crear Directorio

                        Dim response2 As Net.FtpWebResponse = CType(myFtpWebRequest.GetResponse(), Net.FtpWebResponse)
                    Catch
                    End Try
                End If

                myFtpWebRequest = Net.WebRequest.Create(rutaFinal)
                myFtpWebRequest.Credentials = New Net.NetworkCredential(sUsuario, sContrasena)
                myFtpWebRequest.KeepAlive = False
                myFtpWebRequest.UseBinary = True
                myFtpWebRequest.Method = Net.WebRequestMethods.Ftp.UploadFile


                Dim bufferSize = 32768
                Dim buffer(bufferSize - 1) As Byte
                Dim bytesread As Integer


                Dim stream As IO.Stream = Nothing

                ' Opened before the inner Try. If the local file cannot be opened, only the outer
                ' Catch runs, and it reports the failure through Error and ErrorTexto.
                Dim file As IO.FileStream = DestinoArchivo.OpenRead
                Try
                    stream = myFtpWebRequest.GetRequestStream

                    bytesread = file.Read(buffer, 0, bufferSize)
                    ' The Integer condition counts as True while non-zero, so the loop ends at the
                    ' first empty read. lBytesTotales grows by each read's count and
                    ' ProgresoRealizado fires per chunk.
                    Do While bytesread
                        stream.Write(buffer, 0, bytesread)
                        bytesread = file.Read(buffer, 0, bufferSize)
                        Me.lBytesTotales += bytesread
                        RaiseEvent ProgresoRealizado(Me, New EventArgs)
                    Loop
                Finally
                    If stream IsNot Nothing Then
                        stream.Close()
                        stream.Dispose()
                    End If
                    file.Close()
                    file.Dispose()
                End Try
            Catch ex As Exception
                myException = ex
                ErrorTexto = "No se ha encontrado el archivo " & sArchivo & ", por favor póngase en contacto con su administrador."
                RaiseEvent [Error](Me, New EventArgs)
            End Try

        End Sub

#End Region

        ''' <summary>
        ''' For each folder in CarpetasLocales that exists and does not yet contain the file, copies
        ''' the file from RutaDescarga. RealizandoCopiasLocales fires only once, just before the
        ''' first copy. A failure in one folder is ignored and the loop moves on, and a Nothing
        ''' array returns immediately.
        ''' </summary>
        Private Sub RealizarCopiasLocales()
            Dim bYaLanzado As Boolean
            Try
                If sCarpetasLocales Is Nothing Then Exit Sub
                For Each directorio As String In sCarpetasLocales
                    Try
                        If My.Computer.FileSystem.DirectoryExists(directorio) Then
                            If Not My.Computer.FileSystem.FileExists(directorio + sArchivo) Then
                                If Not bYaLanzado Then
                                    RaiseEvent RealizandoCopiasLocales(Me, New EventArgs)
                                    bYaLanzado = True
                                End If
                                My.Computer.FileSystem.CopyFile(sRutaDescarga + sArchivo, directorio + sArchivo, True)
                            End If
                        End If
                    Catch
                        'No hace nada
                    End Try
                Next
            Catch
                'No hace nada
            End Try
        End Sub
        ''' <summary>
        ''' Runs the downloaded file, then performs the optional local copies and the optional
        ''' deletion. The working directory of the whole current process is switched to
        ''' RutaDescarga, so relative paths used by the launched program resolve there. That
        ''' includes ZipTool's relative library load if a ZipTool is constructed later.
        ''' </summary>
        Private Sub EjecutaArchivoFinal()
            Dim myProceso As New Process
            RaiseEvent InicioInstalacion(Me, New EventArgs)

            myProceso.StartInfo.FileName = sRutaDescarga & sArchivo
            Try
                IO.Directory.SetCurrentDirectory(sRutaDescarga.TrimEnd("\"))
            Catch
                'No hace nada
            End Try

            ' Without waiting, FinInstalacion is never raised. The deletion below can then run
            ' while the launched program still holds the file, in which case it fails silently.
            If bEsperarAInstalacion Then
                myProceso.Start()
                myProceso.WaitForExit()
                RaiseEvent FinInstalacion(Me, New EventArgs)
            Else
                myProceso.Start()
            End If

            If bCopiaACarpetasLocales Then
                RealizarCopiasLocales()
            End If

            If bEliminarArchivoDespuesEjecutar Then
                Try
                    My.Computer.FileSystem.DeleteFile(sRutaDescarga + sArchivo)
                Catch
                    'No hace nada
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Ends every process named NombreProceso for which IsCurrentUserProcessWMI returns True. A
        ''' match that fails that check shows a message and makes the result False, and an exception
        ''' also gives False. The loop keeps going after a failure, so some matching processes may
        ''' already be killed even when the function returns False.
        ''' </summary>
        Public Function CerrarProcesos() As Boolean

            Dim arrayProcs() As Process
            Dim myProceso As Process
            Dim Cerrado As Boolean = False
            Dim blnSalida As Boolean

            arrayProcs = Process.GetProcesses(Environment.MachineName)
            blnSalida = True
            Cerrado = False
            For Each myProceso In arrayProcs
                If myProceso.ProcessName = NombreProceso Then

                    Try
                        If IsCurrentUserProcessWMI(myProceso) Then
                            Cerrado = True
                            myProceso.Kill()
                        Else
                            MsgBox("Hay otros usuarios con el programa abierto. No se puede continuar con la actualización.", MsgBoxStyle.Information, "No se puede continuar.")
                            blnSalida = False
                        End If
                    Catch
                        blnSalida = False
                    End Try
                End If

            Next

            Return blnSalida

        End Function

        ''' <summary>
        ''' Extracts the downloaded archive into RutaDescarga with 7-Zip, after first ending
        ''' NombreProceso processes if a name is set. If they cannot all be ended, it exits without
        ''' raising any event. Library files 7z64.dll or 7z.dll are taken from GLOBAL_Ruta according
        ''' to process bitness.
        ''' </summary>
        Private Sub ExtraeArchivoFinal()

            Dim myZipFile As SevenZip.SevenZipExtractor

            If Len(NombreProceso) > 0 AndAlso Not CerrarProcesos() Then Exit Sub

            If is64BitProcess Then
                SevenZip.SevenZipBase.SetLibraryPath(GLOBAL_Ruta & "\7z64.dll")
            Else
                SevenZip.SevenZipBase.SetLibraryPath(GLOBAL_Ruta & "\7z.dll")
            End If

            RaiseEvent InicioInstalacion(Me, New EventArgs)

            myZipFile = New SevenZip.SevenZipExtractor(sRutaDescarga & sArchivo)
            Try
                ' When extraction throws, the file is treated as something to run instead.
                ' EjecutaArchivoFinal then performs the copies and the deletion itself, so the
                ' method returns at once to avoid doing them twice.
                myZipFile.ExtractArchive(sRutaDescarga.TrimEnd("\"))
            Catch ex As Exception
                myZipFile.Dispose()
                EjecutaArchivoFinal()
                Exit Sub
            End Try
            myZipFile.Dispose()

            ' FinInstalacion is raised here only when waiting is enabled, matching
            ' EjecutaArchivoFinal, even though extraction has already completed synchronously.
            If bEsperarAInstalacion Then
                RaiseEvent FinInstalacion(Me, New EventArgs)
            End If

            If bCopiaACarpetasLocales Then
                RealizarCopiasLocales()
            End If

            If bEliminarArchivoDespuesEjecutar Then
                Try
                    My.Computer.FileSystem.DeleteFile(sRutaDescarga + sArchivo)
                Catch
                    'No hace nada
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Affects only an asynchronous WebClient download; FTP and local transfers cannot be
        ''' stopped this way. InicioCancelacion always fires, and FinCancelacion follows from the
        ''' completion handler if the cancellation takes effect.
        ''' </summary>
        Public Sub Cancela()
            RaiseEvent InicioCancelacion(Me, New EventArgs)
            If myRequest IsNot Nothing Then myRequest.CancelAsync()
        End Sub

        ''' <summary>
        ''' WebClient reports TotalBytesToReceive as -1 when the server sends no length, and that
        ''' value is copied into BytesTotales as is.
        ''' </summary>
        Private Sub myRequest_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles myRequest.DownloadProgressChanged
            lBytesRecibidos = e.BytesReceived
            lBytesTotales = e.TotalBytesToReceive
            iPorcentajeCompletado = e.ProgressPercentage
            RaiseEvent ProgresoRealizado(Me, e)
        End Sub

        ''' <summary>
        ''' Handles three outcomes. On cancellation, it raises FinCancelacion. On an error with a
        ''' retry pending, it restarts through ActualizaWeb and leaves before EstaFinalizado is set,
        ''' so the flag stays False during the retry. On an error without a retry, it raises Error
        ''' and then FinCancelacion. On success, it runs DescargaFinalizada. EstaFinalizado becomes
        ''' True in every case except the retry.
        ''' </summary>
        Private Sub myRequest_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles myRequest.DownloadFileCompleted
            If e.Cancelled Then
                bFueCancelado = True
                RaiseEvent FinCancelacion(Me, New EventArgs)
            ElseIf Not e.Error Is Nothing Then

                If bIntentarOtraVez Then
                    ActualizaWeb()
                    Exit Sub
                Else
                    myException = e.Error
                    ErrorTexto = "No se ha encontrado el archivo " & sArchivo & ", por favor póngase en contacto con su administrador."
                    RaiseEvent [Error](Me, New EventArgs)
                    RaiseEvent FinCancelacion(Me, New EventArgs)
                End If
            Else
                DescargaFinalizada()
            End If
            bEstaFinalizado = True
        End Sub

        ''' <summary>
        ''' Finalizado is raised with Nothing as its EventArgs, so handlers must not use e. It fires
        ''' even when AbrirArchivoAlFinalizar is False.
        ''' </summary>
        Private Sub DescargaFinalizada()
            If bAbrirArchivoAlFinalizar Then
                If ExtraerArchivo Then
                    ExtraeArchivoFinal()
                Else
                    EjecutaArchivoFinal()
                End If
            End If

            RaiseEvent Finalizado(Me, Nothing)
            bEstaFinalizado = True
        End Sub

    End Class

#Region "ZIP"

    ''' <summary>
    ''' Uses SharpZipLib without a compile-time reference: the constructor loads the library by a
    ''' relative file name, which LoadFrom resolves against the current directory, and every call
    ''' goes through reflection. Zip and Unzip report their results only through events.
    ''' </summary>
    Public Class ZipTool

        Dim zipAsm As Reflection.Assembly

        Public Sub New()
            Me.zipAsm = Reflection.Assembly.LoadFrom("ICSharpCode.SharpZipLib.dll")
        End Sub

        Public Event ZipFin As ZipFinEventHandler
        Public Delegate Sub ZipFinEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

        Public Event ZipError As ZipErrorEventHandler
        Public Delegate Sub ZipErrorEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

        Public Event UnzipFin As UnzipFinEventHandler
        Public Delegate Sub UnzipFinEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Public Event UnzipError As UnzipErrorEventHandler
        Public Delegate Sub UnzipErrorEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        ''' <summary>
        ''' Runs Zip on a new thread, so ZipError and ZipFin are raised on that worker thread; UI
        ''' handlers need to marshal back to their own thread.
        ''' </summary>
        Public Sub ZipAsync(ByVal path As String, ByVal astrFileNames As String(), ByVal targetName As String)
            Dim myThread As New System.Threading.Thread(Sub() Me.Zip(path, astrFileNames, targetName))
            myThread.Start()
        End Sub

        ''' <summary>
        ''' Writes all listed files into targetName at compression level 9. The target file is
        ''' created before the first entry, so a later failure leaves a partial archive. ZipFin is
        ''' raised in the Finally, so it follows ZipError on failure as well as closing a successful
        ''' run.
        ''' </summary>
        Public Sub Zip(ByVal path As String, ByVal astrFileNames As String(), ByVal targetName As String)
            Dim objZipClassInstance As Object = Nothing
            Dim objZipClass As Type = Nothing
            Dim objZipEntryClassInstance As Object = Nothing
            Dim objZipEntryClass As Type = Nothing
            Dim buffer(4096) As Byte

            Dim strFile As String
            Dim fs As System.IO.FileStream
            Try
                CogerObjetosParaInvocacion(Me.zipAsm, objZipClassInstance, objZipClass, "ZipOutputStream", _
                    New Object() {System.IO.File.Create(targetName)})
                objZipClass.InvokeMember("SetLevel", Reflection.BindingFlags.InvokeMethod, Nothing, objZipClassInstance, New Object() {9})
                For Each strFile In astrFileNames
                    fs = System.IO.File.OpenRead(strFile)
                    Try
                        ' Entry names start at position Len(path) of each file name, keeping the
                        ' last character of path. With path "C:\d\" (5 characters), "C:\d\a.txt"
                        ' becomes "\a.txt". Every file is therefore expected to start with path.
                        CogerObjetosParaInvocacion(Me.zipAsm, objZipEntryClassInstance, objZipEntryClass, "ZipEntry", New Object() {Mid(strFile, Len(path))})
                        objZipEntryClass.GetProperty("DateTime").SetValue(objZipEntryClassInstance, Date.Now, Nothing)
                        objZipEntryClass.GetProperty("Size").SetValue(objZipEntryClassInstance, CLng(fs.Length), Nothing)
                        objZipClass.InvokeMember("PutNextEntry", Reflection.BindingFlags.InvokeMethod, Nothing, objZipClassInstance, New Object() {objZipEntryClassInstance})

                        Me.Copy(fs, objZipClassInstance, buffer)
                    Finally
                        fs.Close()
                    End Try
                Next
                objZipClass.InvokeMember("Finish", Reflection.BindingFlags.InvokeMethod, Nothing, objZipClassInstance, Nothing)
            Catch ex As Exception
                RaiseEvent ZipError(Me, New EventArgs)
            Finally
                If objZipClass IsNot Nothing AndAlso objZipClassInstance IsNot Nothing Then objZipClass.InvokeMember("Close", Reflection.BindingFlags.InvokeMethod, Nothing, objZipClassInstance, Nothing)
                RaiseEvent ZipFin(Me, New EventArgs)
            End Try
        End Sub

        ''' <summary>
        ''' Reads until Read returns 0, then flushes the destination. The buffer must hold at least
        ''' 128 bytes, and the caller owns both streams.
        ''' </summary>
        Private Sub Copy(ByVal source As System.IO.Stream, ByVal destination As System.IO.Stream, ByVal buffer As Byte())
            If source Is Nothing Then
                Throw New ArgumentNullException("source")
            ElseIf destination Is Nothing Then
                Throw New ArgumentNullException("destination")
            ElseIf buffer Is Nothing Then
                Throw New ArgumentNullException("buffer")
            ElseIf buffer.Length < 128 Then
                Throw New ArgumentException("Buffer is too small", "buffer")
            End If

            Dim bKeepGoing As Boolean = True
            While bKeepGoing = True
                Dim iByteCount As Integer = source.Read(buffer, 0, buffer.Length)
                If iByteCount > 0 Then
                    destination.Write(buffer, 0, iByteCount)
                Else
                    destination.Flush()
                    bKeepGoing = False
                End If
            End While
        End Sub

        ''' <summary>
        ''' Runs Unzip on a new thread; UnzipFin and UnzipError are raised on that thread.
        ''' </summary>
        Public Sub UnzipAsync(ByVal path As String, ByVal fileName As String)
            Dim myThread As New System.Threading.Thread(Sub() Me.Unzip(path, fileName))
            myThread.Start()
        End Sub

        ''' <summary>
        ''' Extracts entries one by one under path. The entry name is appended directly to path, so
        ''' path should end with a separator. A missing archive raises UnzipError before anything is
        ''' opened. UnzipFin fires only when every entry has been processed.
        ''' </summary>
        Public Sub Unzip(ByVal path As String, ByVal fileName As String)
            Dim objZipClassInstance As Object = Nothing
            Dim objZipClass As Type = Nothing
            Dim objZipEntryClassInstance As Object = Nothing
            Dim objZipEntryClass As Type = Nothing

            Dim zipStream As System.IO.FileStream = Nothing
            Try
                If System.IO.File.Exists(fileName) = False Then
                    RaiseEvent UnzipError(Me, New EventArgs)
                    Exit Sub
                End If
                zipStream = System.IO.File.OpenRead(fileName)
                CogerObjetosParaInvocacion(Me.zipAsm, objZipClassInstance, objZipClass, "ZipInputStream", New Object() {zipStream})
                ' Only the entry type obtained here is used, to read the Name property; the
                ' instance itself is replaced by the first GetNextEntry result.
                CogerObjetosParaInvocacion(Me.zipAsm, objZipEntryClassInstance, objZipEntryClass, "ZipEntry", Nothing)

                objZipEntryClassInstance = objZipClass.InvokeMember("GetNextEntry", Reflection.BindingFlags.InvokeMethod, Nothing, objZipClassInstance, Nothing)

                Dim entryFileName As String
                Dim directoryName As String
                Dim fileOutputName As String
                ' An empty path is checked against the current directory, expressed as ".".
                Dim rutaBase As String = System.IO.Path.GetFullPath(If(String.IsNullOrEmpty(path), ".", path))
                Do Until objZipEntryClassInstance Is Nothing
                    fileOutputName = path & objZipEntryClass.GetProperty("Name").GetValue(objZipEntryClassInstance, Nothing)
                    ' Each output must resolve inside the base folder. With path "C:\out\", the
                    ' entry "..\x.txt" resolves to "C:\x.txt", which does not start with
                    ' "C:\out\", so an IOException stops the extraction, raises UnzipError and
                    ' leaves earlier files in place.
                    If Not System.IO.Path.GetFullPath(fileOutputName).StartsWith(rutaBase, StringComparison.OrdinalIgnoreCase) Then
                        Throw New System.IO.IOException("Ruta de entrada no válida: " & fileOutputName)
                    End If

                    directoryName = System.IO.Path.GetDirectoryName(fileOutputName)
                    entryFileName = System.IO.Path.GetFileName(fileOutputName)

                    If String.IsNullOrEmpty(directoryName) = False Then
                        System.IO.Directory.CreateDirectory(directoryName)
                    End If

                    ' A folder entry yields an empty file name, so only its folder is created
                    ' above and no file is written.
                    If String.IsNullOrEmpty(entryFileName) = False Then

                        Dim iSize As Integer

                        Using fs As System.IO.FileStream = System.IO.File.Create(fileOutputName)

                            Const iBufferLen As Integer = 2048
                            Dim buffer As Byte() = New Byte(iBufferLen - 1) {}

                            While True
                                ' Read returns the decompressed bytes of the current entry and 0
                                ' at its end, which ends the copy before the next entry is
                                ' requested.
                                iSize = CInt(objZipClass.InvokeMember("Read", Reflection.BindingFlags.InvokeMethod, Nothing, objZipClassInstance, New Object() {buffer, 0, buffer.Length}))

                                If iSize > 0 Then
                                    fs.Write(buffer, 0, iSize)
                                Else
                                    Exit While
                                End If
                            End While
                        End Using
                    End If


                    objZipEntryClassInstance = objZipClass.InvokeMember("GetNextEntry", Reflection.BindingFlags.InvokeMethod, Nothing, objZipClassInstance, Nothing)
                Loop
                RaiseEvent UnzipFin(Me, New EventArgs)
            Catch ex As Exception
                RaiseEvent UnzipError(Me, New EventArgs)
            Finally
                If zipStream IsNot Nothing Then zipStream.Close()
            End Try
        End Sub

    End Class

#End Region

    ''' <summary>
    ''' Uploads one local file, Archivo, to the FTP folder Servidor with a WebClient created in the
    ''' constructor. The remote name is the local file name. Progress, completion, cancellation and
    ''' errors are reported through events.
    ''' </summary>
    Public Class UploaderAsync

#Region "Eventos"

        Public Event ProgresoRealizado As ProgresoRealizadoEventHandler
        Public Delegate Sub ProgresoRealizadoEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Public Event InicioSubida As InicioSubidaEventHandler
        Public Delegate Sub InicioSubidaEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Public Event FinSubida As FinSubidaEventHandler
        Public Delegate Sub FinSubidaEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Public Event InicioCancelacion As InicioCancelacionEventHandler
        Public Delegate Sub InicioCancelacionEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Public Event FinCancelacion As FinCancelacionEventHandler
        Public Delegate Sub FinCancelacionEventHandler(ByVal sender As Object, ByVal e As EventArgs)

        Public Event ErrorGenerado As ErrorGeneradoEventHandler
        Public Delegate Sub ErrorGeneradoEventHandler(ByVal sender As Object, ByVal e As EventArgs)

#End Region

        Private sArchivo As String
        Private sServidor As String

        Private sUsuario As String
        Private sContrasena As String

        Private sRutaSubida As String

        Private iPorcentajeCompletado As Integer
        Private lBytesEnviados As Long
        Private lBytesTotales As Long

        Private bFueCancelado As Boolean
        Private bEstaFinalizado As Boolean

        Private myException As Exception

        ''' <summary>
        ''' Defaults to True, which keeps WebClient's default proxy; False clears it before the
        ''' upload starts.
        ''' </summary>
        Private bUsarProxy As Boolean = True
        Private bBloquearHiloLlamante As Boolean

        Private WithEvents myRequest As System.Net.WebClient

        Public Property Archivo() As String
            Get
                Return sArchivo
            End Get
            Set(ByVal value As String)
                sArchivo = value
            End Set
        End Property

        Public Property Servidor() As String
            Get
                Return sServidor
            End Get
            Set(ByVal value As String)
                sServidor = value
            End Set
        End Property

        Public Property Usuario() As String
            Get
                Return sUsuario
            End Get
            Set(ByVal value As String)
                sUsuario = value
            End Set
        End Property

        Public Property Contrasena() As String
            Get
                Return sContrasena
            End Get
            Set(ByVal value As String)
                sContrasena = value
            End Set
        End Property

        Public ReadOnly Property BytesEnviados() As Long
            Get
                Return lBytesEnviados
            End Get
        End Property

        Public ReadOnly Property BytesTotales() As Long
            Get
                Return lBytesTotales
            End Get
        End Property

        Public ReadOnly Property PorcentajeCompletado() As Integer
            Get
                Return iPorcentajeCompletado
            End Get
        End Property

        Public ReadOnly Property FueCancelado() As Boolean
            Get
                Return bFueCancelado
            End Get
        End Property

        Public ReadOnly Property EstaFinalizado() As Boolean
            Get
                Return bEstaFinalizado
            End Get
        End Property

        ''' <summary>
        ''' myRequest is created in the constructor, so there is always a WebClient to query here.
        ''' </summary>
        Public ReadOnly Property EstaTrabajando() As Boolean
            Get
                Return myRequest.IsBusy
            End Get
        End Property

        Public ReadOnly Property Excepcion() As Exception
            Get
                Return myException
            End Get
        End Property

        Public Property UsarProxy() As Boolean
            Get
                Return bUsarProxy
            End Get
            Set(ByVal value As Boolean)
                bUsarProxy = value
            End Set
        End Property

        Public Property BloquearHiloLlamante() As Boolean
            Get
                Return bBloquearHiloLlamante
            End Get
            Set(ByVal value As Boolean)
                bBloquearHiloLlamante = value
            End Set
        End Property

        Public Sub New()
            myRequest = New System.Net.WebClient
        End Sub

        Public Function Iniciar() As Boolean
            Dim myFileInfo As New IO.FileInfo(sArchivo)
            Dim direccionDestino As String = "ftp://" & sUsuario & ":" & sContrasena & "@" & _
                    CType(IIf(sServidor.EndsWith("/"), sServidor, sServidor & "/"), String)

            If bUsarProxy = False Then
                myRequest.Proxy = Nothing
            End If

            RaiseEvent InicioSubida(Me, New EventArgs)
            If bBloquearHiloLlamante Then
                myRequest.UploadFile(New Uri(direccionDestino & myFileInfo.Name), sArchivo)
                bEstaFinalizado = True
                RaiseEvent FinSubida(Me, New EventArgs)
            Else
                myRequest.UploadFileAsync(New Uri(direccionDestino & myFileInfo.Name), sArchivo)
            End If
        End Function

        Public Sub Cancela()
            RaiseEvent InicioCancelacion(Me, New EventArgs)
            myRequest.CancelAsync()
        End Sub

        Private Sub myRequest_UploadProgressChanged(ByVal sender As Object, ByVal e As System.Net.UploadProgressChangedEventArgs) Handles myRequest.UploadProgressChanged
            lBytesEnviados = e.BytesSent
            lBytesTotales = e.TotalBytesToSend
            ' The percentage is computed from the byte counts, rounded by CInt: 512 of 2048 bytes
            ' gives 25.
            iPorcentajeCompletado = CInt(lBytesEnviados / lBytesTotales * 100)
            RaiseEvent ProgresoRealizado(Me, e)
        End Sub

        ''' <summary>
        ''' Error and cancellation are checked separately, so a single completion can raise both
        ''' ErrorGenerado and FinCancelacion. FinSubida and EstaFinalizado follow only when there
        ''' was neither an error nor a cancellation.
        ''' </summary>
        Private Sub myRequest_UploadFileCompleted(ByVal sender As Object, ByVal e As System.Net.UploadFileCompletedEventArgs) Handles myRequest.UploadFileCompleted
            If Not e.Error Is Nothing Then
                myException = e.Error
                RaiseEvent ErrorGenerado(Me, New EventArgs)
            End If
            If e.Cancelled Then
                bFueCancelado = True
                RaiseEvent FinCancelacion(Me, New EventArgs)
            ElseIf e.Error Is Nothing Then
                bEstaFinalizado = True
                RaiseEvent FinSubida(Me, e)
            End If
        End Sub

    End Class

End Class

End Namespace
