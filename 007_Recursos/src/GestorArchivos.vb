' Runs one file transfer per instance on a background thread and shows its progress in a transfer
' window that all instances share. Tipo and Subir choose the medium and direction: a copy between
' local paths, a binary column read or written through SqlClient, a web page, or an FTP server.
' Callers set the properties and then call InicializarCopia. The worker raises ProcesoHilo and
' FinHilo, and the handlers in this class pass those updates to the ProgresoTransferencia bar
' through Invoke. The form, its flow panel and the thread counter are shared, and pausing or
' cancelling works through the bar's Estado, which the chunked loops poll after each chunk.
Imports System.IO
Imports System.Threading
Imports System.IO.File
Imports System.Xml.XPath
Imports System.Threading.Thread
Imports Microsoft.VisualBasic
Imports Recursos.Comun

''' <summary>
''' Each instance owns one ProgresoTransferencia bar, created in the constructor and added to the
''' shared form. The bar's Estado is how the UI stops a running chunked worker.
''' </summary>
Public Class GestorArchivos

    ''' <summary>
    ''' Shared by all instances. It is appended to each worker thread's name and incremented after
    ''' every Start that does not throw, so threads are named Copiador 0, Copiador 1 and so on.
    ''' </summary>
    Public Shared iContadorThread As Integer
    ''' <summary>
    ''' Panel of the shared form that holds the bars. The GestorArchivosForm setter keeps it in step
    ''' with the form, and the constructor reads its width to size each new bar.
    ''' </summary>
    Public Shared myFlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel

#Region " Eventos "

    'Definimos los eventos de las tareas
    Public Event FinTransferencia(ByRef sender As Object, ByRef e As FinTransferenciaEventArgs)
    ''' <summary>
    ''' Argument of FinTransferencia. Final fills Ruta with the destination path and raises the
    ''' event only when a download finishes, never after an upload.
    ''' </summary>
    Public Class FinTransferenciaEventArgs
        Inherits EventArgs
        Private sRuta As String 'Variable privada para guardar la propiedad
        Public Property Ruta() As String 'Propiedad del evento
            Get
                Return sRuta
            End Get
            Set(ByVal value As String)
                sRuta = value
            End Set
        End Property
    End Class
    'Evento de cuando empieza un trabajo
    Protected Event InicioHilo(ByVal Inico As DateTime)
    'Evento de cuando va revisando el proceso
    Protected Event ProcesoHilo(ByVal procesado As Integer)
    'Evento de cuando termina un trabajo
    Protected Event FinHilo(ByVal Fin As DateTime)
    'Evento de cuando hay que cambiar el icono
    Protected Event CambiarIcono(ByVal Icono As System.Drawing.Image)


#End Region

