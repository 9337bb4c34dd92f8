Imports Xunit
Imports Recursos.Comun

Public Class ConexionTests

    <Fact>
    Public Sub ConfigurarUsaElUsuarioElegidoYElServidorAlternativo()
        Dim c As New Conexion.ConexionSQL
        c.Usuario = "programa" : c.Contrasena = "clave"
        c.UsuarioLimitado = "limitado" : c.ContrasenaLimitado = "claveLimitada"
        c.Configurar("S1", "forcem2001", True)
        Assert.Equal("user id=limitado;data source='S1';initial catalog='forcem2001';password=claveLimitada", c.ConexionBase.ConnectionString)
        c.ServidorAlternativo = "S2"
        c.Configurar("S1", False)
        Assert.Equal("user id=programa;data source='S1';failover partner='S2';initial catalog='forcem2001';password=clave", c.ConexionBase.ConnectionString)
    End Sub

End Class
