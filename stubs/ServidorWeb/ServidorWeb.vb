' Stand-in for Debian's xsp4, whose build does not start under this Mono: it serves the .asmx
' stand-ins of one folder on 127.0.0.1 through ASP.NET's own runtime (System.Web.Hosting).
' Use: ServidorWeb.exe <folder> <port>. The folder's bin/ holds the service and this program.
Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Web
Imports System.Web.Hosting

Module Programa

    Sub Main(ByVal args As String())
        Dim raiz As String = Path.GetFullPath(args(0))
        Dim anfitrion As Anfitrion = CType(ApplicationHost.CreateApplicationHost(GetType(Anfitrion), "/", raiz), Anfitrion)
        Dim oyente As New HttpListener
        oyente.Prefixes.Add("http://127.0.0.1:" & args(1) & "/")
        oyente.Start()
        Console.WriteLine("Sirviendo " & raiz & " en el puerto " & args(1))
        Do
            Dim contexto As HttpListenerContext = oyente.GetContext()
            ThreadPool.QueueUserWorkItem(Sub() Atender(anfitrion, contexto))
        Loop
    End Sub

    Private Sub Atender(ByVal anfitrion As Anfitrion, ByVal contexto As HttpListenerContext)
        Try
            Dim cuerpo As New MemoryStream
            contexto.Request.InputStream.CopyTo(cuerpo)
            Dim cabeceras As New List(Of String)
            For Each nombre As String In contexto.Request.Headers.AllKeys
                cabeceras.Add(nombre) : cabeceras.Add(contexto.Request.Headers(nombre))
            Next
            Dim respuesta As Respuesta = anfitrion.Procesar(contexto.Request.HttpMethod, contexto.Request.Url.AbsolutePath.TrimStart("/"c),
                                                            contexto.Request.Url.Query.TrimStart("?"c), cabeceras.ToArray(), cuerpo.ToArray())
            contexto.Response.StatusCode = respuesta.Estado
            For i As Integer = 0 To respuesta.Cabeceras.Count - 1 Step 2
                If String.Equals(respuesta.Cabeceras(i), "Content-Length", StringComparison.OrdinalIgnoreCase) Then Continue For
                contexto.Response.Headers.Add(respuesta.Cabeceras(i), respuesta.Cabeceras(i + 1))
            Next
            contexto.Response.OutputStream.Write(respuesta.Cuerpo, 0, respuesta.Cuerpo.Length)
        Catch ex As Exception
            Console.Error.WriteLine(ex)
            contexto.Response.StatusCode = 500
        End Try
        contexto.Response.Close()
    End Sub

End Module

<Serializable()> _
Public Class Respuesta
    Public Estado As Integer = 200
    Public Cabeceras As New List(Of String)
    Public Cuerpo As Byte()
End Class

''' <summary>
''' Lives in the web application's domain and runs each request through HttpRuntime.
''' </summary>
Public Class Anfitrion
    Inherits MarshalByRefObject

    Public Function Procesar(ByVal verbo As String, ByVal pagina As String, ByVal consulta As String, ByVal cabeceras As String(), ByVal cuerpo As Byte()) As Respuesta
        Dim peticion As New Peticion(verbo, pagina, consulta, cabeceras, cuerpo)
        HttpRuntime.ProcessRequest(peticion)
        ' The reply is built whole in memory and handed back only after EndOfRequest or 60
        ' seconds, whichever comes first, whereas xsp4 writes output to the connection as the page
        ' produces it.
        peticion.Terminado.WaitOne(60000)
        peticion.Respuesta.Cuerpo = peticion.Salida.ToArray()
        Return peticion.Respuesta
    End Function

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

End Class

Public Class Peticion
    Inherits SimpleWorkerRequest

    Private ReadOnly sVerbo As String
    Private ReadOnly myCabeceras As String()
    Private ReadOnly myCuerpo As Byte()
    Public ReadOnly Salida As New MemoryStream
    Public ReadOnly Respuesta As New Respuesta
    Public ReadOnly Terminado As New ManualResetEvent(False)

    Public Sub New(ByVal verbo As String, ByVal pagina As String, ByVal consulta As String, ByVal cabeceras As String(), ByVal cuerpo As Byte())
        MyBase.New(pagina, consulta, TextWriter.Null)
        sVerbo = verbo : myCabeceras = cabeceras : myCuerpo = cuerpo
    End Sub

    Public Overrides Function GetHttpVerbName() As String
        Return sVerbo
    End Function

    Public Overrides Function GetKnownRequestHeader(ByVal index As Integer) As String
        Return GetUnknownRequestHeader(GetKnownRequestHeaderName(index))
    End Function

    Public Overrides Function GetUnknownRequestHeader(ByVal name As String) As String
        For i As Integer = 0 To myCabeceras.Length - 1 Step 2
            If String.Equals(myCabeceras(i), name, StringComparison.OrdinalIgnoreCase) Then Return myCabeceras(i + 1)
        Next
        Return Nothing
    End Function

    Public Overrides Function GetUnknownRequestHeaders() As String()()
        Dim lista As New List(Of String())
        For i As Integer = 0 To myCabeceras.Length - 1 Step 2
            If GetKnownRequestHeaderIndex(myCabeceras(i)) < 0 Then lista.Add(New String() {myCabeceras(i), myCabeceras(i + 1)})
        Next
        Return lista.ToArray()
    End Function

    Public Overrides Function GetPreloadedEntityBody() As Byte()
        Return myCuerpo
    End Function

    Public Overrides Function IsEntireEntityBodyIsPreloaded() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The status description is dropped, so HttpListener sends its own reason phrase for the code.
    ''' </summary>
    Public Overrides Sub SendStatus(ByVal statusCode As Integer, ByVal statusDescription As String)
        Respuesta.Estado = statusCode
    End Sub

    Public Overrides Sub SendKnownResponseHeader(ByVal index As Integer, ByVal value As String)
        SendUnknownResponseHeader(GetKnownResponseHeaderName(index), value)
    End Sub

    Public Overrides Sub SendUnknownResponseHeader(ByVal name As String, ByVal value As String)
        Respuesta.Cabeceras.Add(name) : Respuesta.Cabeceras.Add(value)
    End Sub

    Public Overrides Sub SendResponseFromMemory(ByVal data As Byte(), ByVal length As Integer)
        Salida.Write(data, 0, length)
    End Sub

    Public Overrides Sub EndOfRequest()
        Terminado.Set()
    End Sub

End Class
