Imports System.Windows.Forms

Namespace ComunFG
Partial Public Class Datos

#Region " Enumeraciones "

    Enum CamposEspecificosTiposPropietarios
        Contactos = 1
        TipoArchivo = 2
        TipoContacto = 3
        TipoCliente = 4
    End Enum

    Enum EstadoCliente
        Cliente = 0
        PreCliente = 1
    End Enum

    Enum EstadoCurso
        Reservado = 0
        ConCalendario = 1
        ConAlumnosODocentes = 2
        EnEjecucion = 3
        Ejecutado = 4
        Justificado = 5
        Cancelado = 6
        AFacturar = 7
        Fase2_Concluido = Ejecutado
    End Enum

    ''' <summary>
    ''' Members are not declared in numeric order. The values, not the order, are what get compared.
    ''' </summary>
    Enum EstadosDocumentacionRegistro
        Recibida = 3
        Ok = 1
        NoRequerida = 2
        KoReclamada = 4
        NoRecibida = 0
        KoPendienteReclamar = 5
    End Enum

    Enum EstadosMulticanal
        SinAsignar = 0
        NoInicia = 1
        Abandono = 2
        FinalizadoApto = 3
        FinalizadoNoApto = 4
    End Enum

    ''' <summary>
    ''' OrdenDeBaja is the state required before the list overloads unenrol a student, and
    ''' BajaPlataforma is written after they succeed. GestionMasPlataforma is the state required by
    ''' the course overload.
    ''' </summary>
    Enum EstadosPlataforma
        SoloGestion = 0
        GestionMasPlataforma = 1
        OKDinamizador = 2
        BajaPlataforma = 3
        OrdenDeBaja = 4
        SinOKDinamizador = 5
        FinCurso = 6
        SinContacto = 7
        AlumnoCancelado = 8
    End Enum

    Enum EstadosPnl
        Planificada = 259
        Confirmada = 260
        Cancelada = 261
        Bloqueada = 268
    End Enum

    Enum FTP
        NoticiasWeb = 1
        Adjuntos = 2
        Actualizacion = 3
        ImagenesDescripcionHtmlPlantillasAcciones = 4
        ImagenesPortalesFormativosCliente = 5
        AdjuntosMailsGestionDocencia = 6
        PruebaDocumentos = 7
        ArchivosGaleriasWebNoticiasEventos = 9
        DocumentosGestion = 10
        AdjuntosMailsGestionDocenciaPaginaNuevaEnvios = 11
        ExamenesMaterialesCursos = 12
    End Enum

    Enum GestionStockMaterial
        Propio = 33
        Proveedor = 34
        Cliente = 35
    End Enum

    Enum IdEvaluacionCentroImportanciaCriterio
        Cancelaciones = 1
        CursosEjecutados = 2
        Retrasos = 3
        Calidad = 4
    End Enum

    Enum ModoCalculoFechaFinPlataforma
        AmpliacionMatricula = 0
        MatriculacionNormal = 1
    End Enum

    Enum PCSCatalogosTipos
        PackPlus = 1
        Consumo = 2
    End Enum

    Enum ProyectosCentrosEstados
        Iniciado = 1
        Agrupado = 2
        PendienteAceptacionCentro = 3
        AceptadoCentro = 4
        EnNotaria = 5
        ParaExportar = 6
        ExpotadoFTFE = 7
        FirmadoPresentadoFTFE = 8
        Cancelado = 9
    End Enum

    Enum ProyectosCentrosEstadosResolucion
        Provisional = 236
        Definitiva = 237
        Pendiente = 238
        Denegado = 239
    End Enum

    Enum TipoCertificacionCurso
        SinCertificar = 130
        Certificado = 131
        NoRequerido = 133
        NoCertificado = 183
    End Enum

    Enum TipoClienteCentralDelegacion
        Central = 513
        Delegacion = 514
    End Enum
#End Region

