Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports Xunit
Imports Recursos
Imports Recursos.Comun

''' <summary>
''' The sends of the documentation detail form (001_Documentos): the mail/SMS queue written through
''' the program's data layer and the mailing page it opens (stubs/EnviosMailsSms on 8083, started by
''' tests/run.sh). Each test adds the rows it needs.
''' </summary>
<Collection("GLOBAL_Conexion")>
Public Class DocumentacionEnviosTests

    Private Shared Sub Conectar()
        Declaraciones.GLOBAL_Conexion = New Conexion.ConexionSQL
        Declaraciones.GLOBAL_Conexion.Usuario = "UsuarioPrograma"
        Declaraciones.GLOBAL_Conexion.Contrasena = "<CONTRASENA_PROGRAMA>"
        Declaraciones.GLOBAL_Conexion.Configurar(If(Environment.GetEnvironmentVariable("FS_SQLSERVER"), "127.0.0.1"), "forcem2001", False)
    End Sub

    ''' <summary>SQL text with @p0, @p1... through the stand-in; the first value it returns.</summary>
    Private Shared Function Sql(texto As String, ParamArray valores() As Object) As Object
        Using conexion As SqlConnection = Declaraciones.GLOBAL_Conexion.CogeConexion(), comando As New SqlCommand(texto, conexion)
            For i As Integer = 0 To valores.Length - 1
                comando.Parameters.AddWithValue("@p" & i, If(valores(i), DBNull.Value))
            Next
            conexion.Open()
            Return comando.ExecuteScalar()
        End Using
    End Function

    Private Shared Function Insertar(texto As String, ParamArray valores() As Object) As Integer
        Return Convert.ToInt32(Sql(texto & "; SELECT LAST_INSERT_ID()", valores))
    End Function

    ''' <summary>
    ''' Enviar Mail queues the selected students as the detail form does and opens the mailing page
    ''' of the configuration with the send code: the student with an address gets a mail listing the
    ''' documentation still pending and is marked sent; the one without stays unsent.
    ''' </summary>
    <Fact>
    Public Sub EnviarMailMandaLaDocumentacionPendienteYMarcaLosEnviados()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim curso As Integer = Insertar("INSERT INTO Cursos (IdAccion, CodCurso, EstadoCur) VALUES (1, @p0, 4)", "C" & marca)
        Dim conCorreo As Integer = Insertar("INSERT INTO AlumnosCurso (IdAlumno, IdCurso) VALUES (@p0, @p1)",
                                            Insertar("INSERT INTO Alumnos (Nombre, Apellidos, Email) VALUES ('Ana', @p0, @p1)", marca, marca & "@correo.example"), curso)
        Dim sinCorreo As Integer = Insertar("INSERT INTO AlumnosCurso (IdAlumno, IdCurso) VALUES (@p0, @p1)",
                                            Insertar("INSERT INTO Alumnos (Nombre, Apellidos) VALUES ('Luis', @p0)", marca), curso)
        Dim dni As Integer = Insertar("INSERT INTO DocumentacionNecesariaCurso (Nombre, IdDocumentacionNecesariaCursoTipo) VALUES (@p0, 2)", "DNI " & marca)
        Dim ficha As Integer = Insertar("INSERT INTO DocumentacionNecesariaCurso (Nombre, IdDocumentacionNecesariaCursoTipo) VALUES (@p0, 2)", "Ficha " & marca)
        Insertar("INSERT INTO DocumentacionRegistro (IdDocumentacion, IdCurso, IdAlumnoCurso, Recibido) VALUES (@p0, @p1, @p2, 4), (@p3, @p1, @p2, 3)", dni, curso, conCorreo, ficha)

        Dim envio As DataRow
        Using gp As New Datos.GestorParametros
            gp.Add("@CadenaIDS", conCorreo & "," & sinCorreo & ",")
            gp.Add("@Asunto", "Documentación Pendiente")
            gp.Add("@idTipoEnvio", 1)
            gp.Add("@idOrigen", 1)
            gp.Add("@TextoDocPendienteSistemaNuevo", 1)
            envio = Datos.SelectRegistro("UP_EnvioMailsSMS_Insertar", gp)
        End Using
        Dim codEnvio As Integer = CInt(envio.Item(0))
        Assert.True(codEnvio > 0)
        Dim configuracion As DataRow = Datos.SelectRegistro("up_EnvioMailsSms_Configuracion_Select")
        Dim pagina As String = New WebClient With {.Encoding = Text.Encoding.UTF8}.DownloadString(CStr(configuracion.Item("RutaWebEnvios")) & "?codenvio=" & codEnvio)

        Assert.Contains("Enviados 1 de 2", pagina)
        Dim correos As String() = Directory.GetFiles(Path.Combine(Path.GetTempPath(), "EnviosMailsSms", CStr(codEnvio)), "*.eml")
        Assert.Single(correos)
        Dim correo As String = File.ReadAllText(correos(0))
        Assert.Contains("To: " & marca & "@correo.example", correo)
        Dim cuerpo As String = Text.Encoding.UTF8.GetString(Convert.FromBase64String(correo.Substring(correo.IndexOf(vbCrLf & vbCrLf)).Trim()))
        Assert.Contains("Documentación pendiente: DNI " & marca & ".", cuerpo)
        Assert.Equal("1,0", CStr(Sql("SELECT GROUP_CONCAT(Enviado ORDER BY IdAlumnoCurso) FROM EnvioMailsSmsDestinatarios WHERE CodEnvio = @p0", codEnvio)))
    End Sub

End Class
