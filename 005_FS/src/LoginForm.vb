' Configures a login form for one application by overriding hooks of a shared base login form. The
' overrides set application-wide globals, a limited connection and then final program credentials,
' and they pick the connection and main forms. Module loading fetches an XML module list from a
' distribution service on a BackgroundWorker. The caller polls a shared field until the worker
' fills it or a wait of about five seconds runs out. Security lookups go through a stored
' procedure.
#Region " Options "
Option Explicit On 
Option Strict On
#End Region

Imports Recursos.Comun
Imports Recursos.Comun.Conexion
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.ControlUX
Imports Recursos.Declaraciones
Imports Recursos.Comun.Cadenas
Imports FS.com.zalmevia.tecnodistribucion
Imports System.IO
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class LoginForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormLogin

#Region " Funciones "

    Public Overrides Sub InicializarVariablesGlobales()

        GLOBAL_ComprobarInstalacionActualizador = True
        GLOBAL_EstiloBarrasFormulario = EstiloBarrasFormulario.BotonesPequenos
        GLOBAL_FondoLoginPorDefecto = "LoginTelrivel.jpg"
        GLOBAL_FondoPantallaPorDefecto = "FondoTelrivel.jpg"
        GLOBAL_CarpetaFondosLogin = "Logins"
        GLOBAL_CarpetaFondosPantalla = "Fondos"
        GLOBAL_IdAplicacion = 33
        ' This distribution ID, not GLOBAL_IdAplicacion, is what myWorker_DoWork sends when it
        ' asks for the module list.
        GLOBAL_IdAplicacionDistribucion = 38
        GLOBAL_NombreAplicacion = "Telrivel Solicitantes"
        GLOBAL_NombreProcMenuGridInsert = "up_ConfiguracionGridsNet_Insert"
        GLOBAL_NombreProcMenuGridSelect = "up_ConfiguracionGridsNet_Select"
        GLOBAL_OpcionSeguridadFormulario = ComprobarSeguridadFormulario.Habilitado
        GLOBAL_TipoAccesoDatosFormulario = TipoAccesoDatosFormulario.Directo
        GLOBAL_TipoAyudaOnline = TipoAyudaOnline.Simple
        GLOBAL_VersionInstaladorActualizador = 31
        GLOBAL_MostrarContenedorHerramientas = True
        GLOBAL_OcultarBarraVentanasAbiertasCuandoEstaVacia = False
        GLOBAL_ArchivosModuloActivo = True
        GLOBAL_OdbcTemporalAplicacion = "TemporalTelrivelSolicitantes"

        GLOBAL_ExigirPrivilegiosAdministrador = True

        ' Any failure while loading configuration is logged and not rethrown, so the globals set
        ' above stay in place.
        Try
            Dim myDS_Configuracion As New DataSet
            myDS_Configuracion = Configuracion.Cargar

        Catch ex As Exception
            Log(ex, Me, False)

        End Try

    End Sub

    Public Overrides Sub InicializarVariablesGlobalesConexionLimitada()

        ' A fresh connection object replaces any earlier one, and the server comes from the
        ' forced-name globals. InicializarVariablesGlobalesConexionFinal later writes onto this
        ' same object, so it relies on this method having run first.
        GLOBAL_Conexion = New ConexionSQL
        GLOBAL_Conexion.Servidor = ""
        GLOBAL_NombreServidorForzado = "SQL.EMPRESA.EXAMPLE"
        GLOBAL_NombreServidorForzadoMostrar = "SQL.EMPRESA.EXAMPLE"

        GLOBAL_Conexion.BaseDatos = "forcem2001"

        GLOBAL_Conexion.UsuarioLimitado = "<USUARIO_LIMITADO>"
        GLOBAL_Conexion.ContrasenaLimitado = "<CONTRASENA_LIMITADO>"

    End Sub

    Public Overrides Sub InicializarVariablesGlobalesConexionFinal()

        'Usuario de programa con acceso normal.

        GLOBAL_Conexion.Usuario = "UsuarioPrograma"
        GLOBAL_Conexion.Contrasena = "<CONTRASENA_PROGRAMA>"

    End Sub

    Public Overrides Sub AccesoDirecto()

        ' The returned module table is not kept here. After loading, the login fields are
        ' prefilled with a fixed account.
        CargarModulos()
        
        uxtxtUsuario.Text() = "control"
        uxtxtContrasena.Text() = "<CONTRASENA_CONTROL>"

    End Sub

    ''' <summary>
    ''' The worker thread writes this field and CargarModulos reads it. A value that is not Nothing
    ''' is the only signal that the work is done.
    ''' </summary>
    Private myDataTable As DataTable
    Private WithEvents myWorker As BackgroundWorker

    Private iTiempo As Integer
    Public Overrides Function CargarModulos() As System.Data.DataTable

        ' The shared state is reset before each run, so a table left from an earlier call cannot
        ' end the wait at once.
        iTiempo = 0
        myDataTable = Nothing
        myWorker = New BackgroundWorker
        myWorker.RunWorkerAsync()

        While myDataTable Is Nothing

            ' The check passes once iTiempo reaches 5010, after about 501 sleeps of 10 ms. A
            ' worker that throws, or that finds no matching table, leaves the field Nothing, so
            ' the result is Nothing.
            If iTiempo > 5000 Then Return Nothing

            Threading.Thread.Sleep(10)
            iTiempo += 10

        End While

        Return myDataTable

    End Function

    Private Sub myWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles myWorker.DoWork

        Dim myDistribucionSrv As New DistribucionSrv
        Dim myDataSet As New DataSet

        myDistribucionSrv.Proxy = Nothing
        myDistribucionSrv.Timeout = 6000

        Dim myStringReader As StringReader

        Dim myString As String = myDistribucionSrv.CogeModulosPorIdAplicacion(GLOBAL_IdAplicacionDistribucion)

        myStringReader = New StringReader(myString)
        myDataSet.ReadXml(myStringReader)

        ' If the XML has no table with this name, the indexer gives Nothing, and CargarModulos
        ' waits until its timeout.
        myDataTable = myDataSet.Tables("ModulosPorIdAplicacion")

        e.Result = myDataTable

    End Sub

    Public Overrides Function CogerFormularioConexion() As Recursos.Comun.ControlUX.GalvaraFormConexion
        Return New ConexionForm
    End Function

    Public Overrides Function CogerFormularioPrincipal() As Recursos.Comun.ControlUX.GalvaraFormPrincipal
        Return New PrincipalForm
    End Function

    Public Overrides Function VerificarAccesoAplicacion() As Boolean

    End Function

    Public Overrides Function ConsultarSeguridad(ByVal parametros As Recursos.Comun.Datos.GestorParametros) As DataTable
        ' The parameter is added to the caller's own collection before the procedure runs.
        parametros.Add("@NuevaVersion", 1)
        Return Datos.Select("SeguridadUnificada_Identidad_Select", parametros)
    End Function

#End Region

End Class
