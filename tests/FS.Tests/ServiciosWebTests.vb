Imports Xunit
Imports Recursos
Imports Recursos.Comun

''' <summary>
''' The web services that the jobs call, through the program's own proxies, against the stand-ins
''' that tests/run.sh starts (stubs/DistribucionSrv on 8081, stubs/InformesSrv on 8082).
''' </summary>
Public Class ServiciosWebTests

    ''' <summary>
    ''' The login as the program builds it, with the module list it got from the distribution
    ''' service made newer than the installed FS.exe (1.0).
    ''' </summary>
    Private Class LoginConModuloNuevo
        Inherits Global.FS.LoginForm

        Public Overrides Function CargarModulos() As DataTable
            Dim modulos As DataTable = MyBase.CargarModulos()
            modulos.Rows(0)("VersionPrincipal") = 2
            Return modulos
        End Function
    End Class

    ''' <summary>
    ''' The login as the program builds it, keeping the module list that the check compared.
    ''' </summary>
    Private Class LoginQueGuardaLosModulos
        Inherits Global.FS.LoginForm

        Public Modulos As DataTable

        Public Overrides Function CargarModulos() As DataTable
            Modulos = MyBase.CargarModulos()
            Return Modulos
        End Function
    End Class

    <Fact>
    Public Sub ElLoginComparaLosModulosDelServicioConLosArchivosInstalados()
        Using login As New LoginQueGuardaLosModulos
            login.InicializarVariablesGlobales()
            Assert.Equal(Actualizacion.NecesitaActualizar.No, login.CompruebaModulos())

            Assert.NotNull(login.Modulos)
            Assert.Equal("FS.exe", CStr(login.Modulos.Rows(0)("ArchivoMaestro")))
            Assert.Equal("1.0", CStr(login.Modulos.Rows(0)("VersionInstalada")))
        End Using

        Using login As New LoginConModuloNuevo
            login.InicializarVariablesGlobales()
            Assert.Equal(Actualizacion.NecesitaActualizar.Si, login.CompruebaModulos())
        End Using
    End Sub

    ''' <summary>
    ''' Asked again, the login waits for the service's new list: what was changed in the list of
    ''' the first call is not handed back.
    ''' </summary>
    <Fact>
    Public Sub ElLoginPideLosModulosDeNuevoEnCadaLlamada()
        Using login As New Global.FS.LoginForm
            login.InicializarVariablesGlobales()
            Dim primera As DataTable = login.CargarModulos()
            primera.Rows(0)("VersionPrincipal") = 2

            Dim segunda As DataTable = login.CargarModulos()

            Assert.NotNull(segunda)
            Assert.Equal("1", CStr(segunda.Rows(0)("VersionPrincipal")))
        End Using
    End Sub

    <Fact>
    Public Sub UnInformeInsertadoEnElCatalogoEsUnaActualizacion()
        Dim servicio As New Global.General.com.zalmevia.tecnoinformes.InformesSrv
        Dim origen As Integer = New Random().Next(100000, 999999)

        Assert.False(servicio.ComprobarActualizacionesInformes(origen, 1, "", 0, 0))

        Dim ids() As String = servicio.InsertarInformePersonalizadoSimple("Informe.rpt", "Prueba", 38, 1, origen).Split(","c)
        Assert.True(servicio.ComprobarActualizacionesInformes(origen, 1, "", 0, 0))
        Assert.False(servicio.ComprobarActualizacionesInformes(origen, 1, ids(0) & "-1", 1, 0))

        Assert.True(servicio.ModificarInformePersonalizado(CInt(ids(0)), "Informe.rpt", "Otra"))
        Assert.True(servicio.ComprobarActualizacionesInformes(origen, 1, ids(0) & "-1", 1, 0))
        Assert.True(servicio.EliminarInforme(CInt(ids(0))))
        Assert.False(servicio.ComprobarActualizacionesInformes(origen, 1, "", 0, 0))
    End Sub

End Class