#Region " Propiedades "

    'Variables que no necesitan tratamiento especial
    Dim sOrigen As String
    Dim sDestino As String
    ''' <summary>
    ''' Record id. It is the key value in the SQL text, the IdArchivo query parameter for the web
    ''' pages, and the FTP folder name.
    ''' </summary>
    Dim iIdRegistro As Integer
    ''' <summary>
    ''' Used whole as the download URL, and as a base to which page names are appended for upload
    ''' and folder deletion.
    ''' </summary>
    Dim sPaginaWeb As String
    ''' <summary>
    ''' Set to True when a synchronous worker starts and back to False only on the success paths, so
    ''' after a failure it stays True.
    ''' </summary>
    Dim bTrabajando As Boolean = False
    ''' <summary>
    ''' True only on the instance whose constructor created and showed the shared form. Only that
    ''' instance tests, in OcultarAlFinalizar, whether the form can be closed.
    ''' </summary>
    Dim bAbiertoActualmente As Boolean = False
    'Variables con tratamiento especila
    Private myBarraProgreso As ProgresoTransferencia
    ''' <summary>
    ''' Selects the worker in InicializarCopia, and selects the folder cleanup that Final performs
    ''' after an upload.
    ''' </summary>
    Private iTipo As ModuloArchivos.TipoModoGuardado
    Private bSubir As Boolean
    ''' <summary>
    ''' These two flags are read only by Final after an upload. The first deletes the local source
    ''' file; the second deletes the source's folder (the local parent, the web folder through
    ''' BorrarCarpeta.aspx, or the FTP folder).
    ''' </summary>
    Private bEliminarArchivoOrigen As Boolean = False
    Private bEliminarCarpetaArchivoOrigen As Boolean = False
    ''' <summary>
    ''' The table, binary column, name column and key column names are joined into the SQL text of
    ''' DownLoadFileDB and UploadFileDB, while IdRegistro supplies the key value.
    ''' </summary>
    Private sTabla As String
    Private sCampo As String
    Private sIdRegistroNombre As String
    Private sNombreArchivo As String
    ''' <summary>
    ''' Value stored in the name column on a database upload. It is also the FTP file name, and it
    ''' is removed from Destino to get the FTP download folder.
    ''' </summary>
    Private sNombreArchivoValor As String
    Private myFormularioPadre As System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the worker thread most recently started by InicializarCopia.
    ''' </summary>
    Protected WithEvents myThread As System.Threading.Thread

    'Variables para el tamaño del archvio y el punto de reanudacion
    Dim lTamano As Long
    ''' <summary>
    ''' -1 means start from byte zero. Any other value makes CopyFileWithProgress append to the
    ''' destination and DownLoadFileWeb reopen it, both continuing from that position.
    ''' </summary>
    Dim iIndiceByteReanudar As Integer = -1
    'Variables para el ftp
    Dim sServidorFtp As String
    Dim sUsuarioFtp As String
    Dim sContrasenaFtp As String
    ''' <summary>
    ''' Single transfer window shared by every instance. The first constructor that finds it missing
    ''' creates it, and OcultarAlFinalizar clears it when it closes the form.
    ''' </summary>
    Shared myGestorArchivosForm As GestorTransferenciasForm

    ''' <summary>
    ''' This setter, like those of Origen, Destino, Tipo and Subir, forwards the value to the bar
    ''' once the bar exists, so values set after construction reach the display. The NombreArchivo
    ''' setter does not forward.
    ''' </summary>
    Property NombreArchivoValor() As String
        Get
            Return sNombreArchivoValor
        End Get
        Set(ByVal value As String)
            sNombreArchivoValor = value
            If myBarraProgreso IsNot Nothing Then
                myBarraProgreso.NombreArchivo = value
            End If
        End Set
    End Property
    Property NombreArchivo() As String
        Get
            Return sNombreArchivo
        End Get
        Set(ByVal value As String)
            sNombreArchivo = value
        End Set
    End Property
    Property Tabla() As String
        Get
            Return sTabla
        End Get
        Set(ByVal value As String)
            sTabla = value
        End Set
    End Property
    Property Campo() As String
        Get
            Return sCampo
        End Get
        Set(ByVal value As String)
            sCampo = value
        End Set
    End Property
    Property IdRegistroNombre() As String
        Get
            Return sIdRegistroNombre
        End Get
        Set(ByVal value As String)
            sIdRegistroNombre = value
        End Set
    End Property

    ''' <summary>
    ''' Shared setter that also refreshes myFlowLayoutPanel from the form, or clears it when given
    ''' Nothing, so the two shared fields always change together.
    ''' </summary>
    Shared Property GestorArchivosForm() As GestorTransferenciasForm
        Get
            Return myGestorArchivosForm
        End Get
        Set(ByVal value As GestorTransferenciasForm)
            myGestorArchivosForm = value
            If value IsNot Nothing Then
                myFlowLayoutPanel = myGestorArchivosForm.FlowLayoutPanel1
            Else
                myFlowLayoutPanel = Nothing
            End If
        End Set
    End Property
    Property Origen() As String
        Get
            Return sOrigen
        End Get
        Set(ByVal value As String)
            sOrigen = value
            If myBarraProgreso IsNot Nothing Then
                myBarraProgreso.Origen = value
            End If
        End Set
    End Property
    Property Destino() As String
        Get
            Return sDestino
        End Get
        Set(ByVal value As String)
            sDestino = value
            If myBarraProgreso IsNot Nothing Then
                myBarraProgreso.Destino = value
            End If
        End Set
    End Property
    Property IdRegistro() As Integer
        Get
            Return iIdRegistro
        End Get
        Set(ByVal value As Integer)
            iIdRegistro = value
        End Set
    End Property
    Property PaginaWeb() As String
        Get
            Return sPaginaWeb
        End Get
        Set(ByVal value As String)
            sPaginaWeb = value
        End Set
    End Property
    Property Trabajando() As Boolean
        Get
            Return bTrabajando
        End Get
        Set(ByVal value As Boolean)
            bTrabajando = value
        End Set
    End Property
    Property BarraProgreso() As ProgresoTransferencia
        Get
            Return myBarraProgreso
        End Get
        Set(ByVal value As ProgresoTransferencia)
            myBarraProgreso = value
        End Set
    End Property
    Property Tipo() As ModuloArchivos.TipoModoGuardado
        Get
            Return iTipo
        End Get
        Set(ByVal value As ModuloArchivos.TipoModoGuardado)
            iTipo = value
            If myBarraProgreso IsNot Nothing Then
                myBarraProgreso.Tipo = iTipo
            End If
        End Set
    End Property
    Property Subir() As Boolean
        Get
            Return bSubir
        End Get
        Set(ByVal value As Boolean)
            bSubir = value
            If myBarraProgreso IsNot Nothing Then
                myBarraProgreso.Subir = bSubir
            End If
        End Set
    End Property
    Property EliminarCarpetaArchivoOrigen() As Boolean
        Get
            Return bEliminarCarpetaArchivoOrigen
        End Get
        Set(ByVal value As Boolean)
            bEliminarCarpetaArchivoOrigen = value
        End Set
    End Property
    Property EliminarArchivoOrigen() As Boolean
        Get
            Return bEliminarArchivoOrigen
        End Get
        Set(ByVal value As Boolean)
            bEliminarArchivoOrigen = value
        End Set
    End Property
    ''' <summary>
    ''' See iIndiceByteReanudar. The chunked workers set it back to -1 once they have used it inside
    ''' their loop, so one value serves one run.
    ''' </summary>
    Property IndiceByteReanudar() As Integer
        Get
            Return iIndiceByteReanudar
        End Get
        Set(ByVal value As Integer)
            iIndiceByteReanudar = value
        End Set
    End Property
    Property ServidorFtp() As String
        Get
            Return sServidorFtp
        End Get
        Set(ByVal value As String)
            sServidorFtp = value
        End Set
    End Property
    Property UsuarioFtp() As String
        Get
            Return sUsuarioFtp
        End Get
        Set(ByVal value As String)
            sUsuarioFtp = value
        End Set
    End Property
    Property ContrasenaFtp() As String
        Get
            Return sContrasenaFtp
        End Get
        Set(ByVal value As String)
            sContrasenaFtp = value
        End Set
    End Property

#End Region

#Region " Constructor "

    ''' <summary>
    ''' The first instance creates the shared form as an MDI child of the global main form and shows
    ''' it. Every instance then builds its bar, sizes it from the panel and adds it to the form.
    ''' </summary>
    Public Sub New()
        Try
            If GestorArchivosForm Is Nothing Then
                bAbiertoActualmente = True
                GestorArchivosForm = New GestorTransferenciasForm
                myFlowLayoutPanel.Visible = True
                GestorArchivosForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                GestorArchivosForm.Show()
            End If
            myBarraProgreso = New ProgresoTransferencia
            myBarraProgreso.NombreArchivo = sNombreArchivo
            ' Width is assigned twice and the later assignment wins. For example, a 500-pixel
            ' panel gives 450 here and then 474, while Left stays at 25.
            myBarraProgreso.Width = CInt(myFlowLayoutPanel.Width * 0.9)
            myBarraProgreso.Left = CInt(myFlowLayoutPanel.Width * 0.05)
            myBarraProgreso.PorcentajeProgreso = 0
            myBarraProgreso.Subir = bSubir
            myBarraProgreso.Tipo = iTipo
            myBarraProgreso.Origen = sOrigen
            myBarraProgreso.Destino = sDestino
            If sOrigen <> "" Then
                If File.Exists(sOrigen) Then
                    myBarraProgreso.TamañoArchivo = CStr(FileLen(sOrigen)) & " bytes"
                End If
            End If
            myBarraProgreso.BackColor = Color.Transparent
            myBarraProgreso.Width = myFlowLayoutPanel.Width - 26
            myBarraProgreso.GestorArchivos = Me
            ' Runs with the field values that exist at construction time. Properties assigned
            ' later reach the bar through the forwarding setters or through another call.
            ConfigurarBarraProgreso()
            myGestorArchivosForm.AñadirElemento(myBarraProgreso)
        Catch ex As Exception
            ' Any failure is only logged and the constructor still completes, so the caller may
            ' get an instance whose bar was never added to the form.
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

#End Region

#Region " Metodos "

    ''' <summary>
    ''' Rebuilds the bar's display from the current fields: start time, up or down icon from the
    ''' resource manager, record id and file name. It can be called again after the properties are
    ''' set to bring the bar into line with them.
    ''' </summary>
    Public Sub ConfigurarBarraProgreso()
        Try
            myBarraProgreso.Inicio = Format(Date.Now, "HH:mm:ss")
            myBarraProgreso.Fin = ""
            myBarraProgreso.Destino = sDestino
            myBarraProgreso.Origen = sOrigen
            myBarraProgreso.Subir = bSubir
            myBarraProgreso.IdArchivo = iIdRegistro
            If bSubir Then
                myBarraProgreso.Icono = GLOBAL_ResourceManager.GetObject("Subida")
            Else
                myBarraProgreso.Icono = GLOBAL_ResourceManager.GetObject("Descarga")
            End If
            If bSubir Then
                ' The shown name is the text after the last '/', so 'servidor/42/informe.pdf'
                ' gives 'informe.pdf'. With no '/', InStrRev returns 0 and Mid starts at 1, so a
                ' backslash path is shown whole.
                myBarraProgreso.NombreArchivo = Mid(sOrigen, InStrRev(sOrigen, "/") + 1)
            Else
                myBarraProgreso.NombreArchivo = Mid(sDestino, InStrRev(sDestino, "/") + 1)
            End If
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Chooses the worker method from Tipo and Subir and runs it on a background thread, so the
    ''' form stays responsive and the thread does not keep the process alive at exit.
    ''' </summary>
    Public Sub InicializarCopia()
        Try
            Select Case iTipo
                Case ModuloArchivos.TipoModoGuardado.RutaDestino
                    ' For a local download the source must be non-empty and must exist. Otherwise
                    ' the user is told and the bar is marked failed before any thread is created.
                    If Not bSubir And (CStr(Datos.IsNullOrNothing(sOrigen, String.Empty)) = String.Empty Or Not My.Computer.FileSystem.FileExists(sOrigen)) Then
                        MsgBox("No tiene acceso a la ruta donde se encuentra el archivo.", MsgBoxStyle.Information, "Descargar archivo")
                        ProcesoErroneo()
                        Exit Sub
                    End If
                    myThread = New System.Threading.Thread(AddressOf CopyFileWithProgress)
                Case ModuloArchivos.TipoModoGuardado.BaseDatos
                    If bSubir Then
                        myThread = New System.Threading.Thread(AddressOf UploadFileDB)
                    Else
                        myThread = New System.Threading.Thread(AddressOf DownLoadFileDB)
                    End If
                Case ModuloArchivos.TipoModoGuardado.ServidorWeb
                    If bSubir Then
                        myThread = New System.Threading.Thread(AddressOf UploadFileWeb)
                    Else
                        myThread = New System.Threading.Thread(AddressOf DownLoadFileWeb)
                    End If

                Case ModuloArchivos.TipoModoGuardado.Ftp
                    If bSubir Then
                        myThread = New System.Threading.Thread(AddressOf UploadFileFtp)
                    Else
                        myThread = New System.Threading.Thread(AddressOf DownLoadFileFtp)
                    End If
            End Select
            ' If Tipo matches none of the cases, myThread is still Nothing on a first call. This
            ' line then throws, and the catch marks the bar failed.
            myThread.Name = "Copiador " & iContadorThread
            myThread.IsBackground = True
            myThread.Start()
            iContadorThread += 1
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            ProcesoErroneo()
        End Try

    End Sub

