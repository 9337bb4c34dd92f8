Imports System.Data.SqlClient
Imports Xunit
Imports Recursos
Imports Recursos.Comun

''' <summary>
''' Datos through the SqlServer stand-in and MariaDB with db/ loaded (db/start.sh, run by .ci/run).
''' The server is FS_SQLSERVER ("host" or "host,port"), else 127.0.0.1 (port 1433).
''' </summary>
<Collection("GLOBAL_Conexion")>
Public Class SqlServerTests

    ''' <summary>
    ''' The server is read once, when the class is first used; changing FS_SQLSERVER later has no
    ''' effect.
    ''' </summary>
    Private Shared ReadOnly Servidor As String = If(Environment.GetEnvironmentVariable("FS_SQLSERVER"), "127.0.0.1")

    ''' <summary>GLOBAL_Conexion with the accounts the program sets in its login window.</summary>
    Private Shared Sub Conectar(usarUsuarioLimitado As Boolean)
        ' A new connection object on each call keeps any setting from an earlier test out;
        ' Configurar comes last, and its third argument picks the limited account.
        GLOBAL_Conexion = New Conexion.ConexionSQL
        GLOBAL_Conexion.UsuarioLimitado = "<USUARIO_LIMITADO>"
        GLOBAL_Conexion.ContrasenaLimitado = "<CONTRASENA_LIMITADO>"
        GLOBAL_Conexion.Usuario = "UsuarioPrograma"
        GLOBAL_Conexion.Contrasena = "<CONTRASENA_PROGRAMA>"
        GLOBAL_Conexion.Configurar(Servidor, "forcem2001", usarUsuarioLimitado)
    End Sub

    ''' <summary>The login window's own security query, with the parameters its Accept button adds.</summary>
    Private Shared Function ConsultaSeguridad(usuario As String, contrasena As String) As DataTable
        ' The query needs nothing of the window, so the window is neither built nor finalized.
        Dim login As Global.FS.LoginForm = DirectCast(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(Global.FS.LoginForm)), Global.FS.LoginForm)
        GC.SuppressFinalize(login)
        Dim g As New Datos.GestorParametros
        g.Add("@Usuario", usuario)
        g.Add("@Contrasena", contrasena)
        Return login.ConsultarSeguridad(g)
    End Function

    <Fact>
    Public Sub ConsultaSeguridadAceptaAlUsuarioDeLosDatosYRechazaOtraContrasena()
        ' The security query runs on the limited account, as at login, and the password match is
        ' case-sensitive: "Demo2026" returns no rows.
        Conectar(True)
        Dim usuario As DataTable = ConsultaSeguridad("demo", "demo2026")
        Assert.Equal(1, usuario.Rows.Count)
        Assert.Equal(1, CInt(usuario.Rows(0)("IdIdentidad")))
        Assert.Equal(0, CInt(usuario.Rows(0)("AvisoBackup")))
        Assert.Equal(0, ConsultaSeguridad("demo", "Demo2026").Rows.Count)
    End Sub

    <Fact>
    Public Sub SelectDevuelveLosPermisosDelMenuConSusColumnas()
        Conectar(False)
        ' Parameters are passed as alternating name and value; CompruebaValorRegistro yields the
        ' row whose Menu column holds the given name.
        Dim permisos As DataTable = Datos.Select("SeguridadUnificada_Formulario_Select_Completo", "@IdIdentidad", 1, "@IdAplicacion", 33)
        Dim fila As DataRow = Datos.CompruebaValorRegistro(permisos, "Menu", "uxMenuControlErrores")
        Assert.NotNull(fila)
        Assert.Equal(1, CInt(fila("Valor")))

        ' An empty result still carries its columns.
        Dim vacia As DataTable = Datos.Select("up_ConfiguracionGridsNet_Select", "@IdIdentidad", -1)
        Assert.Equal(0, vacia.Rows.Count)
        Assert.True(vacia.Columns.Contains("AnchoColumnas"))
    End Sub

    <Fact>
    Public Sub ExecuteDevuelveElParametroDeSalidaYElOmitidoLlegaNulo()
        Conectar(False)
        Dim g As New Datos.GestorParametros
        ' As an output parameter, @IdError holds the new error's id once Execute returns; it is
        ' read back through g.
        g.Add("@IdError", 0, ParameterDirection.Output)
        g.Add("@UsuarioActual", 1)
        g.Add("@NomPrograma", "FS.Tests")
        g.Add("@NomFormulario", "SqlServerTests")
        g.Add("@DescError", "EX: prueba de SqlServerTests")
        g.Add("@NomProcedimiento", "ExecuteDevuelveElParametroDeSalida")
        Datos.Execute("up_ControlErrores_Insert", g)
        Dim idError As Integer = CInt(g("@IdError").Value)
        Assert.True(idError > 0)

        ' @FechaHora was left out: the procedure stored the current time in its place.
        Dim fila As DataRow = Datos.SelectRegistro("up_ControlErrores_Select", "@IdError", CStr(idError))
        Assert.Equal("EX: prueba de SqlServerTests", fila("DescError"))
        ' Only the date part is compared, so the time stored by the procedure does not matter.
        Assert.Equal(Today, CDate(fila("FechaHora")).Date)
    End Sub

    <Fact>
    Public Sub LasFechasEnTextoSeLeenDiaPrimero()
        Conectar(False)
        ' Execute also takes the parameters inline as name and value pairs.
        Datos.Execute("up_ControlErrores_Insert", "@UsuarioActual", 1, "@DescError", "EX: fecha de SqlServerTests")
        Dim g As New Datos.GestorParametros
        g.Add("@DescError", "fecha de SqlServerTests")
        g.Add("@FechaHoraDesde", "01/01/1900")
        ' The upper bound has 31 as its first part, which is valid only as a day, so the wide
        ' range holds the row just inserted.
        g.Add("@FechaHoraHasta", "31/12/2078")
        Assert.NotEqual(0, Datos.Select("up_ControlErrores_Select", g).Rows.Count)
        g = New Datos.GestorParametros
        g.Add("@DescError", "fecha de SqlServerTests")
        ' Read day first, this is 13 January of next year, later than the row stored now, so no
        ' row matches.
        g.Add("@FechaHoraDesde", "13/01/" & (Today.Year + 1))
        Assert.Equal(0, Datos.Select("up_ControlErrores_Select", g).Rows.Count)
    End Sub

    <Fact>
    Public Sub SelectDataSetDevuelveLaTablaDelProcedimiento()
        Conectar(False)
        Dim g As New Datos.GestorParametros
        g.Add("@BaseDatos", "forcem2001")
        g.Add("@DiasBackup", 1)
        ' One result set comes back as one table, with a TextoError column and a single row.
        Dim ds As DataSet = Datos.SelectDataSet("SeguridadUnificada_CompruebaBackup", g)
        Assert.Equal(1, ds.Tables.Count)
        Assert.True(ds.Tables(0).Columns.Contains("TextoError"))
        Assert.Equal(1, ds.Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub UnErrorDeMariaDBLlegaComoSqlException()
        Conectar(False)
        ' @Clave left out: the column does not take NULL (MariaDB error 1048).
        Dim g As New Datos.GestorParametros
        g.Add("@Formulario", "SqlServerTests")
        g.Add("@IdUsuario", 1)
        g.Add("@IdTipoUsuario", 1)
        ' The database error reaches the caller as SqlException, with the server's error number in
        ' Number and the column's name in Message.
        Dim ex As SqlException = Assert.Throws(Of SqlException)(Sub() Datos.Execute("up_ConfiguracionFormularios_Insert", g))
        Assert.Equal(1048, ex.Number)
        Assert.Contains("Clave", ex.Message)
    End Sub

End Class
