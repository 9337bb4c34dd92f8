Option Strict On
Option Explicit On

Imports System.ComponentModel


Namespace Comun
    ''' <summary>
    ''' Launches older companion applications, and forms inside them, as separate processes. The
    ''' shared path fields are filled per application by EstableceRutas and read under bloqueoRutas.
    ''' Before each launch, ComprobarConexionAplicacionCompatibilidad can recreate an ODBC data
    ''' source from the current connection.
    ''' </summary>
    Public Class Compatibilidad

#Region "Tipos"

        ''' <summary>
        ''' Applications whose location EstableceRutas knows; each member has its own case there.
        ''' </summary>
        Public Enum Aplicacion
            Telrivel
            Proyectos
            ExportacionWeb
            BasicPyme
            Calvatec
            Calrania
            CalraniaInstalaciones
            TelnoTorNet
            Solvetec
            TelrivelEnGForma
        End Enum

        ''' <summary>
        ''' Programs located under the program files folder by CogeRutaAplicacionExterna, without
        ''' any check that the file exists.
        ''' </summary>
        Public Enum AplicacionExterna
            Encuestas
            Tareas
        End Enum

        ''' <summary>
        ''' Result of CompruebaDisponibilidadAplicacion; CogeRuta maps Normal to RutaNormal and
        ''' Debug to RutaDebug.
        ''' </summary>
        Public Enum DisponibilidadAplicacion
            NoDisponible
            Normal
            Alternativa
            Debug
        End Enum

        ''' <summary>
        ''' Chooses which kind of ODBC data source ComprobarConexionAplicacionCompatibilidad
        ''' creates.
        ''' </summary>
        Public Enum ConexionODBCProgramaAntiguo
            OdbcDeUsuario
            OdbcDeSistema
            OdbcDeSistema32
        End Enum

#End Region

#Region "Variables_Publicas_Compartidas"

        ''' <summary>
        ''' Paths of the last application passed to EstableceRutas. They are overwritten on every
        ''' call, so read them only while holding bloqueoRutas, right after setting them.
        ''' </summary>
        Public Shared RutaNormal As String
        Public Shared RutaAlternativa As String
        Public Shared RutaDebug As String

        ''' <summary>
        ''' Read only when ForzarConexionAplicacionCompatibilidad is True, together with NombreODBC
        ''' as the data source name.
        ''' </summary>
        Public Shared TipoConexionOdbc As ConexionODBCProgramaAntiguo = ConexionODBCProgramaAntiguo.OdbcDeUsuario
        Public Shared ForzarConexionAplicacionCompatibilidad As Boolean

        Public Shared NombreODBC As String

        ''' <summary>
        ''' Guards the three path fields. The same thread can re-enter a Monitor lock, so CogeRuta,
        ''' CompruebaDisponibilidadAplicacion and EstableceRutas can nest it without blocking
        ''' themselves.
        ''' </summary>
        Private Shared ReadOnly bloqueoRutas As New Object()

