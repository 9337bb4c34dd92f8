' Stand-in for the company's mailing web page (EnvioMailsSmsConfiguracion.RutaWebEnvios), which
' the documentation detail form opens in the browser as "...?codenvio=N" after queuing a send
' (UP_EnvioMailsSMS_Insertar). It sends the recipients of that send not sent yet: a mail
' (IdTipoEnvio 1) to the student's e-mail address, an SMS (2) to the student's mobile number as
' <number>@sms.localhost, each with the send's subject and, when TextoDocPendienteSistemaNuevo is 1,
' the student's pending documentation. Each message is kept as an .eml file in
' <temp>/EnviosMailsSms/<CodEnvio>, and the recipient is marked sent (Enviado, FechaEnvio). A
' recipient with no address is left unsent. The page answers with the list of what it did.
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.Mail
Imports System.Web

Public Class EnviosMailsSms
    Implements IHttpHandler

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim codEnvio As Integer
        context.Response.ContentType = "text/html; charset=utf-8"
        If Not Integer.TryParse(context.Request.QueryString("codenvio"), codEnvio) Then
            context.Response.StatusCode = 400
            context.Response.Write("<html><body><p>Falta el código de envío (codenvio).</p></body></html>")
            Return
        End If

        Using conexion As New SqlConnection(ConfigurationManager.ConnectionStrings("forcem2001").ConnectionString)
            conexion.Open()
            Dim destinatarios As DataTable = Consulta(conexion,
                "SELECT d.IdAlumnoCurso, s.Asunto, s.IdTipoEnvio, s.TextoDocPendienteSistemaNuevo, al.Nombre, al.Apellidos," &
                " al.Email, al.TelefonoMovil, c.CodCurso, a.Denominacion" &
                " FROM EnvioMailsSmsDestinatarios d JOIN EnvioMailsSms s ON s.CodEnvio = d.CodEnvio" &
                " JOIN AlumnosCurso ac ON ac.IdAlumnoCurso = d.IdAlumnoCurso JOIN Alumnos al ON al.IdAlumno = ac.IdAlumno" &
                " JOIN Cursos c ON c.IdCurso = ac.IdCurso JOIN AccionesFormativas a ON a.IdAccion = c.IdAccion" &
                " WHERE d.CodEnvio = @CodEnvio AND d.Enviado = 0 ORDER BY d.IdAlumnoCurso", "@CodEnvio", codEnvio)

            Dim carpeta As String = Path.Combine(Path.GetTempPath(), "EnviosMailsSms", CStr(codEnvio))
            Directory.CreateDirectory(carpeta)
            Dim lineas As New List(Of String)
            Dim enviados As Integer = 0
            For Each fila As DataRow In destinatarios.Rows
                Dim nombre As String = (fila("Nombre") & " " & fila("Apellidos")).Trim()
                Dim sms As Boolean = CInt(fila("IdTipoEnvio")) = 2
                Dim direccion As String = If(sms, fila("TelefonoMovil"), fila("Email")).ToString().Trim()
                If direccion = String.Empty Then
                    lineas.Add(HttpUtility.HtmlEncode(nombre) & ": sin " & If(sms, "teléfono móvil", "correo electrónico") & ", no enviado")
                    Continue For
                End If
                If sms Then direccion = direccion.Replace(" ", "") & "@sms.localhost"

                Dim texto As String = "Hola " & fila("Nombre").ToString() & "," & vbCrLf & "le escribimos por el curso " & fila("CodCurso").ToString() &
                                      " (" & fila("Denominacion").ToString() & ")."
                If CInt(fila("TextoDocPendienteSistemaNuevo")) = 1 Then
                    Dim pendiente As New List(Of String)
                    For Each documento As DataRow In Consulta(conexion,
                        "SELECT n.Nombre FROM DocumentacionRegistro r JOIN DocumentacionNecesariaCurso n ON n.IdDocumentacionNecesariaCurso = r.IdDocumentacion" &
                        " WHERE r.IdAlumnoCurso = @IdAlumnoCurso AND r.Recibido IN (0, 4, 5) ORDER BY n.Nombre", "@IdAlumnoCurso", fila("IdAlumnoCurso")).Rows
                        pendiente.Add(documento("Nombre").ToString())
                    Next
                    texto &= vbCrLf & "Documentación pendiente: " & If(pendiente.Count = 0, "ninguna", String.Join(", ", pendiente)) & "."
                End If

                Using mensaje As New MailMessage("envios@localhost", direccion, fila("Asunto").ToString(), texto)
                    Using cliente As New SmtpClient("localhost") With {.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory, .PickupDirectoryLocation = carpeta}
                        cliente.Send(mensaje)
                    End Using
                End Using
                Using comando As New SqlCommand("UPDATE EnvioMailsSmsDestinatarios SET Enviado = 1, FechaEnvio = CURRENT_TIMESTAMP" &
                                                " WHERE CodEnvio = @CodEnvio AND IdAlumnoCurso = @IdAlumnoCurso", conexion)
                    comando.Parameters.AddWithValue("@CodEnvio", codEnvio)
                    comando.Parameters.AddWithValue("@IdAlumnoCurso", fila("IdAlumnoCurso"))
                    comando.ExecuteNonQuery()
                End Using
                enviados += 1
                lineas.Add(HttpUtility.HtmlEncode(nombre & ": enviado a " & direccion))
            Next

            context.Response.Write("<html><body><h1>Envío " & codEnvio & "</h1><p>Enviados " & enviados & " de " & destinatarios.Rows.Count &
                                   ".</p>" & If(lineas.Count = 0, "", "<ul><li>" & String.Join("</li><li>", lineas) & "</li></ul>") & "</body></html>")
        End Using
    End Sub

    Private Shared Function Consulta(ByVal conexion As SqlConnection, ByVal texto As String, ByVal parametro As String, ByVal valor As Object) As DataTable
        Using comando As New SqlCommand(texto, conexion)
            comando.Parameters.AddWithValue(parametro, valor)
            Dim tabla As New DataTable
            Using lector As SqlDataReader = comando.ExecuteReader()
                tabla.Load(lector)
            End Using
            Return tabla
        End Using
    End Function

End Class
