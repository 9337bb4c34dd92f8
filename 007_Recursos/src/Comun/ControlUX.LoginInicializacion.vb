' Base login form whose Load handler runs a fixed startup sequence. It sets the application path,
' rounds the window on Windows, loads the configuration DataSet, applies language and load-test
' settings, shows the background image, configures the database connection and finally checks for
' updates. Empty overridable hooks sit between these steps so derived login forms can add their
' own global setup before or after the connection. The steps share state through GLOBAL_ variables
' and through the configuration DataSet, which is passed ByRef and written back with
' Configuracion.Guardar. The control references exposed as properties must be assigned before Load
' runs.
Namespace Comun

    Partial Public Class ControlUX

        ''' <summary>
        ''' Formulario padre de login.
        ''' </summary>
        Partial Public Class GalvaraFormLogin
            Inherits GalvaraForm

#Region "Declaraciones"

            ''' <summary>
            ''' When True, Load calls CargarImagenFondo and attaches the background menu handler; it
            ''' is Protected so a derived form can change it before Load.
            ''' </summary>
            Protected bUsarConfiguracionParaCargarImagenFondo As Boolean = True
            Private bActivarControlAcceso As Boolean
            ''' <summary>
            ''' When True and no debugger is attached, InicializarConexion ignores the stored
            ''' connection list and uses GLOBAL_NombreServidorForzado.
            ''' </summary>
            Private bIgnorarConfigurarConexion As Boolean = False
            ''' <summary>
            ''' Only controls whether CargarImagenFondo shows the missing-background message.
            ''' </summary>
            Private bMostrarAdvertencias As Boolean = True
            ''' <summary>
            ''' CargarImagenFondo writes its Image inside a Try, so if this is Nothing the failure
            ''' is caught and treated as a missing background.
            ''' </summary>
            Private myPictureBoxFondo As PictureBox
            Private myTextBoxUsuario As TextBox
            Private myTextBoxContrasena As TextBox
            ''' <summary>
            ''' WithEvents means that assigning another button through the property moves any
            ''' Handles bindings for this field to the new button.
            ''' </summary>
            Private WithEvents myBotonAceptar As Button
            Private WithEvents myBotonCancelar As Button
            Private WithEvents myBotonConfigurarConexion As Button
            ''' <summary>
            ''' Its Click handler is attached only once, during Load, and only when this is already
            ''' set and configuration-based background loading is on; assigning it later attaches
            ''' nothing.
            ''' </summary>
            Protected WithEvents myMenuCambiarImagenFondo As ToolStripMenuItem
            ''' <summary>
            ''' Created with the form; its text is set at the end of Load by
            ''' ActualizarTextoToolTipDatosConexion.
            ''' </summary>
            Private WithEvents myToolTipDatosConexion As New ToolTip

#Region "Propiedades"

            <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Varios (otros)"), _
            System.ComponentModel.DefaultValue(True), System.ComponentModel.Description("Obtiene o establece si se usará la configuración de la aplicación para cargar la imagen de fondo del login.")> _
            Public Property UsarConfiguracionParaCargarImagenFondo() As Boolean
                Get
                    UsarConfiguracionParaCargarImagenFondo = bUsarConfiguracionParaCargarImagenFondo
                End Get
                Set(ByVal value As Boolean)
                    bUsarConfiguracionParaCargarImagenFondo = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene o establece si se registrará la entrada de los usuarios en la aplicación.
            ''' </summary>
            <System.ComponentModel.Description("Obtiene o establece si se registrará la entrada de los usuarios en la aplicación. Necesita tener habilitada la seguridad unificada."), _
            System.ComponentModel.Category("Varios (otros)"), System.ComponentModel.DefaultValue(False), _
            System.ComponentModel.Browsable(True)> _
            Public Property ActivarControlAcceso() As Boolean
                Get
                    ActivarControlAcceso = bActivarControlAcceso
                End Get
                Set(ByVal value As Boolean)
                    bActivarControlAcceso = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene o establece si se permitirá modificar el servidor.
            ''' </summary>
            <System.ComponentModel.Browsable(True), _
            System.ComponentModel.Category("Varios (otros)"), _
            System.ComponentModel.Description("Obtiene o establece si se le permitirá al usuario configurar la conexión. Si no se le permite, se ignorará el servidor especificado en el archivo de configuración y se utilizará la variable GLOBAL_NombreServidorForzado."), _
            System.ComponentModel.DefaultValue(False)> _
            Public Property IgnorarConfigurarConexion() As Boolean
                Get
                    IgnorarConfigurarConexion = bIgnorarConfigurarConexion
                End Get
                Set(ByVal value As Boolean)
                    bIgnorarConfigurarConexion = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene o establece el control de imagen para el fondo.
            ''' </summary>
            <System.ComponentModel.Browsable(True), _
            System.ComponentModel.Category("Varios (controles)"), _
            System.ComponentModel.Description("Obtiene o establece el control de imagen para el fondo.")> _
            Public Property PictureBoxFondo() As PictureBox
                Get
                    PictureBoxFondo = myPictureBoxFondo
                End Get
                Set(ByVal value As PictureBox)
                    myPictureBoxFondo = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene o establece el TextBox de usuario.
            ''' </summary>
            <System.ComponentModel.Browsable(True), _
            System.ComponentModel.Category("Varios (controles)"), _
            System.ComponentModel.Description("Obtiene o establece el TextBox de usuario.")> _
            Public Property TextBoxUsuario() As TextBox
                Get
                    TextBoxUsuario = myTextBoxUsuario
                End Get
                Set(ByVal value As TextBox)
                    myTextBoxUsuario = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene o establece el TextBox de contraseña.
            ''' </summary>
            <System.ComponentModel.Browsable(True), _
            System.ComponentModel.Category("Varios (controles)"), _
            System.ComponentModel.Description("Obtiene o establece el TextBox de contraseña.")> _
            Public Property TextBoxContrasena() As TextBox
                Get
                    TextBoxContrasena = myTextBoxContrasena
                End Get
                Set(ByVal value As TextBox)
                    myTextBoxContrasena = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene o establece el botón de aceptar.
            ''' </summary>
            <System.ComponentModel.Browsable(True), _
            System.ComponentModel.Category("Varios (controles)"), _
            System.ComponentModel.Description("Obtiene o establece el botón de aceptar.")> _
            Public Property BotonAceptar() As Button
                Get
                    BotonAceptar = myBotonAceptar
                End Get
                Set(ByVal value As Button)
                    myBotonAceptar = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene o establece el botón de cancelar.
            ''' </summary>
            <System.ComponentModel.Browsable(True), _
            System.ComponentModel.Category("Varios (controles)"), _
            System.ComponentModel.Description("Obtiene o establece el botón de cancelar.")> _
            Public Property BotonCancelar() As Button
                Get
                    BotonCancelar = myBotonCancelar
                End Get
                Set(ByVal value As Button)
                    myBotonCancelar = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene o establece el botón de configurar conexión.
            ''' </summary>
            <System.ComponentModel.Browsable(True), _
            System.ComponentModel.Category("Varios (controles)"), _
            System.ComponentModel.Description("Obtiene o establece el botón de configurar conexión.")> _
            Public Property BotonConfigurarConexion() As Button
                Get
                    BotonConfigurarConexion = myBotonConfigurarConexion
                End Get
                Set(ByVal value As Button)
                    myBotonConfigurarConexion = value
                End Set
            End Property


            ''' <summary>
            ''' Obtiene o establece el menú para cambiar la imagen de fondo. No es necesario establecerlo si no se va a utilizar la función de cambiar la imagen de fondo.
            ''' </summary>
            <System.ComponentModel.Browsable(True), _
            System.ComponentModel.Category("Varios (controles)"), _
            System.ComponentModel.Description("Obtiene o establece el menú para cambiar la imagen de fondo.")> _
            Public Property MenuCambiarImagenFondo() As ToolStripMenuItem
                Get
                    MenuCambiarImagenFondo = myMenuCambiarImagenFondo
                End Get
                Set(ByVal value As ToolStripMenuItem)
                    myMenuCambiarImagenFondo = value
                End Set
            End Property

            ''' <summary>
            ''' Hidden from the designer; set it to False in code to suppress the warning when no
            ''' background image can be loaded.
            ''' </summary>
            <System.ComponentModel.Browsable(False)> _
            Public Property MostrarAdvertencias() As Boolean
                Get
                    MostrarAdvertencias = bMostrarAdvertencias
                End Get
                Set(ByVal value As Boolean)
                    bMostrarAdvertencias = value
                End Set
            End Property

