' Holds SQL Server credentials for a full and a limited login, plus server, optional failover
' server, database and an async flag, and turns them into a connection string stored on a template
' SqlConnection. Credentials and server values must be set before a Configurar call, because the
' string is built only at that moment and later property changes do not rewrite it. The short
' Configurar overloads all funnel into the three-argument one, reusing the BaseDatos left by an
' earlier call. ConfigurarLocalDB instead drives the sqllocaldb tool and switches to Windows
' authentication, and CogeConexion hands out fresh connections that copy whatever string was built
' last.
Option Explicit On
Imports System.Data.SqlClient

Namespace Comun
Public Class Conexion

    Public Shared TiempoEspera As Integer = 0

    ''' <summary>
    ''' Implements the shared connection interface for SQL Server; ServidorAlternativo and Asincrono
    ''' exist only on this class, so code holding the interface type cannot set them.
    ''' </summary>
    Public Class ConexionSQL
        Implements IConexionGalvara

        ''' <summary>
        ''' Template connection: only its ConnectionString is used here, written by Configurar or
        ''' ConfigurarLocalDB and copied by CogeConexion; this class never opens it.
        ''' </summary>
        Private myConexionBase As SqlConnection
        Private sContrasena As String
        Private sContrasenaLimitado As String
        Private sUsuario As String
        Private sUsuarioLimitado As String
        Private sServidor As String
        Private sServidorAlternativo As String
        Private sBaseDatos As String
        Private bAsincrono As Boolean

        Public Property ConexionBase() As SqlConnection
            Get
                Return Me.myConexionBase
            End Get
            Set(ByVal Value As SqlConnection)
                Me.myConexionBase = Value
            End Set
        End Property
        Public Property Contrasena() As String Implements IConexionGalvara.Contrasena
            Get
                Return Me.sContrasena
            End Get
            Set(ByVal Value As String)
                Me.sContrasena = Value
            End Set
        End Property
        Public Property ContrasenaLimitado() As String Implements IConexionGalvara.ContrasenaLimitado
            Get
                Return Me.sContrasenaLimitado
            End Get
            Set(ByVal Value As String)
                Me.sContrasenaLimitado = Value
            End Set
        End Property
        Public Property Usuario() As String Implements IConexionGalvara.Usuario
            Get
                Return Me.sUsuario
            End Get
            Set(ByVal Value As String)
                Me.sUsuario = Value
            End Set
        End Property
        Public Property UsuarioLimitado() As String Implements IConexionGalvara.UsuarioLimitado
            Get
                Return Me.sUsuarioLimitado
            End Get
            Set(ByVal Value As String)
                Me.sUsuarioLimitado = Value
            End Set
        End Property
        Public Property Servidor() As String Implements IConexionGalvara.Servidor
            Get
                Return Me.sServidor
            End Get
            Set(ByVal Value As String)
                Me.sServidor = Value
            End Set
        End Property
        Public Property ServidorAlternativo() As String
            Get
                Return Me.sServidorAlternativo
            End Get
            Set(ByVal Value As String)
                Me.sServidorAlternativo = Value
            End Set
        End Property
        Public Property BaseDatos() As String Implements IConexionGalvara.BaseDatos
            Get
                Return Me.sBaseDatos
            End Get
            Set(ByVal Value As String)
                Me.sBaseDatos = Value
            End Set
        End Property
        Public Property Asincrono() As Boolean
            Get
                Return Me.bAsincrono
            End Get
            Set(ByVal Value As Boolean)
                Me.bAsincrono = Value
            End Set
        End Property

        ''' <summary>
        ''' Creates the template connection up front so that Configurar can assign ConnectionString
        ''' without a null check.
        ''' </summary>
        Public Sub New()
            Me.ConexionBase = New SqlConnection
        End Sub

        ''' <summary>
        ''' Builds a SQL-authentication string, e.g. user u, password p, server SRV1, database
        ''' Ventas, no alternate, not async gives user id=u;data source='SRV1';initial
        ''' catalog='Ventas';password=p. The shorter overloads call this through Me, so an override
        ''' changes them too.
        ''' </summary>
        Public Overridable Sub Configurar(ByVal servidor As String, ByVal baseDatos As String, ByVal usarUsuarioLimitado As Boolean) Implements IConexionGalvara.Configurar
            Dim sCadenaConexion As New System.Text.StringBuilder
            Dim sUsuario As String = String.Empty
            Dim sClave As String = String.Empty

            ' The limited pair is used only when asked for; either pair is read from the fields as
            ' they stand at this call.
            If usarUsuarioLimitado = True Then
                sUsuario = Me.sUsuarioLimitado
                sClave = Me.sContrasenaLimitado
            Else
                sUsuario = Me.sUsuario
                sClave = Me.sContrasena
            End If

            sCadenaConexion.Append("user id=")
            sCadenaConexion.Append(sUsuario)
            sCadenaConexion.Append(";data source='")
            sCadenaConexion.Append(servidor)
            sCadenaConexion.Append("'")
            ' In VB a Nothing string compares equal to String.Empty, so an unset alternate server
            ' also skips the failover partner clause.
            If Me.sServidorAlternativo <> String.Empty Then
                sCadenaConexion.Append(";failover partner='")
                sCadenaConexion.Append(Me.sServidorAlternativo)
                sCadenaConexion.Append("'")
            End If
            sCadenaConexion.Append(";initial catalog='")
            sCadenaConexion.Append(baseDatos)
            sCadenaConexion.Append("';password=")
            sCadenaConexion.Append(sClave)
            If Me.bAsincrono = True Then
                sCadenaConexion.Append(";asynchronous processing=true")
            End If

            ' Stored after the string is built so the one- and two-argument overloads, which pass
            ' Me.BaseDatos, reuse this database next time.
            Me.sServidor = servidor
            Me.sBaseDatos = baseDatos
            Me.ConexionBase.ConnectionString = sCadenaConexion.ToString
        End Sub

        ''' <summary>
        ''' Uses the database remembered from the last configuration or set through BaseDatos; if
        ''' none was set, an empty catalog goes into the string.
        ''' </summary>
        Public Sub Configurar(ByVal servidor As String) Implements IConexionGalvara.Configurar
            Me.Configurar(servidor, Me.BaseDatos, False)
        End Sub

        Public Sub Configurar(ByVal servidor As String, ByVal usarUsuarioLimitado As Boolean) Implements IConexionGalvara.Configurar
            Me.Configurar(servidor, Me.BaseDatos, usarUsuarioLimitado)
        End Sub

        Public Sub Configurar(ByVal servidor As String, ByVal baseDatos As String) Implements IConexionGalvara.Configurar
            Me.Configurar(servidor, baseDatos, False)
        End Sub

        ''' <summary>
        ''' Starts the v11.0 LocalDB instance, asks it for its pipe name and, if found, points the
        ''' template connection at that pipe with Windows authentication. The servidor argument is
        ''' only stored in Servidor, never put into the string.
        ''' </summary>
        Public Sub ConfigurarLocalDB(servidor As String)
            Dim salida As String
            Dim pos As Integer

            Dim DtsServidor As New System.Data.DataTable

            Dim proceso As Diagnostics.Process
            Dim sr As System.IO.StreamReader
            Dim ps As New System.Diagnostics.ProcessStartInfo("sqllocaldb.exe", "start v11.0")
            ps.UseShellExecute = False
            ps.ErrorDialog = False
            ps.CreateNoWindow = True
            'El standardoutput para capturar la salida
            ps.RedirectStandardOutput = True
            ' Waits for the start command to finish so the instance is running before info is
            ' queried.
            proceso = Process.Start(ps)
            proceso.WaitForExit()
            proceso.Dispose()

            ps = New System.Diagnostics.ProcessStartInfo("sqllocaldb.exe", "info v11.0")
            ps.UseShellExecute = False
            ps.ErrorDialog = False
            ps.CreateNoWindow = True
            'El standardoutput para capturar la salida
            ps.RedirectStandardOutput = True
            proceso = Process.Start(ps)
            'Obtenemos el streamreader
            sr = proceso.StandardOutput
            salida = sr.ReadToEnd
            sr.Close()
            proceso.Dispose()
            'Llenamos la información del servidor
            pos = InStr(salida, "Nombre de canalización de instancia:")
            If pos > 0 And Len(Trim(Mid(salida, pos + Len("Nombre de canalización de instancia:")))) > 0 Then
                ' Everything after the label is used as the server; the database file is C:\ plus
                ' BaseDatos plus .mdf, so BaseDatos must be set first, e.g. Ventas gives
                ' C:\Ventas.mdf.
                Me.ConexionBase.ConnectionString = "Server=" & Mid(salida, pos + Len("Nombre de canalización de instancia:")) & ";Integrated Security=true;" & "AttachDbFileName=" & "C:\" & Me.BaseDatos & ".mdf;"
                Me.sServidor = servidor
            End If
        End Sub
        ''' <summary>
        ''' Returns a new, unopened connection with only the string copied, so each caller gets its
        ''' own object to open and dispose while the template stays untouched.
        ''' </summary>
        Public Overridable Function CogeConexion() As SqlConnection Implements IConexionGalvara.CogeConexion
            Dim Conexion As SqlConnection = New SqlConnection()
            Conexion.ConnectionString = Me.ConexionBase.ConnectionString
            Return Conexion
        End Function

        ''' <summary>
        ''' Appends the default SQL Server port when no port is given: SRV1 becomes SRV1, 1433,
        ''' while SRV1,1500 is returned as is.
        ''' </summary>
        Public Function CogerServidor() As String

            If Me.Servidor.Contains(",") Then
                Return Me.Servidor

            Else
                Return Me.Servidor + ", 1433"
            End If
        End Function

    End Class

    ''' <summary>
    ''' Contract for configurable connections: credentials, server and database, the four Configurar
    ''' forms and a factory for new connections.
    ''' </summary>
    Public Interface IConexionGalvara

#Region " Propiedades "

        Property Contrasena() As String
        Property ContrasenaLimitado() As String

        Property Usuario() As String
        Property UsuarioLimitado() As String

        Property Servidor() As String
        Property BaseDatos() As String

#End Region

#Region " Métodos "

        Sub Configurar(ByVal sServidor As String)
        Sub Configurar(ByVal sServidor As String, ByVal bUsuarioLimitado As Boolean)
        Sub Configurar(ByVal sServidor As String, ByVal sBaseDatos As String)
        Sub Configurar(ByVal sServidor As String, ByVal sBaseDatos As String, ByVal bUsuarioLimitado As Boolean)

        Function CogeConexion() As SqlConnection

#End Region

    End Interface

End Class

End Namespace
