Imports System.CodeDom.Compiler
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Management
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Namespace Comun

    ''' <summary>
    ''' Llamadas al sistema operativo: carpetas, impresoras, archivos, ODBC, procesos y funciones de
    ''' user32/gdi32/shell32/tapi32.
    ''' </summary>
    Public Module WindowsAPI

#Region "Funciones del sistema"

        <DllImport("user32.dll")>
        Public Function SetWindowRgn(ByVal hWnd As IntPtr, ByVal hRgn As IntPtr, ByVal bRedraw As Boolean) As Integer
        End Function

        <DllImport("gdi32.dll")>
        Public Function CreateRoundRectRgn(ByVal nLeftRect As Integer, ByVal nTopRect As Integer, ByVal nRightRect As Integer, ByVal nBottomRect As Integer, ByVal nWidthEllipse As Integer, ByVal nHeightEllipse As Integer) As IntPtr
        End Function

        <DllImport("user32.dll", CharSet:=CharSet.Auto)>
        Public Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        End Function

        <DllImport("user32.dll", CharSet:=CharSet.Auto)>
        Public Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer
        End Function

        <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)>
        Public Function SendMessageLong(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        End Function

        ''' <summary>
        ''' Pide al programa de marcación telefónica que llame al número. Devuelve 0 si se aceptó la
        ''' petición o un código de error TAPI negativo.
        ''' </summary>
        <DllImport("tapi32.dll", EntryPoint:="tapiRequestMakeCall", CharSet:=CharSet.Ansi)>
        Public Function RealizarLlamada(ByVal numero As String, ByVal aplicacion As String, ByVal destinatario As String, ByVal comentario As String) As Integer
        End Function

        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
        Private Structure SHFILEINFO
            Public hIcon As IntPtr
            Public iIcon As Integer
            Public dwAttributes As Integer
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)>
            Public szDisplayName As String
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)>
            Public szTypeName As String
        End Structure

        Private Const SHGFI_ICON As Integer = &H100
        Private Const SHGFI_USEFILEATTRIBUTES As Integer = &H10
        Private Const FILE_ATTRIBUTE_NORMAL As Integer = &H80

        <DllImport("shell32.dll", CharSet:=CharSet.Auto)>
        Private Function SHGetFileInfo(ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
        End Function

        <DllImport("user32.dll")>
        Private Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
        End Function

#End Region

#Region "Carpetas"

        ''' <summary>
        ''' Carpeta temporal del programa (sin separador final). Se crea si no existe. El formulario
        ''' principal la vacía al cerrarse.
        ''' </summary>
        Public Function CogerCarpetaTemporalGalvara() As String
            Dim ruta As String = Path.Combine(Path.GetTempPath(), "Galvara")

            If Not Directory.Exists(ruta) Then Directory.CreateDirectory(ruta)

            Return ruta
        End Function

        ''' <summary>
        ''' Carpeta de archivos de programa del equipo (sin separador final).
        ''' </summary>
        Public Function CogerRutaArchivosPrograma() As String
            Return Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        End Function

#End Region

#Region "Impresoras"

        ''' <summary>
        ''' Nombre de la impresora predeterminada del equipo.
        ''' </summary>
        Public Function CogerImpresoraPorDefecto() As String
            Return New PrinterSettings().PrinterName
        End Function

        ''' <summary>
        ''' Nombre de la primera impresora instalada cuyo nombre contiene el texto indicado, o
        ''' String.Empty si no hay ninguna.
        ''' </summary>
        Public Function BuscarNombreImpresora(ByVal texto As String) As String
            For Each nombreImpresora As String In PrinterSettings.InstalledPrinters
                If nombreImpresora.ToUpper.Contains(texto.ToUpper) Then Return nombreImpresora
            Next

            Return String.Empty
        End Function

#End Region

#Region "Archivos"

        ''' <summary>
        ''' Indica si otro proceso tiene abierto el archivo (no se puede abrir en exclusiva).
        ''' </summary>
        Public Function ArchivoEnUso(ByVal ruta As String) As Boolean
            Try
                Using fs As New FileStream(ruta, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                End Using
                Return False
            Catch ex As IOException
                Return True
            Catch ex As UnauthorizedAccessException
                Return True
            End Try
        End Function

        ''' <summary>
        ''' Icono que el sistema asocia al tipo del archivo: indice 0 el grande, 1 el pequeño.
        ''' </summary>
        Public Function ObtenerIconoArchivo(ByVal nombreArchivo As String, ByVal indice As Integer) As Image
            Dim info As New SHFILEINFO
            Dim flags As Integer = SHGFI_ICON Or SHGFI_USEFILEATTRIBUTES Or If(indice = 0, 0, 1)

            Try
                SHGetFileInfo(nombreArchivo, FILE_ATTRIBUTE_NORMAL, info, Marshal.SizeOf(info), flags)
            Catch ex As DllNotFoundException
                ' No shell32 (Mono outside Windows): the file is shown without its icon.
                Return Nothing
            End Try
            If info.hIcon = IntPtr.Zero Then Return Nothing

            Try
                Return Icon.FromHandle(info.hIcon).ToBitmap()
            Finally
                DestroyIcon(info.hIcon)
            End Try
        End Function

#End Region

#Region "ODBC"

        ''' <summary>
        ''' Crea (o vuelve a crear) el origen de datos ODBC de usuario con el servidor y la base de
        ''' datos indicados. Devuelve False si no se pudo escribir en el registro.
        ''' </summary>
        Public Function CrearODBCUsuario(ByVal nombre As String, ByVal servidor As String, ByVal baseDatos As String) As Boolean
            Return CrearODBC(Registry.CurrentUser, "SOFTWARE\ODBC\ODBC.INI", nombre, servidor, baseDatos)
        End Function

        ''' <summary>
        ''' Crea (o vuelve a crear) el origen de datos ODBC de sistema.
        ''' </summary>
        Public Function CrearODBCSistema(ByVal nombre As String, ByVal servidor As String, ByVal baseDatos As String) As Boolean
            Return CrearODBC(Registry.LocalMachine, "SOFTWARE\ODBC\ODBC.INI", nombre, servidor, baseDatos)
        End Function

        ''' <summary>
        ''' Crea (o vuelve a crear) el origen de datos ODBC de sistema para los programas de 32 bits
        ''' de un equipo de 64 bits.
        ''' </summary>
        Public Function CrearODBCSistemaPorRegistro32Bits(ByVal nombre As String, ByVal servidor As String, ByVal baseDatos As String) As Boolean
            Return CrearODBC(Registry.LocalMachine, "SOFTWARE\Wow6432Node\ODBC\ODBC.INI", nombre, servidor, baseDatos)
        End Function

        Private Function CrearODBC(ByVal raiz As RegistryKey, ByVal rutaOdbcIni As String, ByVal nombre As String, ByVal servidor As String, ByVal baseDatos As String) As Boolean
            Try
                Using claveOrigen As RegistryKey = raiz.CreateSubKey(rutaOdbcIni & "\" & nombre)
                    claveOrigen.SetValue("Driver", Path.Combine(Environment.SystemDirectory, "SQLSRV32.dll"))
                    claveOrigen.SetValue("Server", servidor)
                    claveOrigen.SetValue("Database", baseDatos)
                    claveOrigen.SetValue("LastUser", Environment.UserName)
                End Using

                Using claveOrigenes As RegistryKey = raiz.CreateSubKey(rutaOdbcIni & "\ODBC Data Sources")
                    claveOrigenes.SetValue(nombre, "SQL Server")
                End Using

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#Region "Procesos"

        ''' <summary>
        ''' Prepara el inicio de un proceso que abre un documento con el programa asociado a su tipo.
        ''' Fuera de Windows ese programa es el del escritorio (xdg-open), al que Mono no llega a pasar
        ''' el documento: se le pasa aquí, con su ruta escrita con las barras del sistema. En Windows,
        ''' con un verbo (imprimir) o si no es un archivo existente, el inicio queda como está.
        ''' </summary>
        Public Sub PrepararAperturaConProgramaAsociado(ByVal inicio As ProcessStartInfo)
            If Environment.OSVersion.Platform <> PlatformID.Unix OrElse Not inicio.UseShellExecute OrElse Not String.IsNullOrEmpty(inicio.Verb) OrElse Not File.Exists(inicio.FileName) Then Exit Sub

            inicio.Arguments = """" & inicio.FileName.Replace("\"c, Path.DirectorySeparatorChar) & """"
            inicio.FileName = "xdg-open"
        End Sub

        ''' <summary>
        ''' Indica si el proceso pertenece al usuario actual (consulta WMI del propietario).
        ''' </summary>
        Public Function IsCurrentUserProcessWMI(ByVal proceso As Process) As Boolean
            Using buscador As New ManagementObjectSearcher("SELECT * FROM Win32_Process WHERE ProcessId = " & proceso.Id)
                For Each objeto As ManagementObject In buscador.Get()
                    Dim propietario() As String = New String() {String.Empty, String.Empty}

                    If CInt(objeto.InvokeMethod("GetOwner", propietario)) = 0 Then
                        Return String.Equals(propietario(0), Environment.UserName, StringComparison.OrdinalIgnoreCase)
                    End If
                Next
            End Using

            Return False
        End Function

        ''' <summary>
        ''' Si el programa no se ejecuta como administrador, lo vuelve a arrancar pidiendo los
        ''' permisos ("runas") y cierra esta instancia.
        ''' </summary>
        Public Sub ComprobarPermisosAdministradorYReiniciarSiNecesario()
            Dim principal As New System.Security.Principal.WindowsPrincipal(System.Security.Principal.WindowsIdentity.GetCurrent())

            If Not principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator) Then
                Dim pro As New Process()

                pro.StartInfo.FileName = GLOBAL_Ruta & "\" & GLOBAL_EnsambladoEntrada & ".exe"
                pro.StartInfo.Verb = "runas"
                pro.Start()

                Application.Exit()
            End If
        End Sub