#Region " DownloadDB "

    ''' <summary>
    ''' Reads the name and binary column of one row in a single query and writes the bytes to
    ''' Destino. Progress jumps straight to 100 at the end, because the whole value arrives at once.
    ''' </summary>
    Private Sub DownLoadFileDB()
        Dim myMyAdapter As New SqlClient.SqlDataAdapter
        Dim myMyTable As New DataTable
        Try
            Dim MyComando As New SqlClient.SqlCommand
            bTrabajando = True
            'Disparar evento de Inicio
            RaiseEvent InicioHilo(Date.Now)
            MyComando.Connection = GLOBAL_Conexion.CogeConexion()
            MyComando.Connection.Open()
            MyComando.CommandTimeout = 300
            ' The configured names are joined into the text, and the columns are aliased Nombre
            ' and Archivo; the reads below use the Archivo alias.
            MyComando.CommandText = "Select " & sNombreArchivo & " As Nombre, " & sCampo & " AS Archivo From " & sTabla & " WHERE " & sIdRegistroNombre & " = " & iIdRegistro
            myMyAdapter.SelectCommand = MyComando
            myMyAdapter.Fill(myMyTable)
            ' When no row comes back, nothing is written, yet the method still reports 100 and
            ' raises FinHilo as on success.
            If myMyTable IsNot Nothing AndAlso myMyTable.Rows.Count > 0 AndAlso myMyTable.Rows(0)("Archivo") IsNot Nothing Then
                If myBarraProgreso.InvokeRequired Then
                    ' The size is the byte count divided by 1024, so 2048 bytes shows '2.00 Kb'.
                    ' Invoke carries the label update to the bar's UI thread.
                    myBarraProgreso.Invoke(New AsignarvalorProgrestamano_Delegate(AddressOf AsignarvalorProgresTamaño), myBarraProgreso, Format(CType(myMyTable.Rows(0)("Archivo"), Byte()).Length / 1024, "0.00 Kb"))
                Else
                    AsignarvalorProgresTamaño(myBarraProgreso, Format(CType(myMyTable.Rows(0)("Archivo"), Byte()).Length / 1024, "0.00 Kb"))
                End If
                Datos.ConvertirBinarioEnArchivo(sDestino, myMyTable.Rows(0)("Archivo"))
            End If
            MyComando.Connection.Close()
            'Disparar evento de tarea realizada
            RaiseEvent ProcesoHilo(100)
            'Disparar evento de final
            RaiseEvent FinHilo(Date.Now)
            ' FinHilo has already run Final synchronously, which set the icon from Origen. This
            ' later assignment replaces it with the icon for the downloaded file.
            myBarraProgreso.Icono = PonerIcono(sDestino)
            bTrabajando = False
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            ProcesoErroneo()
        End Try

    End Sub

