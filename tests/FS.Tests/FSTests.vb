Imports System.IO
Imports Xunit
Imports Recursos
Imports Recursos.Comun

''' <summary>
''' The program's start through its own classes: the login window's configuration and connection
''' steps, and the main window's master user, forms by name and start without the optional
''' status labels. The forms need a display (xvfb-run).
''' </summary>
<Collection("GLOBAL_Conexion")>
Public Class FSTests

    <Fact>
    Public Sub ElLoginConectaConElServidorForzadoOConElDelArchivoYLaBaseDelPrograma()
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), "FSTestsLogin")
        Directory.CreateDirectory(carpeta)
        File.WriteAllText(Path.Combine(carpeta, "Config.xml"),
            "<NewDataSet><Conexion><Id>0</Id><Valor>otro</Valor></Conexion><Conexion><Id>1</Id><Valor>127.0.0.1,14330</Valor></Conexion>" &
            "<ConexionActual><Id>1</Id></ConexionActual><BaseDatos><Valor>otra</Valor></BaseDatos></NewDataSet>")
        Declaraciones.GLOBAL_Ruta = carpeta
        Declaraciones.GLOBAL_ArchivoConfiguracion = "Config.xml"

        Using login As New Global.FS.LoginForm
            ' The steps of the login window's Load in Directo mode, then those of a good login.
            login.InicializarVariablesGlobales()
            Assert.Equal(33, GLOBAL_IdAplicacion)
            Assert.Equal(ControlUX.TipoAccesoDatosFormulario.Directo, GLOBAL_TipoAccesoDatosFormulario)
            Assert.Equal(ControlUX.ComprobarSeguridadFormulario.Habilitado, GLOBAL_OpcionSeguridadFormulario)

            login.InicializarVariablesGlobalesConexionLimitada()
            login.InicializarConexion(Configuracion.Cargar(), True)
            ' The window ignores the configured server: the forced one, with the program's database.
            Assert.Equal("user id=<USUARIO_LIMITADO>;data source='SQL.EMPRESA.EXAMPLE';initial catalog='forcem2001';password=<CONTRASENA_LIMITADO>",
                         GLOBAL_Conexion.ConexionBase.ConnectionString)

            login.InicializarVariablesGlobalesConexionFinal()
            login.InicializarConexion(Configuracion.Cargar(), False)
            Assert.Equal("user id=UsuarioPrograma;data source='SQL.EMPRESA.EXAMPLE';initial catalog='forcem2001';password=<CONTRASENA_PROGRAMA>",
                         GLOBAL_Conexion.ConexionBase.ConnectionString)

            ' Allowed to configure it, the current connection and the database of Config.xml.
            login.IgnorarConfigurarConexion = False
            login.InicializarConexion(Configuracion.Cargar(), False)
            Assert.Equal("user id=UsuarioPrograma;data source='127.0.0.1,14330';initial catalog='otra';password=<CONTRASENA_PROGRAMA>",
                         GLOBAL_Conexion.ConexionBase.ConnectionString)
        End Using
    End Sub

    <Fact>
    Public Sub SoloControlEnMinusculasOMayusculasEsElUsuarioMaestro()
        Using principal As New Global.FS.PrincipalForm
            For Each caso In {Tuple.Create("control", True), Tuple.Create("CONTROL", True), Tuple.Create("Control", False), Tuple.Create("demo", False)}
                GLOBAL_UsuarioNombre = caso.Item1
                Assert.Equal(caso.Item2, principal.ComprobarUsuarioMaestro())
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The main window without the optional server and notices labels, under OnixPro and with
    ''' optional updates: the session information still reaches the user label and the menus get
    ''' their handlers. The globals its Load sets are put back.
    ''' </summary>
    <Fact>
    Public Sub LaVentanaPrincipalSinEtiquetasOpcionalesCargaSesionYMenus()
        Conectar()
        Dim globales() As Object = {GLOBAL_FormularioPrincipalInstancia, GLOBAL_BarraVentanasAbiertas, GLOBAL_MenuStrip, GLOBAL_MostrarContenedorHerramientas}
        GLOBAL_UsuarioNombre = "demo"
        GLOBAL_OnixPro = True
        GLOBAL_ExistenActualizacionesOpcionales = True
        GLOBAL_MostrarContenedorHerramientas = False
        Dim mensajes As List(Of String)
        Try
            mensajes = CerrandoMensajes(
                Sub()
                    Using principal As New Global.FS.PrincipalForm With {.StatusLabelServidor = Nothing, .StatusLabelAvisos = Nothing, .CerrarObligatorio = True}
                        principal.Show()
                        Application.DoEvents()
                        Assert.Equal("Conectado como:  demo", principal.StatusLabelUsuario.Text)
                        Dim submenu = Miembro(Of ToolStripMenuItem)(principal, "uxMenuComercialesAcademias1")
                        submenu.PerformClick()
                        Assert.Same(submenu, GLOBAL_UltimoElementoMenuAccionado)
                    End Using
                End Sub)
        Finally
            GLOBAL_OnixPro = False
            GLOBAL_ExistenActualizacionesOpcionales = False
            GLOBAL_FormularioPrincipalInstancia = CType(globales(0), Form)
            GLOBAL_BarraVentanasAbiertas = CType(globales(1), BarraVentanasAbiertas)
            GLOBAL_MenuStrip = CType(globales(2), MenuStrip)
            GLOBAL_MostrarContenedorHerramientas = CBool(globales(3))
        End Try
        Assert.Empty(mensajes)
    End Sub

    <Fact>
    Public Sub CogeInstanciaFormularioDaCadaFormularioListadoYNadaParaOtroNombre()
        Using principal As New Global.FS.PrincipalForm
            For Each caso In {Tuple.Create("PlanesFormativosForm", GetType(Global.GeneralFG.PlanesFormativosForm)),
                              Tuple.Create("AccionesFormativasForm", GetType(Global.GeneralFG.AccionesFormativasForm)),
                              Tuple.Create("LugaresImparticionForm", GetType(Global.GeneralFG.LugaresImparticionForm)),
                              Tuple.Create("DocumentacionPresencialControlForm", GetType(Global.Documentos.DocumentacionPresencialControlForm)),
                              Tuple.Create("ProyectosForm", GetType(Global.FS.ProyectosForm))}
                Using formulario As Form = principal.CogeInstanciaFormulario(caso.Item1)
                    Assert.IsType(caso.Item2, formulario)
                End Using
            Next
            Assert.Null(principal.CogeInstanciaFormulario("TareasForm"))
            Assert.Null(principal.CogeInstanciaFormulario("proyectosform"))
        End Using
    End Sub

End Class