#Region " Alta/baja plataforma "

    ''' <summary>
    ''' Desmatricula a los alumnos del curso en la plataforma. <br />
    ''' No lanza excepciones salvo por no haber informado los datos correctos,
    ''' o fallar la conexión con el Web Service o la BD.
    ''' </summary>
    ''' <param name="idAlumnoCurso">Identificador del alumno en el curso.</param>
    ''' <param name="cadenaIdsAlumnosCurso">
    ''' Cadena de identificadores separada por comas, de alumnos-curso que se van a desmatricular
    ''' de forma masiva (en este caso, el parámetro idAlumnoCurso debe ser 0).
    ''' </param>
    ''' <param name="mostrarMensajeResumen">
    ''' Parámetro que indica si se da una información final con un resumen de las operaciones realizadas en el proceso.
    ''' </param>
    ''' <returns>True si todo ha ido bien, False en caso de que se haya producido algún error.</returns>
    ''' <remarks>Hay 3 sobrecargas a este método:
    ''' <list type="bullet">
    ''' <item>Se puede dar una cadena de identificadores de alumnos-curso separada por comas
    ''' (sin ningún otro identificador), y así desmatricular de forma masiva.</item>
    ''' <item>Si se da un valor para el parámetro idAlumnoCurso, se desmatricula a un único
    ''' alumno y el parámetro cadenaIdsAlumnosCurso debe contener una cadena vacía.</item>
    ''' </list>  
    ''' </remarks>
    Public Shared Function DesmatriculaAlumnosPlataforma(ByVal idAlumnoCurso As Integer, ByVal cadenaIdsAlumnosCurso As String, ByVal mostrarMensajeResumen As Boolean, ByRef barraProgreso As ProgressBar) As Boolean

        Dim _ServiceUsers As New PlataformaSelf.SelfUsersMgmt()
        Dim dtDatosConexion As DataTable
        Dim dtAlumnosMatricula As DataTable

        Dim itemAlumnoMatricula As DataRow
        Dim idAlumnoDesmatricular As Integer
        Dim idAlumnoCursoDesmatricular As Integer
        Dim nAlumnosProcesados As Integer = 0
        Dim nAlumnosExitos As Integer = 0
        Dim nAlumnosFallo As Integer

        Dim alertas As String

        Dim ListaAlumnosSinEstadoOrdenBaja As String, ListaAlumnosConError As String

        Dim mensajeResultados As String

        Dim cadenaCursos As String
        Dim idAlumnoVirtualia As Integer = 0

        ListaAlumnosSinEstadoOrdenBaja = String.Empty
        ListaAlumnosConError = String.Empty
        alertas = String.Empty
        cadenaCursos = String.Empty

        ' Exactly one selector must be given: an idAlumnoCurso greater than 0, or a non-blank
        ' list. cadenaIdsAlumnosCurso must be String.Empty rather than Nothing, since Trim is
        ' called on it in both checks.
        If idAlumnoCurso <= 0 And cadenaIdsAlumnosCurso.Trim = String.Empty Then
            Throw New ArgumentException("Se requiere que uno de los dos parámetros (idAlumnoCurso o cadenaIdsAlumnosCurso) tenga un valor.")
        End If

        If idAlumnoCurso > 0 And cadenaIdsAlumnosCurso.Trim <> String.Empty Then
            Throw New ArgumentException("Debe establecerse el valor únicamente para un parámetro: idAlumnoCurso o cadenaIdsAlumnosCurso.")
        End If

        Dim parametrosSeleccion As New Recursos.Comun.Datos.GestorParametros
        If idAlumnoCurso > 0 Then
            parametrosSeleccion.Add("@IdAlumnoCurso", idAlumnoCurso)
        Else
            parametrosSeleccion.Add("@CadenaIdsAlumnosCurso", cadenaIdsAlumnosCurso)
        End If

        ' Receives either @IdAlumnoCurso or @CadenaIdsAlumnosCurso, never both, depending on which
        ' selector passed the checks above.
        dtAlumnosMatricula = Recursos.Comun.Datos.Select("up_fx_AlumnosCurso_Select_DatosMatriculacionPlataforma", parametrosSeleccion)

        If Not barraProgreso Is Nothing Then
            ' Maximum is the number of selected rows, whatever their state.
            barraProgreso.Maximum = dtAlumnosMatricula.Rows.Count
        End If

        ' The proxy only keeps the session cookie set by SOAPValidateUser if it has a
        ' CookieContainer. Without one, each later SOAP call would go out without the login
        ' session.
        _ServiceUsers.CookieContainer = New Net.CookieContainer

        If dtAlumnosMatricula.Rows.Count > 0 Then
            dtDatosConexion = Recursos.Comun.Datos.Select("up_fx_Config_Select_ConexionPlataforma")
            If dtDatosConexion.Rows.Count > 0 Then
                ' Only a result of -1 counts as a valid login; any other value throws. When the
                ' configuration query returns no rows, no login is attempted and the calls below
                ' run without a session.
                If _ServiceUsers.SOAPValidateUser(CStr(dtDatosConexion.Rows(0).Item("UsuarioPlataforma")), CStr(dtDatosConexion.Rows(0).Item("PasswordPlataforma"))) <> -1 Then
                    Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                End If
            End If
        End If
        For Each itemAlumnoMatricula In dtAlumnosMatricula.Rows
            nAlumnosProcesados += 1
            idAlumnoDesmatricular = CInt(itemAlumnoMatricula.Item("IdAlumno"))
            idAlumnoCursoDesmatricular = CInt(itemAlumnoMatricula.Item("IdAlumnoCurso"))
            ' The course list is passed to the platform exactly as stored. Only blank is treated
            ' specially.
            cadenaCursos = CStr(itemAlumnoMatricula.Item("CadenaCursos"))
            idAlumnoVirtualia = CInt(itemAlumnoMatricula.Item("IdVirtualiaAlumno"))

            ' #. Se comprueba primero si el alumno tiene el estado de Orden de baja.
            If CInt(itemAlumnoMatricula.Item("AltaPlataforma")) <> EstadosPlataforma.OrdenDeBaja Then
                ' Names are added once even when the same student appears in several rows, but
                ' every row still counts toward nAlumnosProcesados.
                If Not ListaAlumnosSinEstadoOrdenBaja.Contains(CStr(itemAlumnoMatricula.Item("NombreApellidosAlumno")).Trim) Then
                    ListaAlumnosSinEstadoOrdenBaja = ListaAlumnosSinEstadoOrdenBaja & CStr(itemAlumnoMatricula.Item("NombreApellidosAlumno")).Trim & vbCrLf
                End If
            Else
                ' An empty course list for the student is reported as an error row, and the
                ' platform is not called.
                If cadenaCursos.Trim = String.Empty Then
                    ListaAlumnosConError = ListaAlumnosConError & CStr(itemAlumnoMatricula.Item("NombreApellidosAlumno")).Trim & vbCrLf
                Else
                    Try
                        _ServiceUsers.SOAPUnJoinUserFromCoursesById(idAlumnoVirtualia, cadenaCursos)

                        ' The local state becomes BajaPlataforma only after the platform call
                        ' returns. If the call throws, the row keeps OrdenDeBaja and can be
                        ' selected again on a later run.
                        Recursos.Comun.Datos.Execute("up_fx_CambiaEstadoDinamizacion", "@IdAlumnoCurso", idAlumnoCursoDesmatricular, _
                                      "@Estado", EstadosPlataforma.BajaPlataforma)
                        nAlumnosExitos += 1
                    Catch ex As Exception
                        'Por si el alumno no existiera, no se le diera de baja... Se realizarán las acciones para una desmatriculación manual.
                        If Err.Number <> 0 AndAlso Not ListaAlumnosConError.Contains(CStr(itemAlumnoMatricula.Item("NombreApellidosAlumno")).Trim) Then
                            ListaAlumnosConError = ListaAlumnosConError & CStr(itemAlumnoMatricula.Item("NombreApellidosAlumno")).Trim & vbCrLf
                        End If
                        ' Skips the progress bar step, so Value advances only for rows unenrolled
                        ' successfully and may end below Maximum.
                        Continue For
                    End Try
                    If Not barraProgreso Is Nothing Then
                        barraProgreso.Value += 1
                    End If
                End If
            End If
        Next

        If mostrarMensajeResumen Then

            If Not String.IsNullOrEmpty(ListaAlumnosConError & ListaAlumnosSinEstadoOrdenBaja) Then
                alertas = "Se han producido las siguientes alertas durante el proceso:" & vbCrLf & vbCrLf _
                & CStr(IIf(String.IsNullOrEmpty(ListaAlumnosConError), _
                    String.Empty, _
                    "- Alumnos que han provocado un error al desmatricularlos en el curso en la plataforma:" _
                    & vbCrLf & ListaAlumnosConError)) _
                    & CStr(IIf(String.IsNullOrEmpty(ListaAlumnosSinEstadoOrdenBaja), _
                    String.Empty, _
                    "- Alumnos sin el estado Orden de baja:" _
                    & vbCrLf & ListaAlumnosSinEstadoOrdenBaja))
                MsgBox(alertas, MsgBoxStyle.Information, "Informe de alertas")
            End If

            ' Rows that were skipped or failed all count here. For example, 5 rows processed with
            ' 3 successes gives 2 "no realizadas".
            nAlumnosFallo = nAlumnosProcesados - nAlumnosExitos

            ' Each count prints "Ninguna" when it is 0, and the singular wording is used for 0 or
            ' 1. For example, 1 processed reads "1 desmatriculación procesada."
            mensajeResultados = "Resumen de las operaciones realizadas:" & vbCrLf & vbCrLf _
                & CStr(IIf(nAlumnosProcesados = 0, "Ninguna", nAlumnosProcesados)) _
                & CStr(IIf(nAlumnosProcesados <= 1, " desmatriculación procesada.", " desmatriculaciones procesadas.")) _
                & vbCrLf _
                & CStr(IIf(nAlumnosExitos = 0, "Ninguna", nAlumnosExitos)) _
                & CStr(IIf(nAlumnosExitos <= 1, " desmatriculación realizada con éxito.", " desmatriculaciones realizadas con éxito.")) _
                & vbCrLf _
                & CStr(IIf(nAlumnosFallo = 0, "Ninguna", nAlumnosFallo)) _
                & CStr(IIf(nAlumnosFallo <= 1, " desmatriculación no realizada.", " desmatriculaciones no realizadas."))
            MsgBox(mensajeResultados, MsgBoxStyle.Information, "Informe de resultados")
        End If

        ' Reached only when no exception escaped the code above.
        _ServiceUsers.SOAPLogOutUser()
        _ServiceUsers.Dispose()

        ' True only when every selected row was unenrolled. Rows skipped for state or an empty
        ' CadenaCursos count as processed but not successful, so they make this False. With no
        ' rows at all, it returns True.
        Return (nAlumnosProcesados = nAlumnosExitos)

    End Function

    ''' <summary>
    ''' Desmatricula al alumno del curso en la plataforma. <br />
    ''' No lanza excepciones salvo por no haber informado los datos correctos,
    ''' o fallar la conexión con el Web Service o la BD.
    ''' </summary>
    ''' <param name="idCursoAlumno">Identificador del alumno en el curso.</param>
    ''' <returns>True si todo ha ido bien, False en caso de que se haya producido algún error.</returns>
    ''' <remarks>
    ''' Hay 3 sobrecargas a este método:
    ''' <list type="bullet">
    ''' <item>Se puede dar una cadena de identificadores de alumnos-curso separada por comas
    ''' (sin ningún otro identificador), y así desmatricular de forma masiva.</item>
    ''' <item>Si se da un valor para el parámetro idAlumnoCurso, se desmatricula a un único alumno
    ''' y el parámetro cadenaIdsAlumnosCurso debe contener una cadena vacía.</item>
    ''' </list>
    ''' </remarks>
    Public Shared Function DesmatriculaAlumnosPlataforma(ByVal idCursoAlumno As Integer) As Boolean
        ' Shows the summary and uses no progress bar. Calls the main overload with an empty list.
        Return DesmatriculaAlumnosPlataforma(idCursoAlumno, String.Empty, True, Nothing)
    End Function

    ''' <summary>
    ''' Desmatricula al alumno del curso en la plataforma (véase más información en el método principal de desmatriculación). <br />
    ''' No lanza excepciones salvo por no haber informado los datos correctos, o fallar la conexión con el Web Service o la BD.
    ''' </summary>
    ''' <param name="idCursoAlumno">Identificador del alumno en el curso.</param>
    ''' <param name="mostrarMensajeResumen">
    ''' Parámetro que indica si se da una información final con un resumen de las operaciones realizadas en el proceso.
    ''' </param>
    ''' <returns>True si todo ha ido bien, False en caso de que se haya producido algún error.</returns>
    Public Shared Function DesmatriculaAlumnosPlataforma(ByVal idCursoAlumno As Integer, ByVal mostrarMensajeResumen As Boolean) As Boolean
        Return DesmatriculaAlumnosPlataforma(idCursoAlumno, String.Empty, mostrarMensajeResumen, Nothing)
    End Function

    ''' <summary>
    ''' Desmatricula al alumno del curso en la plataforma (véase más información en el método principal de desmatriculación). <br />
    ''' No lanza excepciones salvo por no haber informado los datos correctos, o fallar la conexión con el Web Service o la BD.
    ''' </summary>
    ''' <param name="idCursoAlumno">Identificador del alumno en el curso.</param>
    ''' <param name="mostrarMensajeResumen">
    ''' Parámetro que indica si se da una información final con un resumen de las operaciones realizadas en el proceso.
    ''' </param>
    ''' <returns>True si todo ha ido bien, False en caso de que se haya producido algún error.</returns>
    Public Shared Function DesmatriculaAlumnosPlataforma(ByVal idCursoAlumno As Integer, ByVal mostrarMensajeResumen As Boolean, ByRef barraProgreso As ProgressBar) As Boolean
        Return DesmatriculaAlumnosPlataforma(idCursoAlumno, String.Empty, mostrarMensajeResumen, barraProgreso)
    End Function

    ''' <summary>
    ''' Desmatricula a los alumnos del curso en la plataforma (véase más información en el método principal de desmatriculación). <br />
    ''' No lanza excepciones salvo por no haber informado los datos correctos, o fallar la conexión con el Web Service o la BD.
    ''' </summary>
    ''' <param name="idsCursoAlumno">Cadena de identificadores separada por comas, de alumnos-curso que se van a desmatricular de forma masiva.</param>
    ''' <returns>True si todo ha ido bien, False en caso de que se haya producido algún error.</returns>
    ''' <remarks>
    ''' Hay 3 sobrecargas a este método:
    ''' <list type="bullet">
    ''' <item>Se puede dar una cadena de identificadores de alumnos-curso separada por comas (sin ningún otro identificador), y así desmatricular de forma masiva. </item>
    ''' <item>Si se da un valor para el parámetro idAlumnoCurso, se desmatricula a un único alumno y el parámetro cadenaIdsAlumnosCurso debe contener una cadena vacía.</item>
    ''' </list>
    ''' </remarks>
    Public Shared Function DesmatriculaAlumnosPlataforma(ByVal idsCursoAlumno As String) As Boolean
        ' Passes 0 as idAlumnoCurso so that only the list is used as the selector.
        Return DesmatriculaAlumnosPlataforma(0, idsCursoAlumno, True, Nothing)
    End Function

    ''' <summary>
    ''' Desmatricula a los alumnos del curso en la plataforma (véase más información en el método principal de desmatriculación). <br />
    ''' No lanza excepciones salvo por no haber informado los datos correctos, o fallar la conexión con el Web Service o la BD.
    ''' </summary>
    ''' <param name="idsCursoAlumno">Cadena de identificadores separada por comas, de alumnos-curso que se van a desmatricular de forma masiva.</param>
    ''' <param name="mostrarMensajeResumen">
    ''' Parámetro que indica si se da una información final con un resumen de las operaciones realizadas en el proceso.
    ''' </param>
    ''' <returns>True si todo ha ido bien, False en caso de que se haya producido algún error.</returns>
    ''' <remarks>
    ''' Hay 3 sobrecargas a este método:
    ''' <list type="bullet">
    ''' <item>Se puede dar una cadena de identificadores de alumnos-curso separada por comas (sin ningún otro identificador), y así desmatricular de forma masiva.</item>
    ''' <item>Si se da un valor para el parámetro idAlumnoCurso, se desmatricula a un único alumno y el parámetro cadenaIdsAlumnosCurso debe contener una cadena vacía.</item>
    ''' </list>
    ''' </remarks>
    Public Shared Function DesmatriculaAlumnosPlataforma(ByVal idsCursoAlumno As String, ByVal mostrarMensajeResumen As Boolean) As Boolean
        Return DesmatriculaAlumnosPlataforma(0, idsCursoAlumno, mostrarMensajeResumen, Nothing)
    End Function

    ''' <summary>
    ''' Desmatricula a los alumnos del curso en la plataforma (véase más información en el método principal de desmatriculación). <br />
    ''' No lanza excepciones salvo por no haber informado los datos correctos, o fallar la conexión con el Web Service o la BD.
    ''' </summary>
    ''' <param name="idsCursoAlumno">Cadena de identificadores separada por comas, de alumnos-curso que se van a desmatricular de forma masiva.</param>
    ''' <param name="mostrarMensajeResumen">
    ''' Parámetro que indica si se da una información final con un resumen de las operaciones realizadas en el proceso.
    ''' </param>
    ''' <returns>True si todo ha ido bien, False en caso de que se haya producido algún error.</returns>
    ''' <remarks>
    ''' Hay 3 sobrecargas a este método:
    ''' <list type="bullet">
    ''' <item>Se puede dar una cadena de identificadores de alumnos-curso separada por comas (sin ningún otro identificador), y así desmatricular de forma masiva.</item>
    ''' <item>Si se da un valor para el parámetro idAlumnoCurso, se desmatricula a un único alumno y el parámetro cadenaIdsAlumnosCurso debe contener una cadena vacía.</item>
    ''' </list>
    ''' </remarks>
    Public Shared Function DesmatriculaAlumnosPlataforma(ByVal idsCursoAlumno As String, ByVal mostrarMensajeResumen As Boolean, ByRef barraProgreso As ProgressBar) As Boolean
        Return DesmatriculaAlumnosPlataforma(0, idsCursoAlumno, mostrarMensajeResumen, barraProgreso)
    End Function

    ''' <summary>
    ''' Desmatricula a los alumnos del curso en la plataforma. <br />
    ''' No lanza excepciones salvo por no haber informado los datos correctos, o fallar la conexión con el Web Service o la BD.
    ''' </summary>
    ''' <param name="idCurso">Identificador del curso.</param>
    ''' <param name="idCursoPlataforma">
    ''' Identificador del curso en la plataforma.
    ''' </param>
    ''' <param name="mostrarMensajeResumen">
    ''' Parámetro que indica si se da una información final con un resumen de las operaciones realizadas en el proceso.
    ''' </param>
    ''' <returns>True si todo ha ido bien, False en caso de que se haya producido algún error.</returns>
    Public Shared Function DesmatriculaAlumnosPlataforma(ByVal idCurso As Integer, ByVal idCursoPlataforma As Integer, _
                                                   ByVal mostrarMensajeResumen As Boolean, ByRef barraProgreso As ProgressBar) As Boolean

        ' Unenrols every matching student of one course from a single platform course, then
        ' deletes the platform group when all of them succeeded.
        Dim _ServiceUsers As New PlataformaSelf.SelfUsersMgmt()
        Dim dtDatosConexion As DataTable
        Dim dtAlumnosMatricula As DataTable
        Dim itemAlumnoMatricula As DataRow
        Dim idAlumnoDesmatricular As Integer
        Dim idAlumnoCursoDesmatricular As Integer
        Dim nAlumnosProcesados As Integer = 0
        Dim nAlumnosExitos As Integer = 0
        Dim nAlumnosFallo As Integer
        Dim alertas As String
        Dim parametros As New Recursos.Comun.Datos.GestorParametros
        Dim ListaAlumnosSinEstadoOrdenBaja As String, ListaAlumnosConError As String
        Dim mensajeResultados As String
        Dim idAlumnoVirtualia As Integer = 0
        Dim registroCurso As DataRow

        ListaAlumnosSinEstadoOrdenBaja = String.Empty
        ListaAlumnosConError = String.Empty
        alertas = String.Empty

        parametros = New Recursos.Comun.Datos.GestorParametros
        parametros.Add("@CadenaIdsCurso", CStr(idCurso))
        ' Only normal enrolments in state GestionMasPlataforma are requested. The loop still
        ' checks the state of each row it gets back.
        parametros.Add("@MatriculacionNormal", CInt(ModoCalculoFechaFinPlataforma.MatriculacionNormal))
        parametros.Add("@AltaPlataforma", EstadosPlataforma.GestionMasPlataforma)
        dtAlumnosMatricula = Recursos.Comun.Datos.Select("up_fx_AlumnosCurso_Select_DatosMatriculacionPlataforma", parametros)

        If Not barraProgreso Is Nothing Then
            barraProgreso.Maximum = dtAlumnosMatricula.Rows.Count
        End If

        _ServiceUsers.CookieContainer = New Net.CookieContainer

        If dtAlumnosMatricula.Rows.Count > 0 Then
            dtDatosConexion = Recursos.Comun.Datos.Select("up_fx_Config_Select_ConexionPlataforma")
            If dtDatosConexion.Rows.Count > 0 Then
                If _ServiceUsers.SOAPValidateUser(CStr(dtDatosConexion.Rows(0).Item("UsuarioPlataforma")), CStr(dtDatosConexion.Rows(0).Item("PasswordPlataforma"))) <> -1 Then
                    Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                End If
            End If
        End If

        For Each itemAlumnoMatricula In dtAlumnosMatricula.Rows
            nAlumnosProcesados += 1
            idAlumnoDesmatricular = CInt(itemAlumnoMatricula.Item("IdAlumno"))
            idAlumnoCursoDesmatricular = CInt(itemAlumnoMatricula.Item("IdAlumnoCurso"))
            idAlumnoVirtualia = CInt(itemAlumnoMatricula.Item("IdVirtualiaAlumno"))

            ' #. Se comprueba primero si el alumno tiene el estado de Gestión más plataforma.
            If CInt(itemAlumnoMatricula.Item("AltaPlataforma")) <> EstadosPlataforma.GestionMasPlataforma Then
                If Not ListaAlumnosSinEstadoOrdenBaja.Contains(CStr(itemAlumnoMatricula.Item("NombreApellidosAlumno")).Trim) Then
                    ListaAlumnosSinEstadoOrdenBaja = ListaAlumnosSinEstadoOrdenBaja & CStr(itemAlumnoMatricula.Item("NombreApellidosAlumno")).Trim & vbCrLf
                End If
            Else
                Try
                    ' This unjoins the student from the single platform course idCursoPlataforma.
                    ' Unlike the list overload, no local state change is written for the student.
                    _ServiceUsers.SOAPUnJoinUserFromCoursesById(idAlumnoVirtualia, CStr(idCursoPlataforma))

                    nAlumnosExitos += 1
                Catch ex As Exception
                    'Por si el alumno no existiera, no se le diera de baja... Se realizarán las acciones para una desmatriculación manual.
                    If Err.Number <> 0 AndAlso Not ListaAlumnosConError.Contains(CStr(itemAlumnoMatricula.Item("NombreApellidosAlumno")).Trim) Then
                        ListaAlumnosConError = ListaAlumnosConError & CStr(itemAlumnoMatricula.Item("NombreApellidosAlumno")).Trim & vbCrLf
                    End If
                    Continue For
                End Try
                If Not barraProgreso Is Nothing Then
                    barraProgreso.Value += 1
                End If
            End If
        Next

        ' The group is deleted only when every selected row was unenrolled. With zero rows no login
        ' was made, so it does not run when the course had no matching students. An exception
        ' here logs out and is rethrown before the summary.
        If nAlumnosProcesados = nAlumnosExitos AndAlso nAlumnosProcesados > 0 Then
            parametros = New Recursos.Comun.Datos.GestorParametros
            parametros.Add("@IdCurso", idCurso)
            parametros.Add("@IdCursoPlataforma", idCursoPlataforma)
            'Se da de baja en la plataforma al grupo
            Try
                registroCurso = Recursos.Comun.Datos.SelectRegistro("up_fx_CursosDeAccion_CursosPlataforma_Select", parametros)
                ' The group id comes from the course-platform record for this course and platform
                ' course.
                If Not registroCurso Is Nothing Then
                    _ServiceUsers.SOAPDelUserGroup(CInt(registroCurso("IdGrupoPlataforma")))
                End If
            Catch
                _ServiceUsers.SOAPLogOutUser()
                _ServiceUsers.Dispose()
                Throw
            End Try
        End If

        If mostrarMensajeResumen Then

            If Not String.IsNullOrEmpty(ListaAlumnosConError & ListaAlumnosSinEstadoOrdenBaja) Then
                alertas = "Se han producido las siguientes alertas durante el proceso:" & vbCrLf & vbCrLf _
                & CStr(IIf(String.IsNullOrEmpty(ListaAlumnosConError), _
                    String.Empty, _
                    "- Alumnos que han provocado un error al desmatricularlos en el curso en la plataforma:" _
                    & vbCrLf & ListaAlumnosConError)) _
                    & CStr(IIf(String.IsNullOrEmpty(ListaAlumnosSinEstadoOrdenBaja), _
                    String.Empty, _
                    "- Alumnos sin el estado Orden de baja:" _
                    & vbCrLf & ListaAlumnosSinEstadoOrdenBaja))
                MsgBox(alertas, MsgBoxStyle.Information, "Informe de alertas")
            End If

            nAlumnosFallo = nAlumnosProcesados - nAlumnosExitos

            mensajeResultados = "Resumen de las operaciones realizadas:" & vbCrLf & vbCrLf _
                & CStr(IIf(nAlumnosProcesados = 0, "Ninguna", nAlumnosProcesados)) _
                & CStr(IIf(nAlumnosProcesados <= 1, " desmatriculación procesada.", " desmatriculaciones procesadas.")) _
                & vbCrLf _
                & CStr(IIf(nAlumnosExitos = 0, "Ninguna", nAlumnosExitos)) _
                & CStr(IIf(nAlumnosExitos <= 1, " desmatriculación realizada con éxito.", " desmatriculaciones realizadas con éxito.")) _
                & vbCrLf _
                & CStr(IIf(nAlumnosFallo = 0, "Ninguna", nAlumnosFallo)) _
                & CStr(IIf(nAlumnosFallo <= 1, " desmatriculación no realizada.", " desmatriculaciones no realizadas."))
            MsgBox(mensajeResultados, MsgBoxStyle.Information, "Informe de resultados")
        End If

        _ServiceUsers.SOAPLogOutUser()
        _ServiceUsers.Dispose()

        Return (nAlumnosProcesados = nAlumnosExitos)

    End Function

    ''' <summary>
    ''' Desmatricula a los alumnos del curso en la plataforma (véase más información en el método principal de desmatriculación). <br />
    ''' No lanza excepciones salvo por no haber informado los datos correctos, o fallar la conexión con el Web Service o la BD.
    ''' </summary>
    ''' <param name="idCurso">Identificador del curso de los alumnos a desmatricular.</param>
    ''' <param name="idCursoPlataforma">
    ''' Identificador del curso en la plataforma.
    ''' </param>
    ''' <param name="mostrarMensajeResumen">
    ''' Parámetro que indica si se da una información final con un resumen de las operaciones realizadas en el proceso.
    ''' </param>
    ''' <returns>True si todo ha ido bien, False en caso de que se haya producido algún error.</returns>
    Public Shared Function DesmatriculaAlumnosPlataforma(ByVal idCurso As Integer, ByVal idCursoPlataforma As Integer, ByVal mostrarMensajeResumen As Boolean) As Boolean
        ' Same as the course overload, without a progress bar.
        Return DesmatriculaAlumnosPlataforma(idCurso, idCursoPlataforma, mostrarMensajeResumen, Nothing)
    End Function

    ''' <summary>
    ''' Muestra las credenciales de acceso a la plataforma
    ''' de vídeoconferencia de un alumno dado: usuario y contraseña
    ''' </summary>
    ''' <param name="idAlumnoPlataforma">Identificador del alumno en la plataforma</param>
    ''' <returns>Donde se devuelve: IdUsuario, UsuarioPlataforma, NombreUsuario, ApellidosUsuario y 
    ''' Email
    ''' </returns>
    Public Shared Function CogeDatosAlumnoPlataforma(ByVal idAlumnoPlataforma As Integer) As DataTable

        ' SesionCierre is set only after a successful login, so only then is the session closed.
        Dim _ServiceUsers As New PlataformaSelf.SelfUsersMgmt()
        Dim _SesionCierre As Boolean

        Dim dsUsuario As New DataSet
        Dim dtUsuarios As DataTable
        Dim dtConexionPlataforma As DataTable
        Dim xmlResultadosAlumno As String

        _ServiceUsers.CookieContainer = New Net.CookieContainer
        dtConexionPlataforma = Recursos.Comun.Datos.Select("up_fx_Config_Select_ConexionPlataforma")
        If dtConexionPlataforma.Rows.Count > 0 Then
            If _ServiceUsers.SOAPValidateUser(CStr(dtConexionPlataforma.Rows(0).Item("UsuarioPlataforma")), CStr(dtConexionPlataforma.Rows(0).Item("PasswordPlataforma"))) <> -1 Then
                Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
            End If
            _SesionCierre = True
        End If

        xmlResultadosAlumno = _ServiceUsers.SOAPGetUserByUserId(idAlumnoPlataforma)

        ' An empty reply from the platform returns Nothing instead of a table.
        If xmlResultadosAlumno = String.Empty Then
            dtUsuarios = Nothing

        Else

            Dim sReader As New System.IO.StringReader(xmlResultadosAlumno)
            ' The schema is inferred from the reply, so the columns are whatever elements the
            ' platform sends.
            dsUsuario.ReadXml(sReader, XmlReadMode.InferSchema)
            ' The inferred table is named after the repeated element "row". If the reply has no
            ' such element, this is Nothing.
            dtUsuarios = dsUsuario.Tables("row")

        End If

        If _SesionCierre Then
            _ServiceUsers.SOAPLogOutUser()
        End If
        _ServiceUsers.Dispose()
        _ServiceUsers = Nothing

        Return dtUsuarios
    End Function

    ''' <summary>
    ''' Cambia las credenciales de acceso a la plataforma de un 
    ''' alumno en Enjoy (moodle, cashFlow o scorm) y en la plataforma propia de videoconferencia
    ''' </summary>
    ''' <param name="IdAlumno">Identificador del alumno</param>
    ''' <param name="IdAlumnoCurso">Ídentificador del alumno en el curso</param>
    ''' <returns>booleano con True en caso de éxito y False en otro caso</returns>
    ''' <remarks>Se comprueba que el DNI de gestión sea igual al usuario de la web. 
    ''' Con lo que se garantiza que el UsuarioWeb sea el valor por defecto DNI.
    ''' Si el DNI y el usuario de la web son iguales entonces se procede a cambiar las credenciales de acceso. </remarks>
    Public Shared Function CambiarCredencialesAccesoAlumnoPlataforma(ByVal IdAlumno As Long, ByVal IdAlumnoCurso As Long) As Boolean

        ' One proxy is used for the whole method; it is logged out only when SesionInicio is True.
        Dim _Plataforma As New PlataformaSelf.SelfUsersMgmt
        Dim _Resultado, _SesionInicio, _FalloPlataformaUsuarioWeb As Boolean
        Dim dtAlumno As DataRow
        Dim _ExisteAlumno As Boolean
        Dim _NifAlumno As String = String.Empty, _NombreAlumno As String = String.Empty, _ApellidosAlumno As String = String.Empty
        Dim _IdVirtualiaAlumno As Integer = 0, _CambioCredencialesPlataformaPropia As Boolean
        Dim _EmailAlumno As String = String.Empty, _UsuarioWebGestion As String = String.Empty, _ClaveWebGestion As String = String.Empty
        Dim _UsuarioWebAplicacion As String = String.Empty, _ClaveWebAplicacion As String = String.Empty
        Dim _FechaFin As String = String.Empty, dtDatosConexionPlataforma, dtAlumnoPlataforma As DataTable
        Dim ParamAlumno As Recursos.Comun.Datos.GestorParametros

        Try

            _Resultado = False
            _ExisteAlumno = False
            _FalloPlataformaUsuarioWeb = False
            _CambioCredencialesPlataformaPropia = False

            dtAlumno = Recursos.Comun.Datos.SelectRegistro("up_fx_Alumnos_Select", "@IdAlumno", IdAlumno)

            If Not dtAlumno Is Nothing Then
                _ExisteAlumno = True
                _NifAlumno = CStr(dtAlumno("NIF"))
                _NombreAlumno = CStr(dtAlumno("Nombre"))
                _ApellidosAlumno = CStr(dtAlumno("Apellidos")) & " " & CStr(dtAlumno("Apellidos2"))
                _IdVirtualiaAlumno = CInt(dtAlumno("IdVirtualiaAlu"))
                _EmailAlumno = CStr(dtAlumno("Email"))
                _UsuarioWebGestion = CStr(dtAlumno("UsuarioWeb"))
                _ClaveWebGestion = CStr(dtAlumno("ClaveWeb"))
            End If

            ' Students without a row or without a platform id (IdVirtualiaAlu of 0 or less) are
            ' left alone, and the method returns True.
            If _ExisteAlumno And _IdVirtualiaAlumno > 0 Then

                ' el usuario web debe contener el nif, y cuando se dio de alta se replica ese valor

                If _NifAlumno <> _UsuarioWebGestion Then

                    'cambiar el usuario web del alumno y la contraseña
                    Recursos.Comun.Datos.Execute("up_UsuariosWeb_Generar_Cambiar_DatosAcceso", "@IdRol", 8, "@IdUsuario", IdAlumno)
                    ' Read the student again after up_UsuariosWeb_Generar_Cambiar_DatosAcceso to
                    ' get the newly generated UsuarioWeb and ClaveWeb. UsuarioWebGestion and
                    ' ClaveWebGestion keep the previous values for the restore in the Catch block.
                    dtAlumno = Nothing
                    dtAlumno = Recursos.Comun.Datos.SelectRegistro("up_fx_Alumnos_Select", "@IdAlumno", IdAlumno)
                    If Not dtAlumno Is Nothing Then
                        _UsuarioWebAplicacion = CStr(dtAlumno("UsuarioWeb"))
                        _ClaveWebAplicacion = CStr(dtAlumno("ClaveWeb"))
                    End If

                    ' The platform is touched only when the regenerated web user differs from the
                    ' previous one. Otherwise the method returns True after the local regeneration
                    ' alone.
                    If _UsuarioWebAplicacion <> _UsuarioWebGestion Then

                        ' Set before any platform call. If anything later throws while
                        ' CambioCredencialesPlataformaPropia is still False, the Catch block
                        ' writes the old UsuarioWeb and ClaveWeb back, so the database does not
                        ' hold credentials the platform never received.
                        _FalloPlataformaUsuarioWeb = True

                        _Plataforma.CookieContainer = New Net.CookieContainer
                        dtDatosConexionPlataforma = Recursos.Comun.Datos.Select("up_fx_Config_Select_ConexionPlataforma")
                        If dtDatosConexionPlataforma.Rows.Count > 0 Then
                            If _Plataforma.SOAPValidateUser(CStr(dtDatosConexionPlataforma.Rows(0).Item("UsuarioPlataforma")), CStr(dtDatosConexionPlataforma.Rows(0).Item("PasswordPlataforma"))) <> -1 Then
                                Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                            Else
                                ' SesionInicio stays False when there are no configuration rows.
                                ' The platform step is then skipped, but the result is still True.
                                _SesionInicio = True
                            End If
                        End If

                        If _SesionInicio Then

                            'cambiar los datos del alumno en la plataforma propia de videoconferencia
                            dtAlumnoPlataforma = CogeDatosAlumnoPlataforma(_IdVirtualiaAlumno)
                            If Not dtAlumnoPlataforma Is Nothing Then
                                If dtAlumnoPlataforma.Rows.Count > 0 Then
                                    ' The current DateCancel is read so it can be sent back
                                    ' unchanged in the edit call. It stays empty when the platform
                                    ' returns no data for the student.
                                    _FechaFin = CStr(dtAlumnoPlataforma.Rows(0).Item("DateCancel"))
                                End If
                            End If

                            ' The user data, including the new web user, is edited first, and the
                            ' password is changed only after that call returns.
                            _Plataforma.SOAPEditStudentByUserId(_IdVirtualiaAlumno, _UsuarioWebAplicacion, _NombreAlumno, _ApellidosAlumno, _EmailAlumno, _FechaFin, "", "")

                            _Plataforma.SOAPChangeUserPWDById(_IdVirtualiaAlumno, _ClaveWebAplicacion)

                            ' From here on, the Catch block no longer restores the old
                            ' credentials, because the platform already holds the new ones. If the
                            ' notice below throws, the database and the platform still match.
                            _CambioCredencialesPlataformaPropia = True

                            ' Sent only after both platform calls return, for the enrolment
                            ' IdAlumnoCurso rather than the student.
                            Recursos.Comun.Datos.Execute("up_EnvioAvisoPorEvento", "@IdAviso", 88, "@IdAuxiliar2", IdAlumnoCurso)
                        End If


                    End If

                    ' True even when no platform session was opened, since the local credentials
                    ' were still regenerated.
                    _Resultado = True

                Else
                    _Resultado = True
                End If

            Else
                _Resultado = True
            End If

            If _SesionInicio Then
                _Plataforma.SOAPLogOutUser()
            End If

            _Plataforma.Dispose()

            _SesionInicio = False

            Return _Resultado

        Catch ex As Exception
            ' Restores the previous credentials only when they were regenerated locally but the
            ' platform update did not finish.
            If _FalloPlataformaUsuarioWeb And Not _CambioCredencialesPlataformaPropia Then
                ParamAlumno = New Recursos.Comun.Datos.GestorParametros
                ParamAlumno.Add("@IdAlumno", IdAlumno)
                ParamAlumno.Add("@UsuarioWeb", _UsuarioWebGestion)
                ParamAlumno.Add("@ClaveWeb", _ClaveWebGestion)
                Recursos.Comun.Datos.Execute(" up_fx_Alumnos_Update_UsuarioWebClaveWeb ", ParamAlumno)
            End If

            If _SesionInicio Then
                _Plataforma.SOAPLogOutUser()
                _Plataforma.Dispose()
            End If

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Logs in to the platform and returns the campus list as the inferred "row" table, or Nothing
    ''' if the reply has no "row" elements. Throws if the login result is not -1.
    ''' </summary>
    Public Shared Function CogerCampus() As DataTable

        Dim _ServiceUsers As New PlataformaSelf.SelfUsersMgmt()

        Dim dsCampus As New DataSet
        Dim dtCampus As DataTable
        Dim dtDatosConexion As DataTable
        Dim xmlResultadosAlumno As String

        _ServiceUsers.CookieContainer = New Net.CookieContainer

        dtDatosConexion = Recursos.Comun.Datos.Select("up_fx_Config_Select_ConexionPlataforma")
        If dtDatosConexion.Rows.Count > 0 Then
            If _ServiceUsers.SOAPValidateUser(CStr(dtDatosConexion.Rows(0).Item("UsuarioPlataforma")), CStr(dtDatosConexion.Rows(0).Item("PasswordPlataforma"))) <> -1 Then
                Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
            End If
        End If

        ' The reply is parsed as XML with an inferred schema, in the same way as the student data.
        xmlResultadosAlumno = _ServiceUsers.SOAPGetAllCampus()

        Dim sReader As New System.IO.StringReader(xmlResultadosAlumno)
        dsCampus.ReadXml(sReader, XmlReadMode.InferSchema)
        dtCampus = dsCampus.Tables("row")

        _ServiceUsers.SOAPLogOutUser()
        _ServiceUsers.Dispose()

        Return dtCampus
    End Function

#End Region

End Class
End Namespace