#End Region

#End Region

#Region "Manejadores de eventos"

            ''' <summary>
            ''' It only creates and disposes one CrystalReportDinamico1, and any exception is
            ''' discarded, so callers never see a failure from it.
            ''' </summary>
            Public Sub PreCargarCrystalReports()
                Try

                    Dim reporte As New CrystalReportDinamico1
                    reporte.Dispose()
                    reporte = Nothing

                Catch ex As Exception

                End Try

            End Sub

            ''' <summary>
            ''' The order of the calls matters: GLOBAL_Ruta is set first because ComprobarAcceso
            ''' builds the updater paths from it, and the connection must be configured before
            ''' InicializarVariablesGlobalesConConexion runs.
            ''' </summary>
            Protected Overridable Sub GalvaraFormLogin_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
                Try
                    InicializarVariablesGlobalesInterno()
                    ' At design time only the internal globals are set, so the designer never
                    ' reads configuration or opens a connection.
                    If Not GLOBAL_TiempoDiseno Then
                        Cursor = Cursors.AppStarting

                        ' Clips the window to a rectangle with corners rounded by a 30-pixel
                        ' ellipse. user32/gdi32 only exist on Windows.
                        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                            ' The region uses the form size at Load time, so a later resize does
                            ' not reshape the clip.
                            SetWindowRgn(Me.Handle, CreateRoundRectRgn(0, 0, Me.Size.Width, Me.Size.Height, 30, 30), True)
                        End If

                        ' This hook runs before the configuration is read, so overrides cannot
                        ' depend on the language or connection settings.
                        InicializarVariablesGlobales()
                        Dim myDataSet As DataSet = Configuracion.Cargar()

                        If GLOBAL_PermitirEscogerIdiomas Then
                            ' Each setting is a table whose first row holds the value; a table
                            ' that is present but has no rows makes Rows(0) throw, the outer Catch
                            ' logs it, and every later startup step is skipped.
                            If myDataSet.Tables.Contains("IdiomaActual") Then
                                GLOBAL_IdiomaActual = myDataSet.Tables("IdiomaActual").Rows(0)("Valor")
                            Else
                                GLOBAL_IdiomaActual = GLOBAL_IdiomaNeutro
                            End If

                            ' This runs after GLOBAL_IdiomaActual is set so that the refresh uses
                            ' the language just chosen.
                            ControlUX.ActualizaIdiomaAplicacion()
                        End If

                        If myDataSet.Tables.Contains("PruebasDeCarga") Then
                            ' Only a stored value that converts to 1 turns load testing on; for
                            ' example "0" or "2" leave it False.
                            GLOBAL_PruebasDeCarga = IIf(CInt(Datos.IsNullOrNothing(myDataSet.Tables("PruebasDeCarga").Rows(0)("Valor"), 0)) = 1, True, False)
                        End If

                        If Me.bUsarConfiguracionParaCargarImagenFondo Then
                            ' This may add or rewrite the RutaFondoLogin table and save the
                            ' configuration.
                            CargarImagenFondo(myDataSet)
                            If Me.myMenuCambiarImagenFondo IsNot Nothing Then
                                AddHandler Me.myMenuCambiarImagenFondo.Click, AddressOf Me.myMenuCambiarImagenFondo_Click
                            End If
                        End If

                        If GLOBAL_TipoAccesoDatosFormulario = TipoAccesoDatosFormulario.Directo Then
                            InicializarVariablesGlobalesConexionLimitada()
                            ' The configuration is loaded again so that InicializarConexion reads
                            ' what is stored at this point, including anything CargarImagenFondo
                            ' saved, rather than the earlier in-memory copy.
                            myDataSet = Configuracion.Cargar
                            ' Passing True requests the limited connection in direct-access mode.
                            InicializarConexion(myDataSet, True)
                        End If

                        ' This hook runs whatever the access type, even when no connection was
                        ' configured above.
                        Call InicializarVariablesGlobalesConConexion()

                        ' If a mandatory update is found this starts the update loader and calls
                        ' Application.Exit, which returns here, so the tooltip update still runs
                        ' before the message loop ends.
                        ComprobarAcceso()

                        ActualizarTextoToolTipDatosConexion()

                        Cursor = Cursors.Default
                    End If

                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try
            End Sub

#End Region

#Region "Inicializaciones"

            ''' <summary>
            ''' Inicializa las variables globales internas del framework de recursos. Esta función no se debe sobrecargar.
            ''' </summary>
            Public Overridable Sub InicializarVariablesGlobalesInterno()
                ' This is the folder of the running executable, and ComprobarAcceso uses it to
                ' locate the updater files.
                GLOBAL_Ruta = My.Application.Info.DirectoryPath
            End Sub

            ''' <summary>
            ''' Inicializa las variables globales antes de la conexión con la BBDD. Esta función es usada por ERP.
            ''' </summary>
            Public Overridable Sub InicializarVariablesGlobales()

            End Sub

            ''' <summary>
            ''' Inicializa las variables globales de conexión limitada con el servidor.
            ''' </summary>
            Public Overridable Sub InicializarVariablesGlobalesConexionLimitada()

            End Sub

            ''' <summary>
            ''' Inicializa las variables globales de conexión definitiva con el servidor.
            ''' </summary>
            Public Overridable Sub InicializarVariablesGlobalesConexionFinal()

            End Sub

            ''' <summary>
            ''' Carga las variables globales después de la conexión con la BBDD. Esta función es usada por ERP.
            ''' </summary>
            Public Overridable Sub InicializarVariablesGlobalesConConexion()

            End Sub

            ''' <summary>
            ''' Carga la imagen de fondo.
            ''' </summary>
            Public Overridable Sub CargarImagenFondo(ByRef dataSetConfiguracion As System.Data.DataSet)
                ' This stays empty when the stored path is missing and contains no backslash, so
                ' FileExists fails later and the warning is shown.
                Dim sNombreFondo As String = String.Empty
                Dim sRutaArchivoActual As String = String.Empty
                Dim sNombreArchivoActual As String = String.Empty
                Dim bFondoExiste As Boolean
                Dim iBarra As Integer

                ' There are three cases: the stored path exists and is used unchanged; the stored
                ' path is missing and is rebuilt under the application folder; or no setting
                ' exists and the default image path is created and saved.
                If dataSetConfiguracion.Tables.Contains("RutaFondoLogin") Then
                    sRutaArchivoActual = dataSetConfiguracion.Tables("RutaFondoLogin").Rows(0)("Valor")
                    If My.Computer.FileSystem.FileExists(sRutaArchivoActual) Then
                        sNombreFondo = sRutaArchivoActual
                    Else
                        If sRutaArchivoActual.Contains("\") Then
                            iBarra = sRutaArchivoActual.LastIndexOf("\")
                            ' The Substring starts at the last backslash, so the separator is
                            ' kept; for "C:\Old\playa.jpg", iBarra is 6 and the result is
                            ' "\playa.jpg".
                            sNombreArchivoActual = sRutaArchivoActual.Substring(iBarra, sRutaArchivoActual.Length - iBarra)
                            ' TrimEnd strips trailing separators from both the application folder
                            ' and the subfolder, so "Fondos\" in GLOBAL_CarpetaFondosLogin becomes
                            ' "Fondos"; an empty folder setting falls back to "Logins".
                            sNombreFondo = My.Application.Info.DirectoryPath.TrimEnd("\") & "\" & _
                                           CStr(IIf(GLOBAL_CarpetaFondosLogin = String.Empty, "Logins", GLOBAL_CarpetaFondosLogin)).TrimEnd("\") & "\" & _
                                           sNombreArchivoActual
                            ' The rebuilt path is saved even if that file does not exist either,
                            ' so the next run starts from the rebuilt path.
                            dataSetConfiguracion.Tables("RutaFondoLogin").Rows(0)("Valor") = sNombreFondo
                            Configuracion.Guardar(dataSetConfiguracion)
                        End If
                    End If
                Else
                    ' With no setting, the path points to GLOBAL_FondoLoginPorDefecto in the same
                    ' backgrounds folder.
                    sNombreFondo = My.Application.Info.DirectoryPath.TrimEnd("\") & "\" & _
                                   CStr(IIf(GLOBAL_CarpetaFondosLogin = String.Empty, "Logins", GLOBAL_CarpetaFondosLogin)).TrimEnd("\") & "\" & _
                                   GLOBAL_FondoLoginPorDefecto
                    ' A one-column string table with a single row is created and saved, so on the
                    ' next run the first case applies.
                    dataSetConfiguracion.Tables.Add("RutaFondoLogin")
                    dataSetConfiguracion.Tables("RutaFondoLogin").Columns.Add("Valor", GetType(String))
                    Dim dataRowNuevaFila As DataRow = dataSetConfiguracion.Tables("RutaFondoLogin").NewRow
                    dataRowNuevaFila("Valor") = sNombreFondo
                    dataSetConfiguracion.Tables("RutaFondoLogin").Rows.Add(dataRowNuevaFila)
                    Configuracion.Guardar(dataSetConfiguracion)
                End If

                Try
                    If My.Computer.FileSystem.FileExists(sNombreFondo) Then
                        ' Backslashes are converted to the platform separator before loading;
                        ' Image.FromFile keeps the file open for as long as the image is in use.
                        Me.myPictureBoxFondo.Image = Image.FromFile(sNombreFondo.Replace("\"c, IO.Path.DirectorySeparatorChar))
                        bFondoExiste = True
                    End If

                Catch ex As Exception

                End Try

                ' This message appears for any failure above, whether the file is missing or
                ' unreadable or the picture box is unset.
                If Not bFondoExiste AndAlso Me.bMostrarAdvertencias Then
                    MsgBox("No se ha encontrado el fondo del formulario de login.", MsgBoxStyle.Information, "Atención")
                End If

            End Sub

            ''' <summary>
            ''' Inicializa la conexión con la BBDD.
            ''' </summary>
            Public Overridable Sub InicializarConexion(ByRef dataSetConfiguracion As System.Data.DataSet, ByVal bLimitada As Boolean)
                Dim oServidor As String

                ' With a debugger attached, the stored connection is used even when
                ' IgnorarConfigurarConexion is set.
                If Not Me.bIgnorarConfigurarConexion OrElse Debugger.IsAttached Then
                    ' BaseDatos is optional, but ConexionActual and Conexion must exist and hold
                    ' rows; otherwise the exception reaches the caller.
                    If dataSetConfiguracion.Tables.Contains("BaseDatos") Then GLOBAL_Conexion.BaseDatos = dataSetConfiguracion.Tables("BaseDatos").Rows(0)("Valor")
                    Dim iIdConexionActual As Integer = CInt(dataSetConfiguracion.Tables("ConexionActual").Rows(0)("Id"))
                    ' The first row whose Id matches ConexionActual wins; if none matches, no
                    ' server is configured at all.
                    For Each dataRowFila As DataRow In dataSetConfiguracion.Tables("Conexion").Rows
                        If CInt(dataRowFila("Id")) = iIdConexionActual Then
                            oServidor = dataRowFila("Valor")
                            ' The comparison ignores case, so "LocalDB" also takes the LocalDB
                            ' branch, which does not receive bLimitada.
                            If Not LCase(oServidor) = "localdb" Then
                                GLOBAL_Conexion.Configurar(oServidor, bLimitada)
                            Else
                                GLOBAL_Conexion.ConfigurarLocalDB(oServidor)
                            End If
                            Exit For
                        End If
                    Next
                Else
                    ' The forced server follows the same LocalDB rule as the stored one.
                    If Not LCase(GLOBAL_NombreServidorForzado) = "localdb" Then
                        GLOBAL_Conexion.Configurar(GLOBAL_NombreServidorForzado, bLimitada)
                    Else
                        GLOBAL_Conexion.ConfigurarLocalDB(GLOBAL_NombreServidorForzado)
                    End If

                End If
            End Sub

            ''' <summary>
            ''' Comprueba los accesos a la aplicación.
            ''' </summary>
            Public Overridable Sub ComprobarAcceso()
                ' Under a debugger the update check is skipped entirely and only the AccesoDirecto
                ' hook runs.
                If Debugger.IsAttached Then
                    AccesoDirecto()
                Else
                    Select Case CompruebaModulos()
                        Case Actualizacion.NecesitaActualizar.Si
                            MsgBox("Se ha detectado de que existen actualizaciones obligatorias para la aplicación, es recomendable que se actualice.", MsgBoxStyle.Information, "Atención")
                            Dim procesoLlamadaActualizador As Process
                            Dim sRutaArchivoEjecutable As String = String.Empty
                            Dim bNeesarioActualizador As Boolean
                            Dim bTienePermisosAdministrador As Boolean
                            ' A write test decides elevation: a 128-byte temp file is created and
                            ' deleted one folder above GLOBAL_Ruta, and if any step fails,
                            ' bTienePermisosAdministrador becomes True and the updater processes
                            ' are started with the "runas" verb.
                            If GLOBAL_ExigirPrivilegiosAdministrador Then

                                Try
                                    'Para que el actualizador se pueda ejecutar no debo tener permisos de administrador, y como sólo quiero que tenga estos permisos para las actualizaciones, compruebo si tengo permisos de escritura en la carpeta un nivel superior a la de la aplicación
                                    Try
                                        ' GetParent returns Nothing for a root folder, so FullName
                                        ' throws and the test falls back to GLOBAL_Ruta itself.
                                        sRutaArchivoEjecutable = IO.Directory.GetParent(GLOBAL_Ruta).FullName
                                    Catch ex As Exception
                                        sRutaArchivoEjecutable = GLOBAL_Ruta
                                    End Try

                                    Dim fichero As IO.FileStream = IO.File.Create(sRutaArchivoEjecutable & "\temporal.temp")
                                    fichero.SetLength(128)
                                    fichero.Close()
                                    fichero = Nothing
                                    My.Computer.FileSystem.DeleteFile(sRutaArchivoEjecutable & "\temporal.temp")

                                Catch ex As Exception
                                    bTienePermisosAdministrador = True

                                End Try

                            End If

                            If GLOBAL_ComprobarInstalacionActualizador Then
                                Dim miVersion As FileVersionInfo

                                ' The updater is reinstalled when its executable is missing from
                                ' the folder returned by CogerRutaArchivosPrograma.
                                If Not My.Computer.FileSystem.FileExists(CogerRutaArchivosPrograma() & "\Galvara Software\Actualizador\" & "Actualizacion.exe") Then
                                    bNeesarioActualizador = True
                                Else
                                    miVersion = FileVersionInfo.GetVersionInfo(CogerRutaArchivosPrograma() & "\Galvara Software\Actualizador\" & "Actualizacion.exe")
                                    ' Only the major file version is compared; for example, an
                                    ' installed 3.x with GLOBAL_VersionInstaladorActualizador = 4
                                    ' triggers a reinstall, but 4.x does not.
                                    If miVersion.FileMajorPart < GLOBAL_VersionInstaladorActualizador Then
                                        bNeesarioActualizador = True
                                    End If

                                End If

                                If bNeesarioActualizador Then
                                    procesoLlamadaActualizador = New Process()
                                    ' For version 4 this runs
                                    ' "Actualizacion\Actualizador4_0_Redist.exe" under
                                    ' GLOBAL_Ruta, and it is waited on so the installer finishes
                                    ' before the loader starts.
                                    procesoLlamadaActualizador.StartInfo.FileName = GLOBAL_Ruta & "\Actualizacion\" & "Actualizador" & GLOBAL_VersionInstaladorActualizador & "_0_Redist.exe"
                                    If bTienePermisosAdministrador Then procesoLlamadaActualizador.StartInfo.Verb = "runas"
                                    procesoLlamadaActualizador.Start()
                                    procesoLlamadaActualizador.WaitForExit()
                                End If

                            End If

                            procesoLlamadaActualizador = New Process()
                            ' The loader is started with "/m" and is not waited on; the
                            ' application then exits so the loader can work on its files.
                            procesoLlamadaActualizador.StartInfo.FileName = GLOBAL_Ruta & "\LoaderActualizacion.exe"
                            procesoLlamadaActualizador.StartInfo.Arguments = "/m"
                            If bTienePermisosAdministrador Then procesoLlamadaActualizador.StartInfo.Verb = "runas"

                            procesoLlamadaActualizador.Start()

                            Application.Exit()

                        Case Actualizacion.NecesitaActualizar.NoObligatorio
                            ' Optional updates only set a flag, and startup continues normally.
                            GLOBAL_ExistenActualizacionesOpcionales = True

                        Case Actualizacion.NecesitaActualizar.ComprobacionFallida
                            ' A failed check only sets a flag; any other result leaves everything
                            ' unchanged.
                            GLOBAL_ComprobacionActualizacionesFallida = True

                    End Select

                End If

            End Sub

            ''' <summary>
            ''' Método sólo para debug que se ejecuta cuando se está en modo debug.
            ''' </summary>
            Public Overridable Sub AccesoDirecto()

            End Sub

#End Region

        End Class

    End Class

End Namespace
