Imports System.IO
Imports System.Threading
Imports Xunit
Imports Recursos

''' <summary>
''' Closing a viewer and closing the main window, on a machine without what the code hands work
''' to: a browser engine, and processes that stay the same while they are listed.
''' </summary>
Public Class ProgramasExternosTests

    ' Here the browser has no engine and never navigates: closing a viewer of a page must still end.
    <Fact>
    Public Sub CerrarUnVisualizadorDePaginaTermina()
        Dim pagina As String = Path.Combine(Path.GetTempPath(), "visor" & Guid.NewGuid().ToString("N") & ".html")
        File.WriteAllText(pagina, "<html><body>Ayuda</body></html>")
        Dim fallo As Exception = Nothing
        Dim hilo As New Thread(Sub()
                                   Try
                                       Using visor As New VisualizadorForm With {.Ruta = pagina}
                                           visor.Show()
                                           Application.DoEvents()
                                           visor.Close()
                                       End Using
                                   Catch ex As Exception
                                       fallo = ex
                                   End Try
                               End Sub) With {.IsBackground = True}
        hilo.SetApartmentState(ApartmentState.STA)
        hilo.Start()

        Assert.True(hilo.Join(30000))
        Assert.Null(fallo)
    End Sub

    ' Outside Windows a document goes to the desktop's opener, by the path the file has on disk:
    ' the code's backslashes would name no file there.
    <Fact>
    Public Sub UnDocumentoVaAlProgramaDelEscritorioPorSuRuta()
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), "docs" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(carpeta)
        File.WriteAllText(Path.Combine(carpeta, "Manual.txt"), "Manual")
        Dim inicio As New ProcessStartInfo(carpeta & "\Manual.txt") With {.UseShellExecute = True}

        Comun.WindowsAPI.PrepararAperturaConProgramaAsociado(inicio)

        Assert.Equal("xdg-open", inicio.FileName)
        Assert.Equal("""" & Path.Combine(carpeta, "Manual.txt") & """", inicio.Arguments)
    End Sub

    ' A process that has ended but is still listed (a child of sh that sh never waits for) has no
    ' name to give: the main window's close goes on past it.
    <Fact>
    Public Sub CerrarProcesosPasaPorUnProcesoQueYaTermino()
        Using sh As Process = Process.Start(New ProcessStartInfo("sh", "-c ""sleep 0 & exec sleep 30""") With {.UseShellExecute = False})
            Thread.Sleep(1000)
            Using principal As New Global.FS.PrincipalForm
                principal.CerrarProcesos()
            End Using
            sh.Kill()
        End Using
    End Sub

    ' The updater may stand in a folder whose name has spaces: it is started and the start is
    ' reported.
    <Fact>
    Public Sub ElActualizadorDeUnaCarpetaConEspaciosArranca()
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), "Empresa Software " & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(carpeta)
        Dim programa As String = Path.Combine(carpeta, "Actualizador31_0_Redist.exe")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Actualizacion", "Actualizador31_0_Redist.exe"), programa)
        Dim actualizador As New Comun.Actualizacion.Actualizador With {
            .RutaProgramaActualizador = programa, .Servidor = "servidor", .Archivo = "FS.rar", .Usuario = "usuario",
            .Contrasena = "clave", .Origen = "/FS/", .Destino = carpeta, .Banner = "FS"}

        Assert.True(actualizador.Actualiza())
    End Sub

    ' A caller that hands no process object gets the one the helper starts the legacy form with.
    <Fact>
    Public Sub UnFormularioAntiguoSinProcesoDadoArranca()
        Conectar()
        Dim proceso As Process = Nothing

        Comun.Compatibilidad.MuestraFormulario(Comun.Compatibilidad.Aplicacion.Telrivel, "frmconsultacursos", proceso, 0, 0)

        Assert.NotNull(proceso)
        Dim limite As Date = Date.Now.AddSeconds(30)
        Do While String.IsNullOrEmpty(proceso.StartInfo.FileName) OrElse Not EstaArrancado(proceso)
            Assert.True(Date.Now < limite)
            Thread.Sleep(200)
        Loop
        proceso.Kill()
        Assert.EndsWith("femxaca.exe", proceso.StartInfo.FileName)
    End Sub

    Private Function EstaArrancado(proceso As Process) As Boolean
        Try
            Return proceso.Id > 0
        Catch ex As InvalidOperationException
            Return False
        End Try
    End Function

End Class