#End Region

#Region " DownloadWeb "
    ''' <summary>
    ''' Streams the response of PaginaWeb into Destino in chunks, polling the bar's Estado after
    ''' each chunk. A pause, stop or cancel closes both streams and saves the position in
    ''' IndiceBytePausado.
    ''' </summary>
    Private Sub DownLoadFileWeb()
        Try
            bTrabajando = True
            'Disparar evento de Inicio
            RaiseEvent InicioHilo(Date.Now)
            'Chunk size
            Dim iBytesLeidos As Integer = 100
            Dim iIndice As Integer = 0
            Dim myFicheroDestino As FileStream
            ' Resuming opens the existing file without truncating it, while a fresh download
            ' creates or truncates it.
            If CInt(Datos.IsNullOrNothing(iIndiceByteReanudar, -1)) <> -1 Then
                myFicheroDestino = New FileStream(sDestino, FileMode.Open, FileAccess.Write)
            Else
                myFicheroDestino = New FileStream(sDestino, FileMode.Create)
            End If
            Dim myRequest As System.Net.WebRequest = System.Net.WebRequest.Create(PaginaWeb)
            Dim myResponse As System.Net.WebResponse = myRequest.GetResponse()
            'Flujo de entrada de datos
            Dim myStreamOrigen As Stream = myResponse.GetResponseStream()
            'Tamaño
            Dim lFilelen As Long = myResponse.ContentLength - 1

            ' Chunk size grows with length, and each later test overrides the earlier ones. A
            ' 5000-byte response (lFilelen 4999) passes the 1000 test but not the 10000 one, so it
            ' reads 100 bytes at a time. A length of exactly 100 matches no test and keeps the
            ' starting 100.
            If lFilelen < 100 Then iBytesLeidos = 1
            If lFilelen > 100 Then iBytesLeidos = 10
            If lFilelen > 1000 Then iBytesLeidos = 100
            If lFilelen > 10000 Then iBytesLeidos = 400
            If lFilelen > 100000 Then iBytesLeidos = 1600
            If lFilelen > 1000000 Then iBytesLeidos = 6400
            If lFilelen > 10000000 Then iBytesLeidos = 25600
            If lFilelen > 100000000 Then iBytesLeidos = 102400
            If myBarraProgreso.InvokeRequired Then
                myBarraProgreso.Invoke(New AsignarvalorProgrestamano_Delegate(AddressOf AsignarvalorProgresTamaño), myBarraProgreso, Format(lFilelen / 1024, "0.00 Kb"))
            Else
                AsignarvalorProgresTamaño(myBarraProgreso, Format(lFilelen / 1024, "0.00 Kb"))
            End If
            Dim myBuffer(iBytesLeidos - 1) As Byte
            'Si no hay un puntero de reanudacion, enviamos los bits que nos faltan para completar el archivo. 
            Dim lBytesLeer As Long
            ' Bytes still to read: the full length, or the length minus the resume index. For
            ' example, 5000 bytes resumed at 1000 gives 4999 - 1000 + 1 = 4000. A ContentLength of
            ' -1 gives -1 here, so the loop does not run.
            lBytesLeer = CLng(IIf(iIndiceByteReanudar <> -1, lFilelen - iIndiceByteReanudar + 1, lFilelen + 1))

            ' Fixed denominator for the percentage, equal to the starting lBytesLeer. lBytesLeer
            ' itself counts down and ends the loop.
            Dim lTamañogrande As Long = (CInt(IIf(iIndiceByteReanudar <> -1, lFilelen - iIndiceByteReanudar + 1, lBytesLeer)))
            ' Byte counter that starts at the resume index. In the example above, the first
            ' 100-byte chunk reports 1100 / 4000 * 100, about 28.
            Dim lIndiceLectura As Long = (CInt(IIf(iIndiceByteReanudar <> -1, iIndiceByteReanudar, 0)))

            Dim iBytesSubidos As Integer
            While lBytesLeer > 0
                If iIndiceByteReanudar <> -1 Then
                    ' A response stream cannot seek: the bytes before the resume index are read and
                    ' dropped, and the file, opened at its start, is written on from there.
                    myFicheroDestino.Seek(iIndiceByteReanudar, System.IO.SeekOrigin.Begin)
                    While iIndiceByteReanudar > 0
                        Dim iSaltados As Integer = myStreamOrigen.Read(myBuffer, 0, Math.Min(iIndiceByteReanudar, iBytesLeidos))
                        If iSaltados = 0 Then Exit While
                        iIndiceByteReanudar -= iSaltados
                    End While
                    iIndiceByteReanudar = -1
                End If
                iBytesSubidos = myStreamOrigen.Read(myBuffer, 0, iBytesLeidos)
                'Si no hay bits para escribir salimos
                If iBytesSubidos = 0 Then
                    Exit While
                End If
                ' The resume index was reset to -1 before this read, so the offset is always 0 and
                ' the buffer is written from its start.
                myFicheroDestino.Write(myBuffer, CInt(IIf(iIndiceByteReanudar <> -1, lIndiceLectura, 0)), iBytesSubidos)
                lIndiceLectura += iBytesSubidos
                lBytesLeer -= iBytesSubidos
                ' The last read takes a whole chunk even when fewer bytes were expected, so the
                ' ratio can pass 100; such a ratio is not reported.
                If ((lIndiceLectura) / lTamañogrande) * 100 <= 100 Then
                    'Disparar evento de tarea realizada
                    RaiseEvent ProcesoHilo(CInt(((lIndiceLectura) / lTamañogrande) * 100))
                End If
                Select Case myBarraProgreso.Estado
                    Case ProgresoTransferencia.enumEstado.Cancelado, ProgresoTransferencia.enumEstado.Pausado, ProgresoTransferencia.enumEstado.Parado
                        ' The saved resume position is the count read so far minus one. The method
                        ' returns without raising FinHilo, so the bar keeps its paused, stopped or
                        ' cancelled state.
                        myBarraProgreso.IndiceBytePausado = CType(lIndiceLectura - 1, Integer)
                        myFicheroDestino.Close()
                        myFicheroDestino.Dispose()
                        myStreamOrigen.Close()
                        myStreamOrigen.Dispose()
                        Exit Sub
                End Select
                iIndiceByteReanudar = -1
            End While
            myFicheroDestino.Close()
            myFicheroDestino.Dispose()
            myStreamOrigen.Close()
            myStreamOrigen.Dispose()
            'Disparar evento de final
            RaiseEvent FinHilo(Date.Now)
            myBarraProgreso.Icono = PonerIcono(sDestino)
            bTrabajando = False
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            ProcesoErroneo()
        End Try

    End Sub
#End Region

#Region " DownloadFtp "

    ''' <summary>
    ''' Hands the download to ActualizadorAsync and returns at once. Progress and completion arrive
    ''' through CambioProgreso and FinalizacionProgreso.
    ''' </summary>
    Private Sub DownLoadFileFtp()
        Dim myActualizador As Recursos.Comun.Actualizacion.ActualizadorAsync
        Try
            myActualizador = New Comun.Actualizacion.ActualizadorAsync()
            'Disparar evento de Inicio
            RaiseEvent InicioHilo(Date.Now)
            AddHandler myActualizador.ProgresoRealizado, AddressOf CambioProgreso
            AddHandler myActualizador.Finalizado, AddressOf FinalizacionProgreso
            myActualizador.Archivo = sNombreArchivoValor
            ' Replace removes every occurrence of the file name. For example,
            ' 'C:\Descargas\informe.pdf' with the name 'informe.pdf' gives 'C:\Descargas\'.
            myActualizador.RutaDescarga = Microsoft.VisualBasic.Replace(sDestino, sNombreArchivoValor, "")
            myActualizador.Servidor = sServidorFtp
            myActualizador.Usuario = sUsuarioFtp
            myActualizador.Contrasena = sContrasenaFtp
            myActualizador.CopiaACarpetasLocales = False
            myActualizador.AbrirArchivoAlFinalizar = True
            myActualizador.Actualiza()
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            ProcesoErroneo()
        End Try
    End Sub

#End Region

#Region " Uploader "

    ''' <summary>
    ''' Loads the whole source into memory and stores its name and bytes with one UPDATE. It reports
    ''' 50 before the write and 100 after it. Only the values travel as parameters; the table and
    ''' column names are part of the text.
    ''' </summary>
    Private Sub UploadFileDB()
        Try
            Dim myArchivoBytes As Byte() = Datos.ConvertirArchivoEnBinario(sOrigen)
            Dim myMyComando As New SqlClient.SqlCommand
            bTrabajando = True
            'Disparar evento de Inicio
            RaiseEvent InicioHilo(Date.Now)
            RaiseEvent ProcesoHilo(50)
            If myBarraProgreso.InvokeRequired Then
                myBarraProgreso.Invoke(New AsignarvalorProgrestamano_Delegate(AddressOf AsignarvalorProgresTamaño), myBarraProgreso, Format(myArchivoBytes.Length / 1024, "0.00 Kb"))
            Else
                AsignarvalorProgresTamaño(myBarraProgreso, Format(myArchivoBytes.Length / 1024, "0.00 Kb"))
            End If
            With myMyComando
                .Connection = GLOBAL_Conexion.CogeConexion()
                .CommandTimeout = 300
                .Connection.Open()
                .CommandText = "Update " & sTabla & " set " & sNombreArchivo & " = @NombreArchivoValor, " & sCampo & " = @Campo WHERE " & sIdRegistroNombre & " = " & iIdRegistro
                ' A Nothing file name is stored as an empty string.
                .Parameters.AddWithValue("@NombreArchivoValor", If(sNombreArchivoValor, String.Empty))
                ' The bytes are bound as an Image-typed parameter, not written into the command
                ' text.
                .Parameters.Add(New SqlClient.SqlParameter("@Campo", SqlDbType.Image))
                .Parameters("@Campo").Value = myArchivoBytes
                .ExecuteNonQuery()
                .Connection.Close()
            End With
            'Disparar evento de tarea realizada
            RaiseEvent ProcesoHilo(100)
            'Disparar evento de final
            RaiseEvent FinHilo(Date.Now)
            myBarraProgreso.Icono = PonerIcono(sOrigen)
            bTrabajando = False
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            ProcesoErroneo()
        End Try
    End Sub

    ''' <summary>
    ''' Posts the file to SubirArchivo.aspx under PaginaWeb with the record id in the query string.
    ''' PaginaWeb must end with '/' because the page name is appended directly. UploadFileAsync
    ''' returns at once, so this thread ends while the WebClient events drive the bar.
    ''' </summary>
    Private Sub UploadFileWeb()
        Try
            Dim myCliente As New System.Net.WebClient
            lTamano = FileLen(sOrigen)
            'Asignamos los manejos de eventos
            AddHandler myCliente.UploadProgressChanged, AddressOf CambioProgreso
            AddHandler myCliente.UploadFileCompleted, AddressOf FinalizacionProgreso
            'Configuramos el destino
            Dim uriLocation As New Uri(sPaginaWeb & "SubirArchivo.aspx?IdArchivo=" & iIdRegistro)
            If myBarraProgreso.InvokeRequired Then
                myBarraProgreso.Invoke(New AsignarvalorProgrestamano_Delegate(AddressOf AsignarvalorProgresTamaño), myBarraProgreso, Format(lTamano / 1024, "0.00 Kb"))
            Else
                AsignarvalorProgresTamaño(myBarraProgreso, Format(lTamano / 1024, "0.00 Kb"))
            End If
            'Subimos el archivo
            myCliente.UploadFileAsync(uriLocation, "POST", sOrigen)
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            ProcesoErroneo()
        End Try
    End Sub

    ''' <summary>
    ''' Creates a folder named after IdRegistro under the server path, then uploads the file there
    ''' through UploaderAsync. Its events feed CambioProgreso and FinalizacionProgreso.
    ''' </summary>
    Private Sub UploadFileFtp()
        Try
            Dim myUploader As New Recursos.Comun.Actualizacion.UploaderAsync
            'Creamos la carpeta del registro si es que no existe.
            Dim sCarpeta As String = "ftp://" & sUsuarioFtp & ":" & sContrasenaFtp & "@" & sServidorFtp & CStr(IIf(Right(sServidorFtp, 1) = "/", "", "/")) & iIdRegistro
            Comun.Actualizacion.CreaCarpeta(sCarpeta)
            AddHandler myUploader.ProgresoRealizado, AddressOf CambioProgreso
            AddHandler myUploader.FinSubida, AddressOf FinalizacionProgreso
            'Iniciamos la subida
            myUploader.Archivo = sOrigen
            myUploader.Servidor = sServidorFtp & CStr(IIf(Right(sServidorFtp, 1) = "/", "", "/")) & iIdRegistro
            myUploader.Usuario = sUsuarioFtp
            myUploader.Contrasena = sContrasenaFtp
            myUploader.Iniciar()
        Catch ex As Exception
            ' Failures here are only logged, and the bar is not switched to its failed look.
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

#End Region

#Region " CopyFile "

    ''' <summary>
    ''' Copies Origen to Destino in chunks sized as in the web download, reporting a percentage per
    ''' chunk. It stops when the bar's Estado turns Cancelado, Pausado or Parado.
    ''' </summary>
    Private Sub CopyFileWithProgress()
        Try
            bTrabajando = True
            'Disparar evento de Inicio
            RaiseEvent InicioHilo(Date.Now)
            'Chunk size
            Dim iBytesLeidos As Integer = 100
            Dim iIndice As Integer = 0
            Dim myFicheroOrigen As FileStream
            Dim myFicheroDestino As FileStream
            Dim myModoApertura As FileMode
            ' Resuming appends, so the destination must already hold exactly the bytes before the
            ' resume point.
            If CInt(Datos.IsNullOrNothing(iIndiceByteReanudar, -1)) <> -1 Then
                myModoApertura = FileMode.Append
            Else
                myModoApertura = FileMode.Create
            End If
            myFicheroOrigen = New FileStream(sOrigen, FileMode.Open, FileAccess.Read)
            myFicheroDestino = New FileStream(sDestino, myModoApertura)
            'Tamaño
            Dim lFilelen As Long = myFicheroOrigen.Length - 1
            If lFilelen < 100 Then iBytesLeidos = 1
            If lFilelen > 100 Then iBytesLeidos = 10
            If lFilelen > 1000 Then iBytesLeidos = 100
            If lFilelen > 10000 Then iBytesLeidos = 400
            If lFilelen > 100000 Then iBytesLeidos = 1600
            If lFilelen > 1000000 Then iBytesLeidos = 6400
            If lFilelen > 10000000 Then iBytesLeidos = 25600
            If lFilelen > 100000000 Then iBytesLeidos = 102400
            If myBarraProgreso.InvokeRequired Then
                myBarraProgreso.Invoke(New AsignarvalorProgrestamano_Delegate(AddressOf AsignarvalorProgresTamaño), myBarraProgreso, Format(lFilelen / 1024, "0.00 Kb"))
            Else
                AsignarvalorProgresTamaño(myBarraProgreso, Format(lFilelen / 1024, "0.00 Kb"))
            End If
            Dim myBuffer(iBytesLeidos - 1) As Byte
            'Si no hay un puntero de reanudacion, enviamos los bits que nos faltan para completar el archivo. 
            Dim lBytesLeer As Long
            ' Without a resume the whole file is read: 5000 bytes gives lFilelen 4999 and 5000 to
            ' read. With a resume, lFilelen minus the index is read: resuming at 301 reads 4999 -
            ' 301 = 4698.
            lBytesLeer = CLng(IIf(iIndiceByteReanudar <> -1, lFilelen - iIndiceByteReanudar, lFilelen + 1))

            Dim lTamañogrande As Long = (CInt(IIf(iIndiceByteReanudar <> -1, lFilelen - iIndiceByteReanudar, lBytesLeer)))
            Dim lIndiceLectura As Long = (CInt(IIf(iIndiceByteReanudar <> -1, iIndiceByteReanudar, 0)))

            Dim iBytesSubidos As Integer
            While lBytesLeer > 0
                If iIndiceByteReanudar <> -1 Then
                    ' A pause stores the count read plus one, so seeking to index - 1 lands on the
                    ' first byte not yet copied. For example, 300 bytes copied are saved as 301
                    ' and resume at offset 300.
                    myFicheroOrigen.Seek(iIndiceByteReanudar - 1, System.IO.SeekOrigin.Begin)
                    iIndiceByteReanudar = -1
                End If
                iBytesSubidos = myFicheroOrigen.Read(myBuffer, 0, iBytesLeidos)
                'Si no hay bits para escribir salimos
                If iBytesSubidos = 0 Then
                    Exit While
                End If
                ' The resume index is already -1 here, so the buffer is always written from offset
                ' 0.
                myFicheroDestino.Write(myBuffer, CType(IIf(iIndiceByteReanudar <> -1, lIndiceLectura, 0), Integer), iBytesSubidos)
                lIndiceLectura += iBytesSubidos
                lBytesLeer -= iBytesSubidos
                ' Without a resume, 5000 bytes in 100-byte chunks report 2, 4 and so on up to 100.
                ' Ratios above 100 are not reported.
                If ((lIndiceLectura) / lTamañogrande) * 100 <= 100 Then
                    'Disparar evento de tarea realizada
                    RaiseEvent ProcesoHilo(CInt(((lIndiceLectura) / lTamañogrande) * 100))
                End If
                Select Case myBarraProgreso.Estado
                    Case ProgresoTransferencia.enumEstado.Cancelado, ProgresoTransferencia.enumEstado.Pausado, ProgresoTransferencia.enumEstado.Parado
                        ' The saved position is one above the count read, matching the index - 1
                        ' seek used on resume.
                        myBarraProgreso.IndiceBytePausado = CType(lIndiceLectura + 1, Integer)
                        myFicheroOrigen.Close()
                        myFicheroOrigen.Dispose()
                        myFicheroDestino.Close()
                        myFicheroDestino.Dispose()
                        Exit Sub
                End Select
                iIndiceByteReanudar = -1
            End While
            myFicheroDestino.Close()
            myFicheroDestino.Dispose()
            myFicheroOrigen.Close()
            myFicheroOrigen.Dispose()
            'Disparar evento de final
            RaiseEvent FinHilo(Date.Now)
            myBarraProgreso.Icono = PonerIcono(sDestino)
            bTrabajando = False
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            ProcesoErroneo()
        End Try

    End Sub

#End Region

#Region " Cambio de progreso "
    'Cuando el servidor Web o FTP notifica una descarga
    Private Sub CambioProgreso(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The cast follows Subir: uploads expect UploadProgressChangedEventArgs and downloads
        ' DownloadProgressChangedEventArgs. An argument of any other type throws and marks the bar
        ' failed.
        Try
            'Disparar evento de tarea realizada
            If bSubir Then
                RaiseEvent ProcesoHilo(DirectCast(e, System.Net.UploadProgressChangedEventArgs).ProgressPercentage)
            Else
                RaiseEvent ProcesoHilo(DirectCast(e, System.Net.DownloadProgressChangedEventArgs).ProgressPercentage)
            End If
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            ProcesoErroneo()
        End Try
    End Sub
    'Cuando el servidor Web o FTP notifica el final.
    Private Sub FinalizacionProgreso(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only upload completion arguments are checked for an Error. An upload error is logged and
        ' fails the bar without raising FinHilo; every other argument is treated as success.
        Try
            If TypeOf e Is System.Net.UploadFileCompletedEventArgs AndAlso CType(e, System.Net.UploadFileCompletedEventArgs).Error IsNot Nothing Then
                ControlErrores.LogModulo(CType(e, System.Net.UploadFileCompletedEventArgs).Error, Me)
                ProcesoErroneo()
                Exit Sub
            End If
            'Disparar evento de final
            RaiseEvent FinHilo(Date.Now)
            ' Runs after Final has handled FinHilo, and sets the icon from Origen in both
            ' directions.
            myBarraProgreso.Icono = PonerIcono(sOrigen)
            bTrabajando = False
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            ProcesoErroneo()
        End Try
    End Sub

#End Region

#Region " Comportamiento al recibir señal del hilo "

    'Manejadores de eventos locales
    Public Sub Proceso(ByVal procesado As Integer) Handles Me.ProcesoHilo
        ' Handler of ProcesoHilo, so it runs on the thread that raised the event. Invoke moves the
        ' percentage onto the bar's UI thread when needed.
        Try
            If myBarraProgreso.InvokeRequired Then
                myBarraProgreso.Invoke(New AsignarvalorProgres_Delegate(AddressOf AsignarvalorProgres), myBarraProgreso, procesado)
            Else
                AsignarvalorProgres(myBarraProgreso, procesado)
            End If

        Catch ex As Exception
            ControlErrores.LogModulo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Handler of FinHilo. It marks the bar Finalizado, shows the end time and the compact layout,
    ''' then raises FinTransferencia for a download or performs the requested source cleanup for an
    ''' upload.
    ''' </summary>
    Public Sub Final(ByVal procesado As DateTime) Handles Me.FinHilo
        Try
            myBarraProgreso.Icono = PonerIcono(sOrigen)
            ' Estado is set before OcultarAlFinalizar runs, because that method checks the Estado
            ' of the form's bars when deciding whether to close the form.
            myBarraProgreso.Estado = ProgresoTransferencia.enumEstado.Finalizado
            If myBarraProgreso.InvokeRequired Then
                myBarraProgreso.Invoke(New AsignarvalorProgresfin_Delegate(AddressOf AsignarvalorProgresfin), myBarraProgreso, CStr(procesado))
                myBarraProgreso.Invoke(New OcultarAlFinalizar_Delegate(AddressOf OcultarAlFinalizar))
            Else
                ' The Date passed to the String parameter becomes text, and AsignarvalorProgresfin
                ' parses it back. The Invoke path makes the same round trip through CStr.
                AsignarvalorProgresfin(myBarraProgreso, procesado)
                OcultarAlFinalizar()
            End If
            If Not Subir Then
                Dim MyEvent As New FinTransferenciaEventArgs
                MyEvent.Ruta = sDestino
                RaiseEvent FinTransferencia(Me, MyEvent)
            Else
                If bEliminarArchivoOrigen Then
                    My.Computer.FileSystem.DeleteFile(sOrigen)
                End If
                If bEliminarCarpetaArchivoOrigen Then
                    Select Case iTipo
                        Case ModuloArchivos.TipoModoGuardado.RutaDestino
                            ' Deletes the source's whole parent folder with all its contents, not
                            ' only the uploaded file.
                            If Directory.GetParent(sOrigen).Exists Then
                                My.Computer.FileSystem.DeleteDirectory(Directory.GetParent(sOrigen).FullName, FileIO.DeleteDirectoryOption.DeleteAllContents)
                            End If
                        Case ModuloArchivos.TipoModoGuardado.ServidorWeb
                            ' The web folder is removed by requesting BorrarCarpeta.aspx with the
                            ' record id. The response stream is obtained but not read.
                            Dim myRequest As System.Net.WebRequest = System.Net.WebRequest.Create(sPaginaWeb & "BorrarCarpeta.aspx?IdArchivo=" & iIdRegistro)
                            Dim myResponse As System.Net.WebResponse = myRequest.GetResponse()
                            Dim myStream As Stream = myResponse.GetResponseStream()
                        Case ModuloArchivos.TipoModoGuardado.Ftp
                            Dim sCarpeta As String = "ftp://" & sUsuarioFtp & ":" & sContrasenaFtp & "@" & sServidorFtp & "/" & iIdRegistro & "/" & sNombreArchivoValor
                            ' The FTP folder is removed only when deleting the file inside it
                            ' returned True.
                            If Comun.Actualizacion.EliminaArchivo(sCarpeta) Then
                                sCarpeta = "ftp://" & sUsuarioFtp & ":" & sContrasenaFtp & "@" & sServidorFtp & "/" & iIdRegistro & " / " & """"
                                Comun.Actualizacion.EliminaCarpeta(sCarpeta)
                            End If
                    End Select

                End If
            End If

        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' A chunked worker sees Cancelado on its next poll and exits. The bar is removed from the form
    ''' at once, whether or not the worker has stopped yet.
    ''' </summary>
    Public Sub Cancelar()
        'Indicamos al proceso que debe cancelarse
        myBarraProgreso.Estado = ProgresoTransferencia.enumEstado.Cancelado
        myGestorArchivosForm.EliminarElemento(myBarraProgreso)
    End Sub
#End Region

#End Region

#Region " Funciones varias con delegado asincrono "

    ''' <summary>
    ''' Typed delegates that Control.Invoke needs to run the helpers below on the bar's UI thread.
    ''' </summary>
    Private Delegate Sub AsignarvalorProgres_Delegate(ByVal txt As ProgresoTransferencia, ByVal str As Integer)
    Private Delegate Sub AsignarvalorProgresfin_Delegate(ByVal txt As ProgresoTransferencia, ByVal str As String)
    Private Delegate Sub AsignarvalorProgresinicio_Delegate(ByVal txt As ProgresoTransferencia, ByVal str As String)
    Private Delegate Sub AsignarvalorProgrestamano_Delegate(ByVal txt As ProgresoTransferencia, ByVal str As String)
    Private Delegate Sub OcultarAlFinalizar_Delegate()

    Private Sub AsignarvalorProgres(ByVal Progress As ProgresoTransferencia, ByVal valor As Integer)
        Try
            Progress.PorcentajeProgreso = valor
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    Private Sub AsignarvalorProgresTamaño(ByVal Progress As ProgresoTransferencia, ByVal valor As String)
        Try
            Progress.TamañoArchivo = valor
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    Private Sub AsignarvalorProgresfin(ByVal Progress As ProgresoTransferencia, ByVal valor As String)
        Try
            ' The value is parsed back to a Date and shown as hours and minutes only, while the
            ' start time also shows seconds.
            Progress.Fin = Format(CType(valor, Date), "HH:mm")
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    Private Sub AsignarvalorProgresInicio(ByVal Progress As ProgresoTransferencia, ByVal valor As String)
        Try
            Progress.Inicio = Format(CType(valor, Date), "HH:mm:ss")
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Switches the bar to its finished layout by hiding the progress controls and moving the
    ''' labels up. Then, on the instance that opened the form, it closes the shared form when no bar
    ''' still needs it.
    ''' </summary>
    Private Sub OcultarAlFinalizar()
        Try
            Dim bQuedaSolamenteSubidos As Boolean = False
            With myBarraProgreso
                .uxProgressBar.Visible = False
                .uxbtnPausar.Visible = False
                .uxbtnParar.Visible = False
                .uxbtnCancelar.Visible = False
                .uxlblInicio.Visible = False
                .uxlblNombre.Top = myBarraProgreso.uxlblNombre.Top - 12
                .uxlblTamaño.Top = myBarraProgreso.uxPictureBoxIcono.Top + myBarraProgreso.uxPictureBoxIcono.Height - myBarraProgreso.uxlblTamaño.Height
                .uxLinkLabelMostrarCarpeta.Top = myBarraProgreso.uxlblTamaño.Top
                .uxLinkLabelAbrir.Top = myBarraProgreso.uxlblTamaño.Top
                .uxlblFin.Top = myBarraProgreso.uxlblNombre.Top
                .uxLinkLabelMostrarCarpeta.Visible = True
                .uxLinkLabelAbrir.Visible = True
            End With
            'Cerramos el gestor de transferencias desactivado. Preguntamos a todos los procesos si hay alguno que quede por descargar que no sea
            'el que vamos hacer desaparecer
            If bAbiertoActualmente Then
                For Each myProgresoTransferencia As ProgresoTransferencia In myGestorArchivosForm.ListProcesoArchivo
                    ' The flag becomes True, which keeps the form open, when any bar is not
                    ' Finalizado or when this transfer is a download. With an empty list it stays
                    ' False.
                    If myProgresoTransferencia.Estado <> ProgresoTransferencia.enumEstado.Finalizado OrElse Not bSubir Then
                        bQuedaSolamenteSubidos = True
                        Exit For
                    End If
                Next
                ' Closing also requires that the form is not loading XML. Clearing the shared
                ' property lets the next constructor build a new form.
                If Not bQuedaSolamenteSubidos AndAlso Not myGestorArchivosForm.CargandoXml Then
                    myGestorArchivosForm.Close()
                    GestorArchivosForm = Nothing
                End If
            End If
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

#End Region

#Region " Funciones varias "
    ''' <summary>
    ''' Picks an icon by lowercase extension: resource bitmaps for .pdf, .doc/.docx/.rtf, .xls/.xlsx
    ''' and .msg, and for anything else the system icon that ObtenerIconoArchivo returns for the
    ''' path.
    ''' </summary>
    Function PonerIcono(ByVal NombreArchivo As String) As Image
        Dim MyImagen As Image = Nothing
        Select Case LCase(ExtraerExtension(NombreArchivo))
            Case ".pdf"
                MyImagen = CType(GLOBAL_ResourceManager.GetObject(Datos.IsNullOrNothing("PDF", String.Empty)), System.Drawing.Bitmap)
            Case ".doc", ".docx", ".rtf"
                MyImagen = CType(GLOBAL_ResourceManager.GetObject(Datos.IsNullOrNothing("Word", String.Empty)), System.Drawing.Bitmap)
            Case ".xls", ".xlsx"
                MyImagen = CType(GLOBAL_ResourceManager.GetObject(Datos.IsNullOrNothing("Excel", String.Empty)), System.Drawing.Bitmap)
            Case ".msg"
                MyImagen = CType(GLOBAL_ResourceManager.GetObject(Datos.IsNullOrNothing("Outlook", String.Empty)), System.Drawing.Bitmap)
            Case Else
                MyImagen = Comun.WindowsAPI.ObtenerIconoArchivo(NombreArchivo, 0)
        End Select
        Return MyImagen
    End Function
    ''' <summary>
    ''' Returns the text from the last dot to the end, dot included, so 'C:\docs\Informe.PDF' gives
    ''' '.PDF', and a path with no dot gives an empty string. The dot test covers the whole path, so
    ''' a dot in a folder name still yields the text after it.
    ''' </summary>
    Private Function ExtraerExtension(ByVal Path As String) As String
        Dim Extension As String
        Try
            Extension = String.Empty
            If InStr(Path, ".") <> 0 Then
                Dim sExtension As String = Microsoft.VisualBasic.Right(Path, Microsoft.VisualBasic.Len(Path) - (InStrRev(Path, ".") - 1))
                Extension = sExtension
            End If
            Return Extension
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me, True)
            Extension = String.Empty
            Return Extension
        End Try
    End Function
#End Region

#Region " Reporte de errores "
    ''' <summary>
    ''' Marks the bar failed: tinted background, the stop button showing the Resumir16 image, pause
    ''' disabled and Estado set to Cancelado. Cancelado also makes a running chunk loop exit at its
    ''' next check.
    ''' </summary>
    Sub ProcesoErroneo()
        myBarraProgreso.BackColor = Color.FromArgb(255, 192, 192)
        myBarraProgreso.ResumeLayout()
        myBarraProgreso.uxbtnParar.Image = CType(GLOBAL_ResourceManager.GetObject("Resumir16"), System.Drawing.Bitmap)
        myBarraProgreso.Estado = ProgresoTransferencia.enumEstado.Cancelado
        myBarraProgreso.uxbtnPausar.Enabled = False
    End Sub
#End Region

End Class
