Imports System.Data.SqlClient
Imports Xunit
Imports Recursos
Imports Recursos.Comun
Imports Recursos.ModuloArchivos

''' <summary>
''' The file store (db/archivos.sql) through the framework's GestorArchivos2 and the SqlServer
''' stand-in.
''' </summary>
<Collection("GLOBAL_Conexion")>
Public Class ArchivosTests

    ''' <summary>
    ''' A file created for an owner with its bytes in the database is listed among that owner's
    ''' files and downloads with the same bytes.
    ''' </summary>
    <Fact>
    Public Sub ArchivoCreadoEnBaseDeDatosSeListaPorPropietarioYSeDescarga()
        ' Each test in this class calls Conectar before anything else, ahead of every
        ' GestorArchivos2, Datos and HerramientasServidor use.
        Conectar()
        ' Random.Next excludes its upper bound, so the owner falls between 100000 and
        ' Integer.MaxValue - 1. A fresh owner on each run keeps rows left by earlier runs out of
        ' the owner query, which must return exactly one row, and gives a fresh temp folder such
        ' as archivos123456.
        Dim propietario As Integer = New Random().Next(100000, Integer.MaxValue)
        Dim carpeta As String = IO.Path.Combine(IO.Path.GetTempPath(), "archivos" & propietario)
        IO.Directory.CreateDirectory(carpeta)
        ' The owner id makes the bytes differ between runs. The accented letter takes two bytes in
        ' UTF-8, so for owner 123456 the text has 25 characters but 26 bytes.
        Dim contenido As Byte() = Text.Encoding.UTF8.GetBytes("Acta de la reunión " & propietario)
        IO.File.WriteAllBytes(IO.Path.Combine(carpeta, "acta.txt"), contenido)

        Dim gestor As New GestorArchivos2
        Dim archivo As New Archivo With {.IdTipoPropietario = 26, .IdPropietario = propietario, .ModoGuardado = TipoModoGuardado.BaseDatos}
        archivo.RutaOrigenAlSubir = IO.Path.Combine(carpeta, "acta.txt")
        Dim id As Integer = gestor.CrearArchivo(archivo, Nothing, False)

        Dim parametros As New Datos.GestorParametros
        parametros.Add("@IdTipoPropietario", 26)
        parametros.Add("@IdPropietario", propietario)
        Dim archivos As DataTable = gestor.ObtenerArchivos(parametros)
        Assert.Equal(1, archivos.Rows.Count)
        Assert.Equal(id, CInt(archivos.Rows(0)("IdArchivo")))
        Assert.Equal("acta.txt", archivos.Rows(0)("Documento"))
        ' Tamano is compared with the byte count, not the character count: 26, not 25, for owner
        ' 123456.
        Assert.Equal(contenido.Length, CInt(archivos.Rows(0)("Tamano")))

        ' The download goes to a new name in the same folder, so the comparison reads what came
        ' back from the store, not the source file.
        gestor.DescargarArchivo(id, IO.Path.Combine(carpeta, "descargado.txt"), Nothing, False, False)
        Assert.Equal(contenido, IO.File.ReadAllBytes(IO.Path.Combine(carpeta, "descargado.txt")))
        IO.Directory.Delete(carpeta, True)
    End Sub

    ''' <summary>
    ''' A stored file whose modify dialog is cancelled stays as it is, though the dialog still holds
    ''' the name of a file chosen before: the record keeps its name and its bytes. The control needs
    ''' a display (xvfb-run).
    ''' </summary>
    <Fact>
    Public Sub ModificarCanceladoDejaElArchivoGuardado()
        Conectar()
        Dim propietario As Integer = New Random().Next(100000, Integer.MaxValue)
        Dim carpeta As String = IO.Path.Combine(IO.Path.GetTempPath(), "archivos" & propietario)
        IO.Directory.CreateDirectory(carpeta)
        Dim contenido As Byte() = Text.Encoding.UTF8.GetBytes("Acta de la reunión " & propietario)
        IO.File.WriteAllBytes(IO.Path.Combine(carpeta, "acta.txt"), contenido)
        ' borrador.txt is the file the stale dialog points at. If the cancelled modify uploaded
        ' anything, Documento or the downloaded bytes would become this file's.
        IO.File.WriteAllText(IO.Path.Combine(carpeta, "borrador.txt"), "Borrador")
        Dim archivo As New Archivo With {.IdTipoPropietario = 26, .IdPropietario = propietario, .ModoGuardado = TipoModoGuardado.BaseDatos}
        archivo.RutaOrigenAlSubir = IO.Path.Combine(carpeta, "acta.txt")
        Dim id As Integer = New GestorArchivos2().CrearArchivo(archivo, Nothing, False)

        Using control As New ControlArchivo
            control.InitializeComponent(id)
            control.Nombre = "acta.txt"
            control.ModoTrabajo = 1
            control.ModoGuardado = 2
            ' The dialog of an earlier modify, which chose borrador.txt.
            control.GetType().GetField("myOpenFileDialog", Privado).SetValue(control, New OpenFileDialog With {.FileName = IO.Path.Combine(carpeta, "borrador.txt")})
            ' The timer's Tick is hooked up before the click, so it can run while the click
            ' handler is still inside its dialog. Each tick closes every open modal Form, which
            ' stands for the user cancelling. The timer keeps ticking until it is disposed, so any
            ' further modal Form is closed too.
            Using reloj As New Timer With {.Interval = 300}
                AddHandler reloj.Tick, Sub()
                                           ' ToList copies the list first, because closing a form
                                           ' removes it from Application.OpenForms while the loop
                                           ' would still be going through it.
                                           For Each dialogo As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                               dialogo.Close()
                                           Next
                                       End Sub
                reloj.Start()
                ' Runs the modify button's handler by name, with no sender, once the timer is
                ' already running.
                Invocar(control, "uxbtnModificar_Click", Nothing, EventArgs.Empty)
            End Using
            ' A new upload, had there been one, goes on in the background.
            Dim limite As DateTime = DateTime.Now.AddSeconds(3)
            ' The window is fixed rather than tied to an event, since nothing is expected to
            ' finish. DoEvents lets anything posted to the UI thread run, and the 20 ms sleep
            ' keeps the loop from spinning.
            Do While DateTime.Now < limite
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
        End Using

        Assert.Equal("acta.txt", Datos.SelectRegistro("up_Archivos_Select", "@IdArchivo", id)("Documento"))
        Call New GestorArchivos2().DescargarArchivo(id, IO.Path.Combine(carpeta, "descargado.txt"), Nothing, False, False)
        ' The bytes must be the original acta content; the text of borrador.txt would fail this.
        Assert.Equal(contenido, IO.File.ReadAllBytes(IO.Path.Combine(carpeta, "descargado.txt")))
        IO.Directory.Delete(carpeta, True)
    End Sub

    ''' <summary>A file passed from the database to a folder keeps its stored dates.</summary>
    <Fact>
    Public Sub ArchivoPasadoACarpetaConservaSusFechas()
        Conectar()
        Dim carpeta As String = IO.Path.Combine(IO.Path.GetTempPath(), "modo" & New Random().Next(100000, Integer.MaxValue))
        IO.Directory.CreateDirectory(carpeta)
        IO.File.WriteAllText(IO.Path.Combine(carpeta, "acta.txt"), "Acta firmada")
        ' The write time is fixed and well in the past, so a date taken at the moment of the move
        ' could not match it by chance.
        IO.File.SetLastWriteTime(IO.Path.Combine(carpeta, "acta.txt"), New Date(2020, 5, 4))
        Dim archivo As New Archivo With {.IdTipoPropietario = 15, .IdPropietario = New Random().Next(100000, Integer.MaxValue), .ModoGuardado = TipoModoGuardado.BaseDatos}
        archivo.RutaOrigenAlSubir = IO.Path.Combine(carpeta, "acta.txt")
        Dim id As Integer = New GestorArchivos2().CrearArchivo(archivo, Nothing, False)
        ' The global is set only around the move and put back to empty right after, so it does not
        ' reach later tests in the GLOBAL_Conexion collection. The trailing slash matches the form
        ' of RutaDestino used elsewhere in this class.
        Declaraciones.GLOBAL_ArchivosDireccionDestino = carpeta & "/"
        ' An empty result from CerrandoMensajes means the move raised no message box, the same
        ' check the other tests make.
        Assert.Empty(CerrandoMensajes(Sub() Call New GestorArchivos2().CambiarModoGuardadoArchivo(id, 15, TipoModoGuardado.RutaDestino)))
        Declaraciones.GLOBAL_ArchivosDireccionDestino = String.Empty
        Dim fila As DataRow = Datos.SelectRegistro("up_Archivos_Select", "@IdArchivo", id)
        Assert.Equal(CInt(TipoModoGuardado.RutaDestino), CInt(fila("ModoGuardado")))
        ' FechaModificacionArchivo must equal the source file's write time set above, not the time
        ' of the move.
        Assert.Equal(New Date(2020, 5, 4), CDate(fila("FechaModificacionArchivo")))
        IO.Directory.Delete(carpeta, True)
    End Sub

    ''' <summary>
    ''' A stored file replaced under a new name, then replaced again under that name, keeps its last
    ''' copy: the deletion of the first name does not run again.
    ''' </summary>
    <Fact>
    Public Sub ArchivoReemplazadoDosVecesConservaLaUltimaCopia()
        Conectar()
        Dim carpeta As String = IO.Path.Combine(IO.Path.GetTempPath(), "reemplazo" & New Random().Next(100000, Integer.MaxValue))
        IO.Directory.CreateDirectory(carpeta)
        IO.File.WriteAllText(IO.Path.Combine(carpeta, "a.txt"), "Primera")
        IO.File.WriteAllText(IO.Path.Combine(carpeta, "b.txt"), "Segunda")
        ' The destination is the same folder that holds the sources a.txt and b.txt.
        Dim archivo As New Archivo With {.IdTipoPropietario = 15, .IdPropietario = New Random().Next(100000, Integer.MaxValue), .ModoGuardado = TipoModoGuardado.RutaDestino, .RutaDestino = carpeta & "/"}
        archivo.RutaOrigenAlSubir = IO.Path.Combine(carpeta, "a.txt")
        Dim gestor As New GestorArchivos2
        gestor.CrearArchivo(archivo, Nothing, False)
        Dim finalizadas As Integer = 0
        ' The handler is attached only after CrearArchivo, so the count follows the two
        ' ModificarArchivo calls: the loop waits for it to reach 1, then 2.
        AddHandler gestor.TransferenciaFinalizada, Sub() finalizadas += 1
        ' Both passes give the same source and name. The first replaces a.txt under the new name
        ' b.txt. The second replaces b.txt under b.txt, which is the case where the deletion of
        ' the old name must not run again.
        For vez As Integer = 1 To 2
            archivo.RutaOrigenAlSubir = IO.Path.Combine(carpeta, "b.txt")
            archivo.Documento = "b.txt"
            gestor.ModificarArchivo(archivo)
            EsperarHasta(Function() finalizadas = vez)
        Next
        ' This leaves extra time after the second transfer ends, so a late deletion would have
        ' happened before the existence check.
        Threading.Thread.Sleep(500)
        Assert.True(IO.File.Exists(archivo.RutaDestino & "b.txt"))
        IO.Directory.Delete(carpeta, True)
    End Sub

    ''' <summary>
    ''' A file on the web server renamed without a new file: the record takes the new name and the
    ''' server gets the stored bytes under it, with no error.
    ''' </summary>
    <Fact>
    Public Sub ArchivoWebRenombradoSinArchivoNuevoSeGuardaConElNombreNuevo()
        Conectar()
        Dim puerto As Integer = New Random().Next(20000, 30000)
        Dim contenido As String = "Acta firmada " & puerto
        ' A concurrent queue is used because the listener thread adds uploads while the test
        ' thread reads them in Assert.Contains.
        Dim subidas As New Concurrent.ConcurrentQueue(Of String)
        Using servidor As New Net.HttpListener
            servidor.Prefixes.Add("http://127.0.0.1:" & puerto & "/")
            servidor.Start()
            ' The web file server: it gives the stored viejo.txt and keeps what is uploaded.
            Dim atender As New Threading.Thread(Sub()
                                                   Try
                                                       Do
                                                           ' GetContext blocks until the next request. Once the
                                                           ' listener is disposed at the end of the Using, it
                                                           ' throws, the Catch swallows that and the thread
                                                           ' ends.
                                                           Dim contexto = servidor.GetContext()
                                                           ' POST bodies are kept whole as text. A request for
                                                           ' a path ending in /viejo.txt gets the stored
                                                           ' content, and anything else gets an empty response
                                                           ' with the default status.
                                                           If contexto.Request.HttpMethod = "POST" Then
                                                               subidas.Enqueue(New IO.StreamReader(contexto.Request.InputStream).ReadToEnd())
                                                           ElseIf contexto.Request.Url.AbsolutePath.EndsWith("/viejo.txt") Then
                                                               Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(contenido)
                                                               contexto.Response.OutputStream.Write(bytes, 0, bytes.Length)
                                                           End If
                                                           contexto.Response.Close()
                                                       Loop
                                                   Catch
                                                       ' The listener stopped.
                                                   End Try
                                               End Sub) With {.IsBackground = True}
            atender.Start()
            ' No RutaOrigenAlSubir is set, so any content that reaches the server under the new
            ' name has to come from what the listener serves for viejo.txt.
            Dim archivo As New Archivo With {.IdTipoPropietario = 15, .IdPropietario = New Random().Next(100000, Integer.MaxValue), .ModoGuardado = TipoModoGuardado.ServidorWeb, .DireccionWeb = "http://127.0.0.1:" & puerto & "/archivos/", .Documento = "viejo.txt"}
            Dim gestor As New GestorArchivos2
            gestor.CrearArchivo(archivo, Nothing, False)

            archivo.Documento = "nuevo.txt"
            Assert.Empty(CerrandoMensajes(Sub() gestor.ModificarArchivo(archivo, False)))
            Assert.Equal("nuevo.txt", Datos.SelectRegistro("up_Archivos_Select", "@IdArchivo", archivo.IdArchivo)("Documento"))
            ' The upload is matched by its multipart filename and by the stored text, which
            ' carries the port and so can only have come from this listener.
            Assert.Contains(subidas, Function(cuerpo) cuerpo.Contains("filename=""nuevo.txt""") AndAlso cuerpo.Contains(contenido))
            ' Removes the local file whose path ModificarArchivo left in RutaOrigenAlSubir.
            IO.File.Delete(archivo.RutaOrigenAlSubir)
        End Using
    End Sub

    ''' <summary>A short file stored in a folder in the background arrives whole, last byte included.</summary>
    <Fact>
    Public Sub ArchivoCortoGuardadoEnCarpetaLlegaEntero()
        Conectar()
        Dim carpeta As String = IO.Path.Combine(IO.Path.GetTempPath(), "carpeta" & New Random().Next(100000, Integer.MaxValue))
        IO.Directory.CreateDirectory(carpeta)
        ' Ten ASCII characters make exactly ten bytes, the length the wait below asks for.
        IO.File.WriteAllText(IO.Path.Combine(carpeta, "nota.txt"), "Nota breve")
        Dim archivo As New Archivo With {.IdTipoPropietario = 15, .IdPropietario = New Random().Next(100000, Integer.MaxValue), .ModoGuardado = TipoModoGuardado.RutaDestino, .RutaDestino = carpeta & "/"}
        archivo.RutaOrigenAlSubir = IO.Path.Combine(carpeta, "nota.txt")
        ' The stored copy is expected under a subfolder named after the returned id: for id 57 the
        ' path is carpeta/57/nota.txt.
        Dim copia As String = IO.Path.Combine(carpeta, CStr(New GestorArchivos2().CrearArchivo(archivo, Nothing, True)), "nota.txt")
        ' The file can exist before all its bytes are written, so the wait also asks for the full
        ' length. The exact text comparison then catches a missing last byte.
        EsperarHasta(Function() IO.File.Exists(copia) AndAlso New IO.FileInfo(copia).Length >= 10)
        Assert.Equal("Nota breve", IO.File.ReadAllText(copia))
        IO.Directory.Delete(carpeta, True)
    End Sub

    ''' <summary>
    ''' A server task whose row is gone ends as Erroneo and tells its caller, instead of being waited
    ''' on for ever.
    ''' </summary>
    <Fact>
    Public Sub TareaDelServidorBorradaTerminaComoErronea()
        Conectar()
        Dim herramientas As New HerramientasServidor
        Dim terminada As Boolean
        AddHandler herramientas.TareaFinalizada, Sub() terminada = True
        herramientas.RealizarPeticion(HerramientasServidor.TipoProceso.IntercambioArchivoServidorCliente, "<Tarea>acta.txt</Tarea>")
        ' The object's own private connection and task id are read by reflection, so the DELETE
        ' runs on the same database and removes exactly this task's row.
        Dim conexion = CType(GetType(HerramientasServidor).GetField("myConexion", Privado).GetValue(herramientas), Conexion.ConexionSQL)
        Using cn As SqlConnection = conexion.CogeConexion(), borrar As New SqlCommand("DELETE FROM Tareas WHERE IdTarea = @p0", cn)
            borrar.Parameters.AddWithValue("@p0", GetType(HerramientasServidor).GetField("iIdTarea", Privado).GetValue(herramientas))
            cn.Open()
            borrar.ExecuteNonQuery()
        End Using
        EsperarHasta(Function() terminada)
        ' The wait is repeated as an assertion, so the test fails here if the wait ends without
        ' the event having been raised.
        Assert.True(terminada)
        Assert.Equal(HerramientasServidor.TipoEstado.Erroneo, herramientas.EstadoTarea)
    End Sub

    ''' <summary>
    ''' A paused web download resumes where it stopped: the file ends whole, its first bytes kept.
    ''' </summary>
    <Fact>
    Public Sub DescargaWebReanudadaTerminaElArchivoEntero()
        Conectar()
        ' The content is 1000 bytes of i Mod 251. Byte 399 is 148 and byte 400 is 149, so a resume
        ' that starts one byte early or late puts a wrong value at the seam and the comparison
        ' fails.
        Dim contenido As Byte() = Enumerable.Range(0, 1000).Select(Function(i) CByte(i Mod 251)).ToArray()
        Dim puerto As Integer = New Random().Next(20000, 30000)
        Using servidor As New Net.HttpListener
            servidor.Prefixes.Add("http://127.0.0.1:" & puerto & "/")
            servidor.Start()
            ' Only one request is answered, and its request is never read. All 1000 bytes are sent
            ' with a ContentLength of 1000, whatever offset the download asks for.
            servidor.BeginGetContext(Sub(r)
                                         Dim contexto = servidor.EndGetContext(r)
                                         contexto.Response.ContentLength64 = contenido.Length
                                         contexto.Response.OutputStream.Write(contenido, 0, contenido.Length)
                                         contexto.Response.Close()
                                     End Sub, Nothing)
            Dim destino As String = IO.Path.Combine(IO.Path.GetTempPath(), "reanudada" & puerto & ".bin")
            ' The pause left the first 400 bytes in the file and 399, the index of the last, as its mark.
            IO.File.WriteAllBytes(destino, contenido.Take(400).ToArray())
            Dim transferencia As New TransferirArchivo With {.BarraProgreso = New BarraProgresoTransferencia2, .IndiceByteReanudar = 399}
            transferencia.Archivo = New Archivo With {.ModoGuardado = TipoModoGuardado.ServidorWeb, .DireccionWeb = "http://127.0.0.1:" & puerto & "/", .Documento = "datos.bin", .RutaDestinoAlDescargar = destino}
            ' DownLoadFileWeb is called by name on the transfer itself, with no form around it,
            ' and must raise no message box.
            Assert.Empty(CerrandoMensajes(Sub() Invocar(transferencia, "DownLoadFileWeb")))
            ' The whole file must match: the first 400 bytes kept, and the remaining 600 written
            ' after them.
            Assert.Equal(contenido, IO.File.ReadAllBytes(destino))
            IO.File.Delete(destino)
        End Using
    End Sub

End Class
