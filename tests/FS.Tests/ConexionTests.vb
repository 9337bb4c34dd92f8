Imports Xunit
Imports Recursos
Imports Recursos.Comun

''' <summary>
''' xUnit never runs tests of the same collection in parallel, and
''' ProbarOtraBaseDeDatosDejaLaConexionEnLaSuya reads and changes the shared
''' Declaraciones.GLOBAL_Conexion, GLOBAL_Ruta and GLOBAL_ArchivoConfiguracion.
''' </summary>
<Collection("GLOBAL_Conexion")>
Public Class ConexionTests

    <Fact>
    Public Sub ConfigurarUsaElUsuarioElegidoYElServidorAlternativo()
        Dim c As New Conexion.ConexionSQL
        c.Usuario = "programa" : c.Contrasena = "clave"
        c.UsuarioLimitado = "limitado" : c.ContrasenaLimitado = "claveLimitada"
        ' With True as the third argument the string takes UsuarioLimitado and ContrasenaLimitado
        ' instead of Usuario and Contrasena.
        c.Configurar("S1", "forcem2001", True)
        Assert.Equal("user id=limitado;data source='S1';initial catalog='forcem2001';password=claveLimitada", c.ConexionBase.ConnectionString)
        c.ServidorAlternativo = "S2"
        ' The two-argument call keeps the database 'forcem2001' from the call before, goes back to
        ' the program user because of False, and adds "failover partner='S2'" once
        ' ServidorAlternativo is set.
        c.Configurar("S1", False)
        Assert.Equal("user id=programa;data source='S1';failover partner='S2';initial catalog='forcem2001';password=clave", c.ConexionBase.ConnectionString)
    End Sub

    ' Probar on the connection settings with another database tests that one and leaves the
    ' program's connection on its own database and server.
    <Fact>
    Public Sub ProbarOtraBaseDeDatosDejaLaConexionEnLaSuya()
        Conectar()
        Dim carpeta As String = IO.Path.Combine(IO.Path.GetTempPath(), "ConexionTestsProbar")
        IO.Directory.CreateDirectory(carpeta)
        ' The file names the server the program is already connected to and the database
        ' 'forcem2001', so the form starts from the same settings the test holds.
        IO.File.WriteAllText(IO.Path.Combine(carpeta, "Config.xml"),
            "<NewDataSet><Conexion><Id>1</Id><Valor>" & Declaraciones.GLOBAL_Conexion.Servidor & "</Valor></Conexion>" &
            "<ConexionActual><Id>1</Id></ConexionActual><BaseDatos><Valor>forcem2001</Valor></BaseDatos></NewDataSet>")
        Declaraciones.GLOBAL_Ruta = carpeta
        Declaraciones.GLOBAL_ArchivoConfiguracion = "Config.xml"
        ' The string is taken before the form opens, so the last assertion can show that Probar
        ' left it as it was.
        Dim cadena As String = Declaraciones.GLOBAL_Conexion.ConexionBase.ConnectionString

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New Global.FS.ConexionForm
                    formulario.Show()
                    Miembro(Of TextBox)(formulario, "uxtxtBaseDatos").Text = "otra"
                    Miembro(Of Button)(formulario, "uxbtnProbar").PerformClick()
                End Using
            End Sub)

        ' The test of the other database must report with exactly one message.
        Assert.Single(mensajes)
        Assert.Equal("forcem2001", Declaraciones.GLOBAL_Conexion.BaseDatos)
        Assert.Equal(cadena, Declaraciones.GLOBAL_Conexion.ConexionBase.ConnectionString)
    End Sub

End Class