#End Region

        ''' <summary>
        ''' Fills RutaNormal, RutaAlternativa and RutaDebug for one application. Most normal paths
        ''' hang off Declaraciones.GLOBAL_Ruta, so that global must be set first; BasicPyme is
        ''' looked up under the program files folder instead. Only the first three applications get
        ''' a relative alternative path, and the rest get an empty one. A value outside the enum
        ''' leaves the previous paths in place.
        ''' </summary>
        Public Shared Sub EstableceRutas(aplicacionElegida As Aplicacion)
            SyncLock bloqueoRutas
            Select Case aplicacionElegida
                Case Aplicacion.Telrivel
                    RutaNormal = Declaraciones.GLOBAL_Ruta & "\Telrivel Captación\femxaca.exe"
                    RutaAlternativa = "\Telrivel Captacion\femxaca.exe"
                    RutaDebug = "\\10.0.0.58\Proyectos informatica DS\Telrivel\TelrivelGestion\Release\Telrivel Captación\femxaca.exe"
                Case Aplicacion.Proyectos
                    RutaNormal = Declaraciones.GLOBAL_Ruta & "\Telrivel Captación\gestionproyectos.exe"
                    RutaAlternativa = "\Telrivel Captacion\gestionproyectos.exe"
                    RutaDebug = "\\10.0.0.58\Proyectos informatica DS\Telrivel\TelrivelGestion\Release\Telrivel Captación\gestionproyectos.exe"
                Case Aplicacion.ExportacionWeb
                    RutaNormal = Declaraciones.GLOBAL_Ruta & "\Telrivel Captación\ExportaWeb.exe"
                    RutaAlternativa = "\Telrivel Captacion\ExportaWeb.exe"
                    RutaDebug = "\\servidor.example\proyectos informatica\Femxacaptacion\ExportaWeb.exe"
                Case Aplicacion.BasicPyme
                    RutaNormal = WindowsAPI.CogerRutaArchivosPrograma & "\Galvara Ingeniería Avanzada S.L\BasicPyme\Version Antigua\BasicPyme.exe"
                    RutaAlternativa = String.Empty
                    RutaDebug = "\\servidor.example\proyectos informatica\GesEmp\Codigo\BasicPyme.exe"
                Case Aplicacion.Calvatec
                    RutaNormal = Declaraciones.GLOBAL_Ruta & "\Version Antigua\Calvatec.exe"
                    RutaAlternativa = String.Empty
                    RutaDebug = "\\servidor.example\proyectos informatica\Calvatec\calvatec viejo\codigo\Calvatec.exe"
                Case Aplicacion.Calrania
                    RutaNormal = Declaraciones.GLOBAL_Ruta & "\Version Antigua\ERP.exe"
                    RutaAlternativa = String.Empty
                    RutaDebug = "\\servidor.example\proyectos informatica\CalraniaNet\Codigo\CalraniaNet\bin\Release\Version Antigua\ERP.exe"
                Case Aplicacion.CalraniaInstalaciones
                    RutaNormal = Declaraciones.GLOBAL_Ruta & "\Version Antigua\CalraniaInstalaciones.exe"
                    RutaAlternativa = String.Empty
                    RutaDebug = "\\servidor.example\proyectos informatica\CalraniaNet\Codigo\CalraniaNet\bin\Release\Version Antigua\CalraniaInstalaciones.exe"
                Case Aplicacion.TelnoTorNet
                    RutaNormal = Declaraciones.GLOBAL_Ruta & "\Version Antigua\TelnoTor.exe"
                    RutaAlternativa = String.Empty
                    RutaDebug = "\\servidor.example\proyectos informatica\TelnoTorNet\Codigo\TelnoTorNet\bin\Release\Version Antigua\TelnoTor.exe"
                Case Aplicacion.Solvetec
                    RutaNormal = Declaraciones.GLOBAL_Ruta & "\Version Antigua\Solvetec.exe"
                    RutaAlternativa = String.Empty
                    RutaDebug = "\\servidor.example\proyectos informatica\Solvetec\Codigo\SolvetecNet\bin\Release\Version Antigua\Solvetec.exe"
                Case Aplicacion.TelrivelEnGForma
                    RutaNormal = Declaraciones.GLOBAL_Ruta & "\TelrivelEnGForma\TelrivelEnGForma.exe"
                    RutaAlternativa = String.Empty
                    RutaDebug = "\\servidor.example\proyectos informatica\Telrivel\TelrivelEnGForma\Releasea\TelrivelEnGForma.exe"
            End Select
            End SyncLock
        End Sub

        ''' <summary>
        ''' Sets the paths and tests them inside one lock, so another thread cannot replace
        ''' RutaNormal between the two steps. The normal path wins when both exist, and
        ''' RutaAlternativa is not tested.
        ''' </summary>
        Public Shared Function CompruebaDisponibilidadAplicacion(aplicacionElegida As Aplicacion) As DisponibilidadAplicacion
            SyncLock bloqueoRutas
                EstableceRutas(aplicacionElegida)

                If My.Computer.FileSystem.FileExists(RutaNormal) Then
                    Return DisponibilidadAplicacion.Normal
                ElseIf My.Computer.FileSystem.FileExists(RutaDebug) Then
                    Return DisponibilidadAplicacion.Debug
                Else
                    Return DisponibilidadAplicacion.NoDisponible
                End If
            End SyncLock

        End Function

        ''' <summary>
        ''' Devuelve la ruta donde se encuentra la aplicación indicada.
        ''' </summary>
        ''' <returns>Devuelve nothing si la aplicación no está disponible o la ruta para cargarla en caso de que lo esté.</returns>
        Public Shared Function CogeRuta(aplicacionCompatibilidad As Aplicacion) As String
            Dim disponibilidad As DisponibilidadAplicacion
            Dim ruta As String = String.Empty

            ' The lock is held across both the check and the read of RutaNormal or RutaDebug. The
            ' returned path therefore belongs to the requested application even while other
            ' threads resolve a different one.
            SyncLock bloqueoRutas
            'Comprobamos qué rutas están disponibles
            disponibilidad = CompruebaDisponibilidadAplicacion(aplicacionCompatibilidad)

            Select Case disponibilidad
                Case DisponibilidadAplicacion.NoDisponible
                    'No se puede acceder a la aplicación
                    ruta = Nothing
                Case DisponibilidadAplicacion.Normal
                    'Todo correcto, devolvemos la ruta por defecto
                    ruta = RutaNormal
                Case DisponibilidadAplicacion.Debug
                    ruta = RutaDebug
            End Select
            End SyncLock

            Return ruta

        End Function

        ''' <summary>
        ''' Builds the path from the program files folder without checking that the file exists; a
        ''' value outside the enum returns String.Empty.
        ''' </summary>
        Public Shared Function CogeRutaAplicacionExterna(aplicacionCompatibilidad As AplicacionExterna) As String
            Dim ruta As String = String.Empty
            Select Case aplicacionCompatibilidad
                Case AplicacionExterna.Encuestas
                    ruta = WindowsAPI.CogerRutaArchivosPrograma & "\Telrivel Captación\encuestas.exe"
                Case AplicacionExterna.Tareas
                    ruta = WindowsAPI.CogerRutaArchivosPrograma & "\Telrivel Captación\Tareas.exe"
            End Select

            Return ruta
        End Function

        ''' <summary>
        ''' Each MuestraFormulario overload follows the same steps. It builds a CallFormHelper with
        ''' the application, the form name and up to three optional values, then refreshes the ODBC
        ''' source if forced. Finally it starts the helper's background launch and returns without
        ''' waiting for the process.
        ''' </summary>
        Public Shared Function MuestraFormulario(aplicacionElegida As Aplicacion, nombreFormulario As String) As Boolean
            Dim ayudante As New CallFormHelper(aplicacionElegida, nombreFormulario)

            ComprobarConexionAplicacionCompatibilidad()

            ayudante.Ejecuta()
        End Function

        ''' <summary>
        ''' Hands the helper back through ayudante so the caller can handle its ProcesoCerrado
        ''' event.
        ''' </summary>
        Public Shared Function MuestraFormulario(aplicacionElegida As Aplicacion, nombreFormulario As String, ByRef ayudante As CallFormHelper) As Boolean
            ayudante = New CallFormHelper(aplicacionElegida, nombreFormulario)

            ComprobarConexionAplicacionCompatibilidad()

            ayudante.Ejecuta()
        End Function

        ''' <summary>
        ''' rutaDirecta replaces the lookup by application, so the given executable is started even
        ''' when CogeRuta would find nothing.
        ''' </summary>
        Public Shared Function MuestraFormulario(aplicacionElegida As Aplicacion, rutaDirecta As String, nombreFormulario As String) As Boolean
            Dim ayudante As New CallFormHelper(aplicacionElegida, nombreFormulario)

            ComprobarConexionAplicacionCompatibilidad()

            ayudante.RutaDirecta = rutaDirecta
            ayudante.Ejecuta()
        End Function

        Public Shared Function MuestraFormulario(aplicacionElegida As Aplicacion, rutaDirecta As String, nombreFormulario As String, ByRef ayudante As CallFormHelper) As Boolean
            ayudante = New CallFormHelper(aplicacionElegida, nombreFormulario)

            ComprobarConexionAplicacionCompatibilidad()

            ayudante.RutaDirecta = rutaDirecta
            ayudante.Ejecuta()
        End Function

        ''' <summary>
        ''' The optional object is turned into text with CStr and placed after /o in the command
        ''' line; a second and third value go after /z and /y.
        ''' </summary>
        Public Shared Function MuestraFormulario(aplicacionElegida As Aplicacion, nombreFormulario As String, parametroOpcional As Object) As Boolean
            Dim ayudante As New CallFormHelper(aplicacionElegida, nombreFormulario, CStr(parametroOpcional))

            ComprobarConexionAplicacionCompatibilidad()

            ayudante.Ejecuta()
        End Function

        Public Shared Function MuestraFormulario(aplicacionElegida As Aplicacion, nombreFormulario As String, ByRef ayudante As CallFormHelper, parametroOpcional As Object) As Boolean
            ayudante = New CallFormHelper(aplicacionElegida, nombreFormulario, CStr(parametroOpcional))

            ComprobarConexionAplicacionCompatibilidad()

            ayudante.Ejecuta()
        End Function

        Public Shared Function MuestraFormulario(aplicacionElegida As Aplicacion, nombreFormulario As String, ByRef ayudante As CallFormHelper, parametroOpcional As Object, parametroOpcional2 As Object) As Boolean
            ayudante = New CallFormHelper(aplicacionElegida, nombreFormulario, CStr(parametroOpcional), CStr(parametroOpcional2))

            ComprobarConexionAplicacionCompatibilidad()

            ayudante.Ejecuta()
        End Function

        Public Shared Function MuestraFormulario(aplicacionElegida As Aplicacion, nombreFormulario As String, ByRef ayudante As CallFormHelper, parametroOpcional As Object, parametroOpcional2 As Object, parametroOpcional3 As Object) As Boolean
            ayudante = New CallFormHelper(aplicacionElegida, nombreFormulario, CStr(parametroOpcional), CStr(parametroOpcional2), CStr(parametroOpcional3))

            ComprobarConexionAplicacionCompatibilidad()

            ayudante.Ejecuta()
        End Function

        Public Shared Function MuestraFormulario(aplicacionElegida As Aplicacion, nombreFormulario As String, parametroOpcional As Object, parametroOpcional2 As Object) As Boolean
            Dim ayudante As New CallFormHelper(aplicacionElegida, nombreFormulario, CStr(parametroOpcional), CStr(parametroOpcional2))

            ComprobarConexionAplicacionCompatibilidad()

            ayudante.Ejecuta()
        End Function

        ''' <summary>
        ''' Uses the caller's Process, or a new one when it is Nothing, with EnableRaisingEvents on.
        ''' The caller keeps a reference and can watch Exited, and the helper starts this same
        ''' object.
        ''' </summary>
        Public Shared Function MuestraFormulario(aplicacionElegida As Aplicacion, nombreFormulario As String, ByRef proceso As Process, parametroOpcional As Object, parametroOpcional2 As Object) As Boolean
            Dim ayudante As New CallFormHelper(aplicacionElegida, nombreFormulario, CStr(parametroOpcional), CStr(parametroOpcional2))

            ComprobarConexionAplicacionCompatibilidad()

            If proceso Is Nothing Then proceso = New Process()
            proceso.EnableRaisingEvents = True
            ayudante.Proceso = proceso
            ayudante.Ejecuta()
        End Function

        Public Shared Function MuestraFormulario(aplicacionElegida As Aplicacion, nombreFormulario As String, parametroOpcional As Object, parametroOpcional2 As Object, parametroOpcional3 As Object) As Boolean
            Dim ayudante As New CallFormHelper(aplicacionElegida, nombreFormulario, CStr(parametroOpcional), CStr(parametroOpcional2), CStr(parametroOpcional3))

            ComprobarConexionAplicacionCompatibilidad()

            ayudante.Ejecuta()
        End Function

        Public Shared Function MuestraFormulario(aplicacionElegida As Aplicacion, nombreFormulario As String, ByRef proceso As Process, parametroOpcional As Object, parametroOpcional2 As Object, parametroOpcional3 As Object) As Boolean
            Dim ayudante As New CallFormHelper(aplicacionElegida, nombreFormulario, CStr(parametroOpcional), CStr(parametroOpcional2), CStr(parametroOpcional3))

            ComprobarConexionAplicacionCompatibilidad()

            If proceso Is Nothing Then proceso = New Process()
            proceso.EnableRaisingEvents = True
            ayudante.Proceso = proceso
            ayudante.Ejecuta()
        End Function

        ''' <summary>
        ''' Starts the application found by CogeRuta with Shell in a normal, focused window; when no
        ''' path is available, a message is shown instead. The ODBC refresh comes before the launch,
        ''' so the new process sees the updated data source.
        ''' </summary>
        Public Shared Sub Ejecuta(aplicacionElegida As Aplicacion)
            'Cogemos la ruta
            Dim ruta As String = CogeRuta(aplicacionElegida)

            ComprobarConexionAplicacionCompatibilidad()

            'Comprobamos si está disponible
            If ruta Is Nothing Or ruta = String.Empty Then
                MsgBox("No se puede acceder a la aplicación.", MsgBoxStyle.Exclamation, "Error")
            Else
                Shell(ruta, AppWinStyle.NormalFocus)
            End If

        End Sub

        ''' <summary>
        ''' The external path is never checked for existence, so the message appears only for a
        ''' value outside the enum, which gives an empty path.
        ''' </summary>
        Public Shared Sub Ejecuta(aplicacionElegida As AplicacionExterna)
            'Cogemos la ruta
            Dim ruta As String = CogeRutaAplicacionExterna(aplicacionElegida)

            ComprobarConexionAplicacionCompatibilidad()

            'Comprobamos si está disponible
            If ruta Is Nothing Or ruta = String.Empty Then
                MsgBox("No se puede acceder a la aplicación.", MsgBoxStyle.Exclamation, "Error")
            Else
                Shell(ruta, AppWinStyle.NormalFocus)
            End If

        End Sub

        ''' <summary>
        ''' Appends parametros after a single space: a path C:\App\x.exe with "/a 1" runs
        ''' "C:\App\x.exe /a 1".
        ''' </summary>
        Public Shared Sub Ejecuta(aplicacionElegida As Aplicacion, parametros As String)
            'Cogemos la ruta
            Dim ruta As String = CogeRuta(aplicacionElegida)

            ComprobarConexionAplicacionCompatibilidad()

            'Comprobamos si está disponible
            If ruta Is Nothing Or ruta = String.Empty Then
                MsgBox("No se puede acceder a la aplicación.", MsgBoxStyle.Exclamation, "Error")
            Else
                Shell(ruta & " " & parametros, AppWinStyle.NormalFocus)
            End If

        End Sub

        Public Shared Sub Ejecuta(aplicacionElegida As AplicacionExterna, parametros As String)
            'Cogemos la ruta
            Dim ruta As String = CogeRutaAplicacionExterna(aplicacionElegida)

            ComprobarConexionAplicacionCompatibilidad()

            'Comprobamos si está disponible
            If ruta Is Nothing Or ruta = String.Empty Then
                MsgBox("No se puede acceder a la aplicación.", MsgBoxStyle.Exclamation, "Error")
            Else
                Shell(ruta & " " & parametros, AppWinStyle.NormalFocus)
            End If

        End Sub

        ''' <summary>
        ''' Si está marcada la opción de forzar la conexión a la base de datos para la próxima aplicación de compatibilidad, antes de llamar a la nueva aplicación creamos o volvemos a crear el ODBC con los datos de la conexión actualmente en usuario.
        ''' </summary>
        Public Shared Sub ComprobarConexionAplicacionCompatibilidad()
            ' Does nothing unless the flag is set. The administrator check runs before any data
            ' source is written. Every branch takes the server and database from
            ' Declaraciones.GLOBAL_Conexion, which must already be set.
            If ForzarConexionAplicacionCompatibilidad Then
                If Declaraciones.GLOBAL_ExigirPrivilegiosAdministrador Then WindowsAPI.ComprobarPermisosAdministradorYReiniciarSiNecesario()

                If TipoConexionOdbc = ConexionODBCProgramaAntiguo.OdbcDeUsuario Then
                    WindowsAPI.CrearODBCUsuario(NombreODBC, Declaraciones.GLOBAL_Conexion.Servidor, Declaraciones.GLOBAL_Conexion.BaseDatos)

                ElseIf TipoConexionOdbc = ConexionODBCProgramaAntiguo.OdbcDeSistema Then
                    WindowsAPI.CrearODBCSistema(NombreODBC, Declaraciones.GLOBAL_Conexion.Servidor, Declaraciones.GLOBAL_Conexion.BaseDatos)

                ElseIf TipoConexionOdbc = ConexionODBCProgramaAntiguo.OdbcDeSistema32 Then
                    WindowsAPI.CrearODBCSistemaPorRegistro32Bits(NombreODBC, Declaraciones.GLOBAL_Conexion.Servidor, Declaraciones.GLOBAL_Conexion.BaseDatos)

                End If
            End If
        End Sub

        ''' <summary>
        ''' Launches one legacy form in a companion executable on a background worker, and relays
        ''' the exit of that process as ProcesoCerrado. Settings come from the constructor and
        ''' properties before Ejecuta. The command line is built from them, plus the current user
        ''' and connection, when the work runs.
        ''' </summary>
        Public Class CallFormHelper
            Private iAplicacionTmp As Aplicacion
            Private sNombreFormularioTmp As String
            Private sRutaDirecta As String = String.Empty
            Private sParametroOpcional As String
            Private sParametroOpcional2 As String
            Private sParametroOpcional3 As String
            ''' <summary>
            ''' Declared WithEvents so that myProcess_Exited stays wired to whichever process is
            ''' assigned, including one given through Proceso.
            ''' </summary>
            Private WithEvents myProcess As Process
            Private WithEvents myBackgroundWorker As New BackgroundWorker
            Public Event ProcesoCerrado(sender As Object, e As EventArgs)

            Public Property Aplicacion As Aplicacion
                Get
                    Return iAplicacionTmp
                End Get
                Set(value As Aplicacion)
                    iAplicacionTmp = value
                End Set
            End Property

            Public Property NombreFormulario As String
                Get
                    Return sNombreFormularioTmp
                End Get
                Set(value As String)
                    sNombreFormularioTmp = value
                End Set
            End Property

            ''' <summary>
            ''' When not empty, this path is used as the executable instead of the one from
            ''' CogeRuta.
            ''' </summary>
            Public Property RutaDirecta As String
                Get
                    Return sRutaDirecta
                End Get
                Set(value As String)
                    sRutaDirecta = value
                End Set
            End Property

            Public Property ParametroOpcional As String
                Get
                    Return sParametroOpcional
                End Get
                Set(value As String)
                    sParametroOpcional = value
                End Set
            End Property

            Public Property ParametroOpcional2 As String
                Get
                    Return sParametroOpcional2
                End Get
                Set(value As String)
                    sParametroOpcional2 = value
                End Set
            End Property

            Public Property ParametroOpcional3 As String
                Get
                    Return sParametroOpcional3
                End Get
                Set(value As String)
                    sParametroOpcional3 = value
                End Set
            End Property

            ''' <summary>
            ''' Must be assigned before Ejecuta to take effect; otherwise DoWork creates its own
            ''' process.
            ''' </summary>
            Public Property Proceso As Process
                Get
                    Return myProcess
                End Get
                Set(value As Process)
                    myProcess = value
                End Set
            End Property

            Public Sub New(aplicacionLlamada As Aplicacion, nombreFormularioLlamado As String)
                myBackgroundWorker.WorkerSupportsCancellation = True

                iAplicacionTmp = aplicacionLlamada
                sNombreFormularioTmp = nombreFormularioLlamado
            End Sub

            Public Sub New(aplicacionLlamada As Aplicacion, nombreFormularioLlamado As String, parametroOpcionalExtra As String)
                myBackgroundWorker.WorkerSupportsCancellation = True

                iAplicacionTmp = aplicacionLlamada
                sNombreFormularioTmp = nombreFormularioLlamado
                sParametroOpcional = parametroOpcionalExtra
            End Sub

            Public Sub New(aplicacionLlamada As Aplicacion, nombreFormularioLlamado As String, parametroOpcionalExtra As String, parametroOpcionalExtra2 As String)
                myBackgroundWorker.WorkerSupportsCancellation = True

                iAplicacionTmp = aplicacionLlamada
                sNombreFormularioTmp = nombreFormularioLlamado
                sParametroOpcional = parametroOpcionalExtra
                sParametroOpcional2 = parametroOpcionalExtra2
            End Sub

            Public Sub New(aplicacionLlamada As Aplicacion, nombreFormularioLlamado As String, parametroOpcionalExtra As String, parametroOpcionalExtra2 As String, parametroOpcionalExtra3 As String)
                myBackgroundWorker.WorkerSupportsCancellation = True

                iAplicacionTmp = aplicacionLlamada
                sNombreFormularioTmp = nombreFormularioLlamado
                sParametroOpcional = parametroOpcionalExtra
                sParametroOpcional2 = parametroOpcionalExtra2
                sParametroOpcional3 = parametroOpcionalExtra3
            End Sub

            ''' <summary>
            ''' Runs DoWork on a thread pool thread and returns at once. BackgroundWorker throws
            ''' InvalidOperationException if this is called again while the previous run is still
            ''' busy.
            ''' </summary>
            Public Sub Ejecuta()
                myBackgroundWorker.RunWorkerAsync()
            End Sub

            Private Sub myBackgroundWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles myBackgroundWorker.DoWork
                Dim sApp As String = String.Empty
                Dim sServidor As String
                Dim sBaseDatos As String
                Dim sRutaAplicacion As String
                Dim sVersion As String = "6"
                Dim sId As String = "0"

                'Traspasamos la conexión de nuestra aplicación a la aplicación de compatibilidad
                sServidor = GLOBAL_Conexion.Servidor
                sBaseDatos = GLOBAL_Conexion.BaseDatos

                ' Maps the current application id to the short code placed after /a; an id with no
                ' case leaves the code empty, so "/a" is followed by nothing.
                Select Case Declaraciones.GLOBAL_IdAplicacion
                    Case 5
                        sApp = "fg" 'Telrivel Gestión
                    Case 3
                        sApp = "ipe" 'GalvaraPyme
                    Case 2
                        sApp = "bp" 'Basic Pyme
                    Case 14
                        sApp = "sppf" 'Solo PyMe
                    Case 15
                        sApp = "tr" 'Calvatec
                    Case 21
                        sApp = "ra" 'Calrania
                    Case 22
                        sApp = "ut" 'TelnoTor
                    Case 24
                        sApp = "solvetec" 'Solvetec
                    Case 31
                        sApp = "fi" 'Telrivel IN
                    Case 6
                        sApp = "fa" 'Asesoria
                    Case 33
                        sApp = "fs"
                End Select


                'Cogemos la ruta
                If String.IsNullOrEmpty(sRutaDirecta) Then
                    ' CogeRuta takes bloqueoRutas, so this lookup is serialized with any other
                    ' thread that is resolving paths.
                    sRutaAplicacion = CogeRuta(iAplicacionTmp)
                Else
                    sRutaAplicacion = sRutaDirecta
                End If
                'Comprobamos si está disponible
                If String.IsNullOrEmpty(sRutaAplicacion) Then
                    MsgBox("No se puede acceder al formulario, compruebe si se ha instalado correctamente la aplicación.", MsgBoxStyle.Exclamation, "Error")
                Else
                    If myProcess Is Nothing Then myProcess = New Process()
                    myProcess.EnableRaisingEvents = True
                    myProcess.StartInfo.FileName = sRutaAplicacion

                    ' Flags follow a fixed order. With code fg, form FrmCli, user 12, type 3,
                    ' first optional value A, the other two unset, server SRV and database BD, the
                    ' line is "/m 1 /a fg /f FrmCli /s 12 /t 3 /o A /z  /y  /ser SRV /bas BD". An
                    ' unset value leaves its flag with nothing after it.
                    myProcess.StartInfo.Arguments = "/m 1" & " " & "/a " & sApp & " " & "/f " & sNombreFormularioTmp & " " & "/s " & GLOBAL_IdUsuario & " " & "/t " & GLOBAL_IdTipoUsuario & " " & "/o " & sParametroOpcional & " " & "/z " & sParametroOpcional2 & " " & "/y " & sParametroOpcional3 & " " & "/ser " & sServidor & " " & "/bas " & sBaseDatos
                    myProcess.Start()
                End If
            End Sub

            ''' <summary>
            ''' Exited is raised because EnableRaisingEvents was set before Start; the sender passed
            ''' on is the process itself.
            ''' </summary>
            Private Sub myProcess_Exited(sender As Object, e As System.EventArgs) Handles myProcess.Exited
                RaiseEvent ProcesoCerrado(sender, e)
            End Sub

        End Class

    End Class

End Namespace
