' Stand-in for Microsoft SQL Server: a TDS listener on 127.0.0.1 that hands every request on to
' MariaDB through MySqlConnector. Arguments: [port (1433)] [MariaDB host (127.0.0.1)] [MariaDB port (3306)].
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Module Programa

    Public ServidorMariaDB As String = "127.0.0.1"
    Public PuertoMariaDB As Integer = 3306

    Public Sub Main(args As String())
        Dim puerto As Integer = 1433
        If args.Length > 0 Then puerto = CInt(args(0))
        If args.Length > 1 Then ServidorMariaDB = args(1)
        If args.Length > 2 Then PuertoMariaDB = CInt(args(2))

        Dim escucha As New TcpListener(IPAddress.Loopback, puerto)
        escucha.Start()
        Console.WriteLine("SqlServer stand-in listening on 127.0.0.1:" & puerto & " -> MariaDB " & ServidorMariaDB & ":" & PuertoMariaDB)
        Do
            Dim cliente As TcpClient = escucha.AcceptTcpClient()
            Dim hilo As New Thread(Sub() Call New Sesion(cliente).Atender())
            hilo.IsBackground = True
            hilo.Start()
        Loop
    End Sub

End Module