#End Region

#Region "Reflexión y compilación"

        ''' <summary>
        ''' Busca en el ensamblado la clase cuyo nombre termina en nombreClase y crea una instancia con
        ''' los argumentos indicados (Nothing: constructor sin argumentos). Si la clase no se puede
        ''' instanciar (por ejemplo, un módulo), devuelve sólo el tipo.
        ''' </summary>
        Public Sub CogerObjetosParaInvocacion(ByRef [assembly] As System.Reflection.Assembly, ByRef instance As Object, ByRef tipo As System.Type, ByVal nombreClase As String, ByVal argumentos() As Object)
            If nombreClase.Contains(".") Then
                nombreClase = nombreClase.Substring(nombreClase.IndexOf("."c) + 1, nombreClase.Length - (nombreClase.IndexOf("."c) + 1))
            End If
            For Each tp As System.Type In [assembly].GetTypes()
                If tp.IsClass Then
                    If tp.FullName.EndsWith("." & nombreClase) OrElse tp.FullName.EndsWith("+" & nombreClase) Then
                        Try
                            instance = Activator.CreateInstance(tp, argumentos)
                        Catch
                        End Try
                        tipo = tp
                        Exit For
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Compila en memoria el código fuente en Visual Basic con las referencias indicadas
        ''' (separadas por ";") y devuelve el ensamblado. Lanza una excepción con los errores de
        ''' compilación si los hay.
        ''' </summary>
        Public Function CompilarCodigoFuente(ByVal referencias As String, ByVal codigoFuente As String) As System.Reflection.Assembly
            Dim proveedor As New Microsoft.VisualBasic.VBCodeProvider
            Dim parametros As New CompilerParameters
            Dim resultados As CompilerResults
            Dim mensaje As String = String.Empty

            For Each referencia As String In referencias.Split(";"c)
                If referencia.Trim <> String.Empty Then parametros.ReferencedAssemblies.Add(referencia.Trim)
            Next

            parametros.TempFiles = New TempFileCollection(CogerCarpetaTemporalGalvara())
            parametros.GenerateExecutable = False
            parametros.GenerateInMemory = True

            resultados = proveedor.CompileAssemblyFromSource(parametros, codigoFuente)

            If resultados.Errors.HasErrors Then
                For Each errorCompilacion As CompilerError In resultados.Errors
                    If Not errorCompilacion.IsWarning Then mensaje &= String.Format("{0}: {1}", errorCompilacion.ErrorNumber, errorCompilacion.ErrorText) & vbCrLf
                Next
                Throw New Exception("Hay errores de compilación en el código fuente:" & vbCrLf & mensaje)
            End If

            Return resultados.CompiledAssembly
        End Function

#End Region

    End Module

End Namespace
