Imports System.Data.SqlTypes
Imports Recursos.Comun
Imports BrataFen.ComunFG
Imports BrataFen.CheckInDir
Imports BrataFen.PlataformaSelf
Imports RecursosGalvara
Imports System.IO
Imports System.Drawing
Imports BrataFen.CartasNotificaciones
Imports System.Data.SqlClient
Imports System.Text
Imports BrataFen.CreditosFTE
Imports BrataFen.ComunFG.Constantes
Imports System.Net

Namespace ComunFG
    Partial Public Class Datos

#Region " Métodos Compartidos "

        ''' <summary>
        ''' Proceso que realiza el traspaso a ruta destino para un archivo de Documentación de registro.
        ''' </summary>
        ''' <param name="idDocumentacion">Identificador de la entidad</param>
        ''' <param name="idPropietario">Tipo de entidad a la que pertenece el documento</param>
        ''' <param name="tipoPropietario">Tipo de entidad a la que pertenece la documentación</param>
        ''' <remarks></remarks>
        Public Shared Sub PasarARutaDestinoArchivosDocumentacionRegistro(ByVal idDocumentacion As Integer, ByVal idPropietario As Integer, ByVal tipoPropietario As Integer)
            Dim myGestorParametros As New Recursos.Comun.Datos.GestorParametros
            Try
                'Buscamos el registro de la documentación para el curso (1), alumno (2) o docente (3)
                myGestorParametros.Add("@IdDocumentacion", idDocumentacion)
                Select Case tipoPropietario
                    Case 1
                        myGestorParametros.Add("@IdCurso", idPropietario)
                    Case 2
                        myGestorParametros.Add("@IdAlumnoCurso", idPropietario)
                    Case 3
                        myGestorParametros.Add("@IdDocenteCurso", idPropietario)
                End Select
                Dim myDataRow As DataRow = Recursos.Comun.Datos.SelectRegistro("up_fx_DocumentacionRegistro_Select", myGestorParametros)
                If myDataRow Is Nothing Then Return

                'Pasamos cada archivo del registro a la ruta destino
                Dim myParametros As New Recursos.Comun.Datos.GestorParametros
                myParametros.Add("@IdPropietario", myDataRow.Item("IdDocumentacionRegistro"))
                myParametros.Add("@IdTipoPropietario", TiposPropietariosArchivos.RegistrosDocumentacion)
                Dim myAdmArc As New Recursos.ModuloArchivos.GestorArchivos2()
                Dim dtFiles As DataTable = myAdmArc.ObtenerArchivos(myParametros)
                If Not dtFiles Is Nothing Then
                    For Each myRowFile As DataRow In dtFiles.Rows
                        myAdmArc.CambiarModoGuardadoArchivo(myRowFile.Item("IdArchivo"), TiposPropietariosArchivos.RegistrosDocumentacion, Recursos.ModuloArchivos.TipoModoGuardado.RutaDestino, False)
                    Next
                End If
            Catch ex As Exception
                Recursos.Comun.ControlErrores.LogModulo(ex, True)
            End Try
        End Sub

        ''' <summary>
        ''' Exporta a un archivo CSV las vinculaciones de un proyecto en un centro/convocatoria y lo abre
        ''' </summary>
        ''' <param name="idProyectoCentroConvocatoria"></param>
        ''' <remarks></remarks>
        Public Shared Sub GenerarExcelVinculosConcretos(ByVal idProyectoCentroConvocatoria As Integer)
            Dim excelCambiosVinculos As New Recursos.Comun.Office.InfoRangoExcelColeccion
            Dim sFile As String = Nothing
            Dim misDatosIniciales As DataTable
            Dim misDatosIni As DataRow
            Dim oExcel As Object
            Dim oLibro As Object

            oLibro = Nothing
            oExcel = Nothing
            Dim strM As StreamWriter
            Dim linea As String = String.Empty
            Dim numFila, numColumna As Integer
            Dim Map3 As Object = Nothing

            Try
                'Componemos los datos que deseamos exportar.
                misDatosIniciales = Recursos.Comun.Datos.Select("up_fx_vn_VinculosConcretos_Select_ExportacionExcel", "@IdProyectoCentroConvocatoria", idProyectoCentroConvocatoria)

                'Creamos el archivo CSV y copiamos los datos
                If misDatosIniciales.Rows.Count > 0 Then
                    ' The file goes to the temporary folder under a generated name. The .csv
                    ' extension decides which application opens it.
                    sFile = Recursos.Comun.WindowsAPI.CogerCarpetaTemporalGalvara & "\exportacion" & Recursos.Comun.Office.GeneraNombreArchivo() & ".csv"
                    ' Encoding.Default is the machine's ANSI code page, written without a byte
                    ' order mark.
                    strM = New StreamWriter(sFile, False, System.Text.Encoding.Default)
                    strM.Flush()

                    For numColumna = 0 To misDatosIniciales.Columns.Count - 1
                        ' The header row uses the query's column names, separated by ";" like the
                        ' data rows.
                        linea = linea & misDatosIniciales.Columns(numColumna).ColumnName & ";"
                    Next

                    'Eliminamos el último punto y coma
                    linea = Mid(linea, 1, linea.Length - 1)
                    strM.WriteLine(linea)

                    'Bucle para exportar los datos
                    For Each misDatosIni In misDatosIniciales.Rows
                        linea = String.Empty
                        For numFila = 0 To misDatosIniciales.Columns.Count - 1
                            If IsNothing(misDatosIni(numFila)) Then
                                linea = linea & ";"
                            Else
                                ' Fields are not quoted, so characters that would break the layout
                                ' are replaced. ";" becomes "." and quotes become spaces. Line
                                ' breaks become spaces so each record stays on one line. vbCrLf is
                                ' replaced before vbCr and vbLf so a pair gives one space.
                                ' Example: "A;B" + CrLf + "C" is written as "A.B C".
                                linea = linea & Trim(Replace(Replace(Replace(Replace(Replace(Recursos.Comun.Datos.CogeTextoSinNulos(misDatosIni(numFila)), ";", "."), vbCrLf, " "), vbCr, " "), vbLf, " "), """", " ")) & ";"
                            End If

                        Next
                        'Eliminamos el último ";" de la línea
                        linea = Mid(linea, 1, linea.Length - 1)

                        strM.WriteLine(linea)
                    Next

                    ' Closing before Start flushes the content and releases the file, so the
                    ' application that opens it can read it.
                    strM.Close()
                    strM.Dispose()
                End If

                Dim Proc As New Process()

                ' When the query returns no rows, no file is written and sFile is still Nothing.
                ' Start then raises and the catch below logs the error instead of opening
                ' anything.
                Proc.StartInfo.FileName = sFile
                Proc.StartInfo.CreateNoWindow = True
                Proc.StartInfo.ErrorDialog = True
                ' Shell execution is needed because FileName is a document, not a program. The
                ' file opens with the application associated with .csv. ErrorDialog only takes
                ' effect with shell execution.
                Proc.StartInfo.UseShellExecute = True
                Proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal

                WindowsAPI.PrepararAperturaConProgramaAsociado(Proc.StartInfo)
                Proc.Start()
                ' Disposing only frees the Process object; the opened application keeps running.
                Proc.Dispose()

            Catch ex As Exception
                'Capturamos la  excepción, que se mostrará por pantalla 
                'y/o se añadirá a fichero o a la tabla de Log de errores
                Recursos.Comun.ControlErrores.LogModulo(ex, True)
            Finally
                System.GC.Collect()
                System.GC.WaitForPendingFinalizers()

                oLibro = Nothing
                oExcel = Nothing
                Map3 = Nothing
                System.GC.Collect()
                System.GC.WaitForPendingFinalizers()
            End Try
        End Sub

        ''' <summary>
        ''' Matricula alumnos en un curso en la plataforma
        ''' </summary>
        ''' <param name="idAlumnoCurso">Identificador del alumno en el curso</param>
        ''' <param name="cadenaIdsAlumnosCurso">Cadena co IdAlumnoCurso separadas por coma que indica los alumnos a matricular en la plataforma</param>
        ''' <param name="calculoFechaFinPlataforma">Establece el cálculo de la fecha de fin de acceso al curso en la plataforma</param>
        ''' <param name="mostrarMensajeResumen">Establece si se desea o no mostrar el resumen de las operaciones realizadas tras matricular a los alumnos del curso</param>
        ''' <param name="barraProgreso">Referencia al objeto que representa una barra de progreso</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Overloads Shared Function MatriculaAlumnosPlataforma(ByVal idAlumnoCurso As Integer,
                                                                     ByVal cadenaIdsAlumnosCurso As String,
                                                                     ByVal calculoFechaFinPlataforma As ModoCalculoFechaFinPlataforma,
                                                                     ByVal mostrarMensajeResumen As Boolean,
                                                                     Optional ByRef barraProgreso As System.Windows.Forms.ProgressBar = Nothing) As Boolean
            ' Set only after a successful login, so logout is attempted only for a session
            ' actually opened.
            Dim cerrarSesion As Boolean
            ' Each of these strings collects one course code or student name per line for the
            ' alert report. An empty string means no alert of that kind.
            Dim sin_codigo_plataforma As String = String.Empty
            Dim error_al_guardar_url_plataforma As String = String.Empty
            Dim fecha_de_cancelacion_no_valida As String = String.Empty
            Dim sin_estado_ok_dinamizador_gestion_mas_plataforma As String = String.Empty
            Dim correo_electronico_alumno_duplicado As String = String.Empty
            Dim error_en_crear_usuario_en_plataforma As String = String.Empty
            Dim error_en_matriculacion_en_curso_en_plataforma As String = String.Empty
            Dim error_en_alta_de_usuario_en_grupo_plataforma As String = String.Empty
            Dim error_al_matricular_grupos_en_plataforma As String = String.Empty
            Dim error_en_modificacion_correo_electronico_alumno_en_plataforma As String = String.Empty
            ' The summary and the return value compare this with contadorMatriculacionPlataforma.
            Dim contadorAlumnosEnCursos As Integer = 0

            Dim entidadAlumno As Integer
            Dim contadorGruposAltaEnPlan As Integer = 0
            Dim contadorMatriculacionPlataforma As Integer = 0
            Dim grupos() As String
            Dim contadorBucleGrupo As Integer
            Dim idAlumno As Integer
            Dim datosAlumno As DataRow
            Dim alumnoCreado As Boolean = False
            Dim sLogin As String = String.Empty
            Dim sPass As String = String.Empty
            Dim sNombre As String = String.Empty
            Dim sApellidos As String = String.Empty
            Dim EmailAlumnoPlataforma As String = String.Empty
            Dim SDBFinFormatos As String = String.Empty
            Dim FinCursoFormatos As String = String.Empty
            Dim dtAlumPlat As DataTable
            Dim servicio As New PlataformaSelf.SelfUsersMgmt
            Dim intervaloCaracteresInicioVisibles As String = String.Empty
            Dim intervaloCaracteresFinVisibles As String = String.Empty
            Dim gruposVisiblesCurso As String = String.Empty
            Dim datosMatriculacion As DataRow
            Dim dtMatriculaciones As DataTable
            Dim dtDatosPlataforma As DataTable
            Dim parametros As Recursos.Comun.Datos.GestorParametros

            ' Exactly one selector must be given: a positive id or a non-empty id list. The list
            ' must not be Nothing, since Trim is called on it. The public overloads pass
            ' String.Empty when the id is used.
            If idAlumnoCurso <= 0 And cadenaIdsAlumnosCurso.Trim = String.Empty Then
                Throw New ArgumentException("Se requiere que uno de los dos parámetros (IdAlumnoCurso o CadenaIdsAlumnosCurso) tenga un valor.")
            End If

            If idAlumnoCurso > 0 And cadenaIdsAlumnosCurso.Trim <> String.Empty Then
                Throw New ArgumentException("Debe establecerse el valor únicamente para un parámetro: IdAlumnoCurso o CadenaIdsAlumnosCurso.")
            End If

            'Cargamos los datos del alumno
            parametros = New Recursos.Comun.Datos.GestorParametros()

            If idAlumnoCurso > 0 Then
                parametros.Add("@IdAlumnoCurso", idAlumnoCurso)
            Else
                parametros.Add("@CadenaIdsAlumnosCurso", cadenaIdsAlumnosCurso)
            End If

            parametros.Add("@MatriculacionNormal", CInt(calculoFechaFinPlataforma))

            'Obtenemos los datos necesarios para realizar la operación
            dtMatriculaciones = Recursos.Comun.Datos.Select("up_fx_AlumnosCurso_Select_DatosMatriculacionPlataforma", parametros)

            If barraProgreso IsNot Nothing Then
                ' Maximum is the row count, but Value only advances for rows that reach the
                ' enrolment step, so the bar may stop short.
                barraProgreso.Maximum = dtMatriculaciones.Rows.Count
            End If

            ' An ASMX proxy keeps no cookies unless it has a CookieContainer. The session opened
            ' by SOAPValidateUser is carried in that cookie, so every later SOAP call on servicio
            ' depends on this being set before the login.
            servicio.CookieContainer = New CookieContainer

            ' With no rows, nothing is requested from the platform and no session is opened.
            If dtMatriculaciones.Rows.Count > 0 Then
                'Cargamos los datos de conexión con la plataforma
                dtDatosPlataforma = Recursos.Comun.Datos.Select("up_fx_Config_Select_ConexionPlataforma")
                If dtDatosPlataforma.Rows.Count > 0 Then
                    ' Only -1 counts as validated; any other value aborts before any row is
                    ' processed. With no configuration row, no login is attempted.
                    If servicio.SOAPValidateUser(CStr(dtDatosPlataforma.Rows(0).Item("UsuarioPlataforma")), CStr(dtDatosPlataforma.Rows(0).Item("PasswordPlataforma"))) = -1 Then
                        cerrarSesion = True
                    Else
                        Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                    End If
                End If
            End If

            Try
            For Each datosMatriculacion In dtMatriculaciones.Rows

                ' And, not AndAlso, so GenerarDireccionCampusPlataforma runs for every row in both
                ' modes, but its failure stops the row only in normal enrolment. In extension mode
                ' a failure falls through to the group sequence check.
                If GenerarDireccionCampusPlataforma(CInt(datosMatriculacion("IdCurso"))) = False And calculoFechaFinPlataforma = ModoCalculoFechaFinPlataforma.MatriculacionNormal Then
                    ' The course code is listed and the alert sent only the first time the code
                    ' appears in this run.
                    If (vbCrLf & error_al_guardar_url_plataforma).Contains(vbCrLf & CStr(datosMatriculacion("CodigoPlanAccionCurso")).Trim & vbCrLf) = False Then
                        error_al_guardar_url_plataforma &= CStr(datosMatriculacion("CodigoPlanAccionCurso")).Trim & vbCrLf
                        Recursos.Comun.Datos.Execute("up_EnvioAvisoPorEvento", "@IdAviso", 58, "@IdAuxiliar", CInt(datosMatriculacion("IdCurso")))
                    End If
                ElseIf GenerarSecuenciaCursosGruposPlataforma(CInt(datosMatriculacion("IdCurso"))) = True Then
                    ' Counted for every row whose group sequence is generated, including rows
                    ' rejected by the checks below, so rejections show as not done in the summary.
                    contadorMatriculacionPlataforma += 1
                    'Comprobamos que se puede realizar
                    If CStr(datosMatriculacion.Item("CadenaInicioMatriculacion")).Trim = String.Empty Then
                        ' The checks run in this order, and the first that fails decides the
                        ' single list the row goes to.
                        If (vbCrLf & sin_codigo_plataforma).Contains(vbCrLf & CStr(datosMatriculacion("CodigoPlanAccionCurso")).Trim & vbCrLf) = False Then
                            sin_codigo_plataforma &= CStr(datosMatriculacion("CodigoPlanAccionCurso")).Trim & vbCrLf
                        End If
                    ElseIf datosMatriculacion.Item("FechaFin") Is DBNull.Value Then
                        If (vbCrLf & fecha_de_cancelacion_no_valida).Contains(vbCrLf & CStr(datosMatriculacion("NombreApellidosAlumno")).Trim & vbCrLf) = False Then
                            fecha_de_cancelacion_no_valida &= CStr(datosMatriculacion("NombreApellidosAlumno")).Trim & vbCrLf
                        End If
                    ElseIf (CInt(datosMatriculacion("AltaPlataforma")) <> EstadosPlataforma.GestionMasPlataforma And calculoFechaFinPlataforma = ModoCalculoFechaFinPlataforma.AmpliacionMatricula) Or
                           (CInt(datosMatriculacion("AltaPlataforma")) <> EstadosPlataforma.OkDinamizador And calculoFechaFinPlataforma = ModoCalculoFechaFinPlataforma.MatriculacionNormal) Then
                        'El alumno no puede acceder.
                        If (vbCrLf & sin_estado_ok_dinamizador_gestion_mas_plataforma).Contains(vbCrLf & CStr(datosMatriculacion("NombreApellidosAlumno")).Trim & vbCrLf) = False Then
                            ' The required state depends on the mode: normal enrolment needs
                            ' OkDinamizador, extension needs GestionMasPlataforma.
                            sin_estado_ok_dinamizador_gestion_mas_plataforma &= CStr(datosMatriculacion("NombreApellidosAlumno")).Trim & vbCrLf
                        End If
                    Else
                        'Componemos los datos a utilizar.
                        idAlumno = CInt(datosMatriculacion("IdAlumno"))
                        ' The ByVal parameter is reused per row for the update below; the caller's
                        ' value is unaffected. idAlumno holds the row's IdAlumno, used for
                        ' the Alumnos updates.
                        idAlumnoCurso = CInt(datosMatriculacion("IdAlumnoCurso"))
                        sLogin = CStr(datosMatriculacion("UsuarioWeb"))
                        sPass = CStr(datosMatriculacion("ClaveWeb"))
                        sNombre = CStr(datosMatriculacion("NombreAlumno"))
                        sApellidos = CStr(datosMatriculacion("PrimerApellidoAlumno")) & " " & CStr(datosMatriculacion("SegundoApellidoAlumno"))
                        EmailAlumnoPlataforma = CStr(Recursos.Comun.Datos.IsNull(datosMatriculacion("EmailAlumno"), String.Empty))
                        ' FechaFin feeds @FechaFinAccesoCursoPlataforma. FechaFinCurso is the date
                        ' sent when the account is created.
                        FinCursoFormatos = Format(CStr(datosMatriculacion("FechaFin")), "Short Date")
                        SDBFinFormatos = Format(CStr(datosMatriculacion("FechaFinCurso")), "Short Date")

                        'Buscamos los datos para poder realizar la operación
                        datosAlumno = Recursos.Comun.Datos.SelectRegistro("up_fx_AlumnosCurso_Select_DatosMatriculacionPlataforma", "@IdAlumnoCurso", datosMatriculacion.Item("IdAlumnoCurso"))

                        ' The visible intervals and group list come from a second query for this
                        ' one student. The batch row only supplies the emptiness check on
                        ' CadenaInicioMatriculacion.
                        intervaloCaracteresInicioVisibles = CStr(datosAlumno.Item("CadenaInicioMatriculacion"))
                        intervaloCaracteresFinVisibles = CStr(datosAlumno.Item("CadenaFinMatriculacion"))
                        gruposVisiblesCurso = CStr(datosAlumno.Item("CadenaGruposMatriculacion"))

                        'Cargamos los datos del alumno en la plataforma
                        If datosMatriculacion.Item("IdVirtualiaAlumno") Is DBNull.Value OrElse CInt(datosMatriculacion.Item("IdVirtualiaAlumno")) = 0 Then
                            'No existe, se intenta matricular de nuevo
                            alumnoCreado = True
                        Else
                            dtAlumPlat = CogeDatosAlumnoPlataforma(CInt(datosMatriculacion.Item("IdVirtualiaAlumno")))

                            If dtAlumPlat Is Nothing Then
                                'El usuario no existe, volver a crearlo.
                                If MsgBox("El alumno " & sNombre & " " & sApellidos & " ya no existe en la plataforma. " & vbCrLf &
                                          "Puede volver a generarlo para matricularlo en el curso perdiendo los datos de los cursos realizados anteriormente en la plataforma." & vbCrLf &
                                          "¿Desea continuar y volver a generar el alumno en la plataforma?", MsgBoxStyle.YesNo, "Nuevo Alumno") = MsgBoxResult.Yes Then
                                    ' The reset is written both to the database and to the
                                    ' in-memory row, so the check below sees 0 and creates a new
                                    ' account instead of joining the missing one.
                                    Recursos.Comun.Datos.Execute("up_fx_Alumnos_Update_IdVirtualia", "@IdAlumno", idAlumno, "@IdVirtualiaAlu", 0)
                                    datosMatriculacion.Item("IdVirtualiaAlumno") = 0
                                    alumnoCreado = True
                                Else
                                    ' The user declined, so nothing is created or updated and the
                                    ' row shows as not done. The progress bar still advances.
                                    alumnoCreado = False
                                End If
                            Else
                                alumnoCreado = True
                            End If
                        End If
                        dtAlumPlat = Nothing
                        If alumnoCreado Then
                            ' Null or 0 means the student has no platform account yet, so one is
                            ' created. Otherwise the existing account is joined to the courses.
                            If datosMatriculacion.Item("IdVirtualiaAlumno") Is DBNull.Value OrElse CInt(datosMatriculacion.Item("IdVirtualiaAlumno")) = 0 Then

                                Try
                                    'Damos de alta al alumno en la plataforma
                                    entidadAlumno = servicio.SOAPAddStudent2(sLogin, sPass, sNombre, sApellidos, EmailAlumnoPlataforma, SDBFinFormatos, intervaloCaracteresInicioVisibles, intervaloCaracteresFinVisibles, String.Empty)
                                Catch ex As Exception
                                    ' Inside a Catch the Err object reflects the caught exception.
                                    ' Only this number is listed as a duplicate email; any other
                                    ' failure goes to the creation error list.
                                    If Err.Number = -2147219647 Then
                                        If (vbCrLf & correo_electronico_alumno_duplicado).Contains(vbCrLf & CStr(datosMatriculacion("NombreApellidosAlumno")).Trim & " --> ") = False Then
                                            correo_electronico_alumno_duplicado &= CStr(datosMatriculacion("NombreApellidosAlumno")).Trim & _
                                                                                  " --> " & CStr(datosMatriculacion("EmailAlumno")).Trim & vbCrLf
                                        End If
                                    Else
                                        If InStr(vbCrLf & error_en_crear_usuario_en_plataforma, vbCrLf & CStr(datosMatriculacion("NombreApellidosAlumno")).Trim & vbCrLf) = 0 Then
                                            error_en_crear_usuario_en_plataforma &= CStr(datosMatriculacion("NombreApellidosAlumno")).Trim & vbCrLf
                                        End If
                                    End If

                                    ' Skips the database update, the success counter and the
                                    ' progress bar for this student. The row still counts as
                                    ' processed, so it shows as not done in the summary.
                                    Continue For
                                End Try

                                ' A zero id is not stored, so IdVirtualiaAlumno stays empty and
                                ' the next run tries to create the account again.
                                If entidadAlumno <> 0 Then
                                    Recursos.Comun.Datos.Execute("up_fx_Alumnos_Update_IdVirtualia", "@IdAlumno", idAlumno, "@IdVirtualiaAlu", entidadAlumno)
                                Else
                                    If InStr(vbCrLf & error_en_crear_usuario_en_plataforma, vbCrLf & CStr(datosMatriculacion("NombreApellidosAlumno")).Trim & vbCrLf) = 0 Then
                                        error_en_crear_usuario_en_plataforma &= CStr(datosMatriculacion("NombreApellidosAlumno")).Trim & vbCrLf
                                    End If
                                    Continue For
                                End If
                            Else
                                'El alumno ya existe, no lo damos de alta de nuevo.
                                entidadAlumno = CInt(datosMatriculacion.Item("IdVirtualiaAlumno"))

                                ' An existing account is only joined to the courses; a new account
                                ' receives the same intervals through SOAPAddStudent2.
                                Try
                                    'Realizamos la matriculación en el curso
                                    servicio.SOAPJoinUserToCoursesById2(entidadAlumno, intervaloCaracteresInicioVisibles, intervaloCaracteresFinVisibles, "")
                                Catch ex As Exception
                                    If Err.Number <> 0 Then
                                        If (vbCrLf & error_en_matriculacion_en_curso_en_plataforma).Contains(vbCrLf & CStr(datosMatriculacion("NombreApellidosAlumno")).Trim & vbCrLf) = False Then
                                            error_en_matriculacion_en_curso_en_plataforma &= CStr(datosMatriculacion("NombreApellidosAlumno")).Trim & vbCrLf
                                        End If
                                    End If
                                    Continue For
                                End Try
                            End If

                            parametros = New Recursos.Comun.Datos.GestorParametros()
                            parametros.Add("@IdAlumnoCurso", idAlumnoCurso)

                            ' Normal enrolment moves the student to GestionMasPlataforma, the
                            ' state extension mode requires, so a student enrolled normally can
                            ' later be extended.
                            If calculoFechaFinPlataforma = ModoCalculoFechaFinPlataforma.MatriculacionNormal Then
                                parametros.Add("@AltaPlataForma", EstadosPlataforma.GestionMasPlataforma)
                            Else
                                ' Extension mode keeps the current state and clears the NoValido
                                ' and AluFinalizado flags.
                                parametros.Add("@AltaPlataForma", CInt(datosMatriculacion.Item("AltaPlataforma")))
                                parametros.Add("@NoValido", 0)
                                parametros.Add("@AluFinalizado", 0)
                            End If

                            ' And does not short-circuit, so all five fields are converted and
                            ' none may be DBNull. The access end date is sent only when
                            ' disconnection is active, AcademiaFete is 0 and TipoPlan is not
                            ' Demanda, FormacionPrivada or PCS.
                            If CInt(datosMatriculacion.Item("ActivarDesconexion")) = 1 And CInt(datosMatriculacion.Item("AcademiaFete")) = 0 And CInt(datosMatriculacion.Item("TipoPlan")) <> TiposPlanes.Demanda And CInt(datosMatriculacion.Item("TipoPlan")) <> TiposPlanes.FormacionPrivada And CInt(datosMatriculacion.Item("TipoPlan")) <> TiposPlanes.PCS Then
                                parametros.Add("@FechaFinAccesoCursoPlataforma", FinCursoFormatos)
                            End If
                            Recursos.Comun.Datos.Execute("up_fx_AlumnosCurso_Update_AltaPlataforma", parametros)

                            ' The row counts as done once it is updated. Later failures to join
                            ' groups or change credentials appear only in the alert report.
                            contadorAlumnosEnCursos += 1

                            'Si es gestión + plataforma, continúa la matriculación de grupos del alumno.
                            If calculoFechaFinPlataforma = ModoCalculoFechaFinPlataforma.MatriculacionNormal Then
                                'matriculamos en los grupos del plan
                                grupos = Split(gruposVisiblesCurso, "|")
                                ' Group ids are separated by "|". For example, "12|0|34" joins
                                ' groups 12 and 34, and entries of 0 or less are skipped. Every
                                ' non-empty entry must convert with CInt; empty entries, such as
                                ' the one an empty list splits into, are skipped.
                                For contadorBucleGrupo = 0 To UBound(grupos)
                                    If grupos(contadorBucleGrupo).Trim <> String.Empty AndAlso CInt(grupos(contadorBucleGrupo)) > 0 Then
                                        Try
                                            'Matriculamos al alumno en el grupo
                                            servicio.SOAPAddUsersToGroup(CInt(grupos(contadorBucleGrupo)), CStr(entidadAlumno))
                                            ' Counts group joins, not students: one student joined
                                            ' to three groups adds 3.
                                            contadorGruposAltaEnPlan += 1
                                        Catch ex As Exception
                                            If (vbCrLf & error_en_alta_de_usuario_en_grupo_plataforma).Contains(vbCrLf & CStr(datosMatriculacion("NombreApellidosAlumno")).Trim & vbCrLf) = False Then
                                                error_en_alta_de_usuario_en_grupo_plataforma &= CStr(datosMatriculacion("NombreApellidosAlumno")).Trim & vbCrLf
                                            End If
                                        End Try
                                    End If
                                Next
                            End If

                            'Cambiamos el usuario y la contraseña del alumno plataforma para que sea igual al de la web.
                            If calculoFechaFinPlataforma = ModoCalculoFechaFinPlataforma.MatriculacionNormal AndAlso CambiarCredencialesAccesoAlumnoPlataforma(idAlumno, idAlumnoCurso) = False Then
                                ' Runs only in normal enrolment; AndAlso keeps the credential
                                ' change from running in extension mode.
                                error_en_modificacion_correo_electronico_alumno_en_plataforma &= CStr(datosMatriculacion("NombreApellidosAlumno")).Trim & vbCrLf
                            End If
                        End If
                        If Not barraProgreso Is Nothing Then
                            barraProgreso.Value += 1
                        End If
                    End If
                Else
                    ' Rows whose group sequence cannot be generated are reported by Codigo and not
                    ' counted as processed.
                    error_al_matricular_grupos_en_plataforma &= CStr(datosMatriculacion("Codigo")) & vbCrLf
                End If
            Next

            If mostrarMensajeResumen = True Then
                Dim mensaje As String
                Dim alumnosNoGestionados As Integer
                'Informe de alertas.
                If Not String.IsNullOrEmpty(sin_codigo_plataforma & error_al_matricular_grupos_en_plataforma & error_al_guardar_url_plataforma & fecha_de_cancelacion_no_valida & sin_estado_ok_dinamizador_gestion_mas_plataforma & correo_electronico_alumno_duplicado & error_en_crear_usuario_en_plataforma & _
                                            error_en_matriculacion_en_curso_en_plataforma & error_en_alta_de_usuario_en_grupo_plataforma & error_en_modificacion_correo_electronico_alumno_en_plataforma) Then
                    ' A section appears only when its list has content, in this fixed order. The
                    ' state name shown follows the mode.
                    mensaje = "Se han producido las siguientes alertas durante el proceso:" & vbCrLf & vbCrLf & _
                                CStr(IIf(String.IsNullOrEmpty(sin_codigo_plataforma), String.Empty, "- Cursos sin código de plataforma asociado:" & vbCrLf & sin_codigo_plataforma)) & _
                                CStr(IIf(String.IsNullOrEmpty(error_al_matricular_grupos_en_plataforma), String.Empty, "- Cursos que han dado error al crear los grupos en la plataforma:" & vbCrLf & error_al_matricular_grupos_en_plataforma)) & _
                                CStr(IIf(String.IsNullOrEmpty(error_al_guardar_url_plataforma), String.Empty, "- Cursos que han dado error al guardar la dirección URL del campus (compruebe que la URL del plan o la acción coincide con la URL prevista del curso):" & vbCrLf & error_al_guardar_url_plataforma)) & _
                                CStr(IIf(String.IsNullOrEmpty(fecha_de_cancelacion_no_valida), String.Empty, "- Alumnos con fecha de cancelación no válida:" & vbCrLf & fecha_de_cancelacion_no_valida)) & _
                                CStr(IIf(String.IsNullOrEmpty(sin_estado_ok_dinamizador_gestion_mas_plataforma), String.Empty, "- Alumnos sin el estado " & CStr(IIf(calculoFechaFinPlataforma = ModoCalculoFechaFinPlataforma.MatriculacionNormal, """Ok dinamizador""", """Gestión + plataforma""")) & ":" & vbCrLf & sin_estado_ok_dinamizador_gestion_mas_plataforma)) & _
                                CStr(IIf(String.IsNullOrEmpty(correo_electronico_alumno_duplicado), String.Empty, "- Alumnos cuyo correo electrónico ya existe para otro alumno de la plataforma:" & vbCrLf & correo_electronico_alumno_duplicado)) & _
                                CStr(IIf(String.IsNullOrEmpty(error_en_crear_usuario_en_plataforma), String.Empty, "- Alumnos que han provocado un error al darlos de alta en la plataforma:" & vbCrLf & error_en_crear_usuario_en_plataforma)) & _
                                CStr(IIf(String.IsNullOrEmpty(error_en_matriculacion_en_curso_en_plataforma), String.Empty, "- Alumnos que han provocado un error al matricularlos en el curso en la plataforma:" & vbCrLf & error_en_matriculacion_en_curso_en_plataforma)) & _
                                CStr(IIf(String.IsNullOrEmpty(error_en_alta_de_usuario_en_grupo_plataforma), String.Empty, "- Alumnos que han provocado un error al introducirlos en el grupo en la plataforma:" & vbCrLf & error_en_alta_de_usuario_en_grupo_plataforma)) & _
                                CStr(IIf(String.IsNullOrEmpty(error_en_modificacion_correo_electronico_alumno_en_plataforma), String.Empty, "- Alumnos que han dado error al modificar el usuario y la contraseña en la plataforma:" & vbCrLf & error_en_modificacion_correo_electronico_alumno_en_plataforma))
                    MsgBox(mensaje, MsgBoxStyle.Information, "Informe de alertas")
                End If

                'Informe de resultados.
                alumnosNoGestionados = contadorMatriculacionPlataforma - contadorAlumnosEnCursos
                ' Zero prints "Ninguna" or "Ningún", and 1 or less uses the singular. Example: 5
                ' processed and 3 done gives 2 not done.
                mensaje = "Resumen de las operaciones realizadas:" & vbCrLf & vbCrLf & _
                          CStr(IIf(contadorMatriculacionPlataforma = 0, "Ninguna", contadorMatriculacionPlataforma)) & CStr(IIf(contadorMatriculacionPlataforma <= 1, " matriculación procesada.", " matriculaciones procesadas.")) & vbCrLf & _
                          CStr(IIf(contadorAlumnosEnCursos = 0, "Ninguna", contadorAlumnosEnCursos)) & CStr(IIf(contadorAlumnosEnCursos <= 1, " matriculación realizada con éxito.", " matriculaciones realizadas con éxito.")) & vbCrLf & _
                          CStr(IIf(alumnosNoGestionados = 0, "Ninguna", alumnosNoGestionados)) & CStr(IIf(alumnosNoGestionados <= 1, " matriculación no realizada.", " matriculaciones no realizadas.")) & vbCrLf & _
                          CStr(IIf(contadorGruposAltaEnPlan = 0, "Ningún", contadorGruposAltaEnPlan)) & CStr(IIf(contadorGruposAltaEnPlan <= 1, " alta de alumnos en grupos.", " altas de alumnos en grupos."))
                MsgBox(mensaje, MsgBoxStyle.Information, "Informe de resultados")
            End If

            Finally
            If cerrarSesion = True Then
                servicio.SOAPLogOutUser()
            End If
            ' The logout and this Dispose also run when an exception leaves the loop.
            servicio.Dispose()
            End Try

            ' True only when every row counted as processed was also updated. A row the user
            ' declines to recreate, or one that fails on the platform, makes it False. Rows
            ' stopped by the URL or group sequence checks are never counted, so they do not.
            Return contadorMatriculacionPlataforma = contadorAlumnosEnCursos
        End Function

        ''' <overloads>
        ''' Matricula alumnos en un curso en la plataforma
        ''' </overloads>
        ''' <summary>
        ''' Matricula alumnos en un curso en la plataforma
        ''' </summary>
        ''' <param name="idAlumnoCurso">Identificador del alumno en el curso</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' Se trata de la sobrecarga del método que utiliza el modo de cálculo de la fecha de fin de plataforma de matriculación normal.
        ''' </remarks>
        Public Overloads Shared Function MatriculaAlumnosPlataforma(ByVal idAlumnoCurso As Integer) As Boolean
            ' String.Empty leaves the id as the only selector, with normal enrolment and the
            ' summary shown.
            Return MatriculaAlumnosPlataforma(idAlumnoCurso, String.Empty, ModoCalculoFechaFinPlataforma.MatriculacionNormal, True)
        End Function

        ''' <summary>
        ''' Matricula alumnos en un curso en la plataforma según un modo de cálculo de la fecha de fin de plataforma
        ''' </summary>
        ''' <param name="idAlumnoCurso">Identificador del alumno en el curso</param>
        ''' <param name="calculoFechaFinPlataforma">Modo de cálculo de fecha de fin de plataforma</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MatriculaAlumnosPlataforma(ByVal idAlumnoCurso As Integer,
                                                                    ByVal calculoFechaFinPlataforma As ModoCalculoFechaFinPlataforma) As Boolean
            Return MatriculaAlumnosPlataforma(idAlumnoCurso, String.Empty, calculoFechaFinPlataforma, True)
        End Function

        ''' <summary>
        ''' Matricula alumnos en un curso en la plataforma y establece si mostrar o no el resumen de las
        ''' operaciones realizadas
        ''' </summary>
        ''' <param name="idAlumnoCurso">Identificador del alumno en el curso</param>
        ''' <param name="mostrarMensajeResumen">Indica si desea mostrar el mensaje de resumen de las operaciones realizadas al realizar la matriculación de los alumnos del curso</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' Se trata de una sobrecarga que usa el modo de cálculo de la fecha de fin de plataforma de matriculación normal.
        ''' </remarks>
        Public Overloads Shared Function MatriculaAlumnosPlataforma(ByVal idAlumnoCurso As Integer,
                                                                    ByVal mostrarMensajeResumen As Boolean) As Boolean
            Return MatriculaAlumnosPlataforma(idAlumnoCurso, String.Empty, ModoCalculoFechaFinPlataforma.MatriculacionNormal, mostrarMensajeResumen)
        End Function

        ''' <summary>
        ''' Matricula alumnos en un curso en la plataforma según el modo de cálculo de la fecha de fin de plataforma y establece si mostrar
        ''' o no el resumen de las operaciones realizadas
        ''' </summary>
        ''' <param name="idAlumnoCurso">Identificador del alumno en el curso</param>
        ''' <param name="calculoFechaFinPlataforma">Modo de cálculo de la fecha de fin de plataforma</param>
        ''' <param name="mostrarMensajeResumen">Establece si se desea mostrar o no el resumen de las operaciones realizadas tras matricular a los alumnos del curso</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MatriculaAlumnosPlataforma(ByVal idAlumnoCurso As Integer,
                                                                    ByVal calculoFechaFinPlataforma As ModoCalculoFechaFinPlataforma,
                                                                    ByVal mostrarMensajeResumen As Boolean) As Boolean
            Return MatriculaAlumnosPlataforma(idAlumnoCurso, String.Empty, calculoFechaFinPlataforma, mostrarMensajeResumen)
        End Function

        ''' <summary>
        ''' Matricula alumnos en un curso en la plataforma según el modo de cálculo de la fecha de fin de plataforma, con la posiblidad de
        ''' mostrar o no el resumen de las operaciones realizadas y con el uso de una barra de progreso
        ''' </summary>
        ''' <param name="idAlumnoCurso">Identificador del alumno en el curso</param>
        ''' <param name="calculoFechaFinPlataforma">Modo de cálculo de la fecha de fin de plataforma</param>
        ''' <param name="mostrarMensajeResumen">Establece si se desea mostrar o no el resumen de las operaciones realizadas tras matricular a los alumnos del curso</param>
        ''' <param name="barraProgreso">Referencia al objeto que representa una barra de progreso</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MatriculaAlumnosPlataforma(ByVal idAlumnoCurso As Integer,
                                                                    ByVal calculoFechaFinPlataforma As ModoCalculoFechaFinPlataforma,
                                                                    ByVal mostrarMensajeResumen As Boolean,
                                                                    ByRef barraProgreso As System.Windows.Forms.ProgressBar) As Boolean
            Return MatriculaAlumnosPlataforma(idAlumnoCurso, String.Empty, calculoFechaFinPlataforma, mostrarMensajeResumen, barraProgreso)
        End Function

        ''' <summary>
        ''' Método sobrecargado para matricular alumnos mediante el parámetro IdsAlumnosCurso
        ''' </summary>
        ''' <param name="cadenaIdsAlumnosCurso">Cadena co IdAlumnoCurso separadas por coma que indica los alumnos a matricular en la plataforma</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MatriculaAlumnosPlataforma(ByVal cadenaIdsAlumnosCurso As String) As Boolean
            ' Id 0 leaves the list as the only selector.
            Return MatriculaAlumnosPlataforma(0, cadenaIdsAlumnosCurso, ModoCalculoFechaFinPlataforma.MatriculacionNormal, True)
        End Function

        ''' <summary>
        ''' Método sobrecargado para matricular alumnos mediante el parámetro IdsAlumnosCurso
        ''' </summary>
        ''' <param name="cadenaIdsAlumnosCurso">Cadena co IdAlumnoCurso separadas por coma que indica los alumnos a matricular en la plataforma</param>
        ''' <param name="calculoFechaFinPlataforma">Modo de cálculo de la fecha de fin de plataforma</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MatriculaAlumnosPlataforma(ByVal cadenaIdsAlumnosCurso As String,
                                                                    ByVal calculoFechaFinPlataforma As ModoCalculoFechaFinPlataforma) As Boolean
            Return MatriculaAlumnosPlataforma(0, cadenaIdsAlumnosCurso, calculoFechaFinPlataforma, True)
        End Function

        ''' <summary>
        ''' Método sobrecargado para matricular alumnos mediante el parámetro IdsAlumnosCurso
        ''' </summary>
        ''' <param name="cadenaIdsAlumnosCurso">Cadena co IdAlumnoCurso separadas por coma que indica los alumnos a matricular en la plataforma</param>
        ''' <param name="mostrarMensajeResumen">Establece si se desea o no mostrar el resumen de las operaciones realizadas tras matricular a los alumnos del curso</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MatriculaAlumnosPlataforma(ByVal cadenaIdsAlumnosCurso As String,
                                                                    ByVal mostrarMensajeResumen As Boolean) As Boolean
            Return MatriculaAlumnosPlataforma(0, cadenaIdsAlumnosCurso, ModoCalculoFechaFinPlataforma.MatriculacionNormal, mostrarMensajeResumen)
        End Function

        ''' <summary>
        ''' Método sobrecargado para matricular alumnos en un curso en la plataforma mediante el parámetro IdsAlumnosCurso
        ''' </summary>
        ''' <param name="cadenaIdsAlumnosCurso">Cadena co IdAlumnoCurso separadas por coma que indica los alumnos a matricular en la plataforma</param>
        ''' <param name="calculoFechaFinPlataforma">Modo de cálculo de fecha de fin de plataforma</param>
        ''' <param name="mostrarMensajeResumen">Establece si se desea o no mostrar el resumen de las operaciones realizadas tras matricular a los alumnos del curso</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MatriculaAlumnosPlataforma(ByVal cadenaIdsAlumnosCurso As String,
                                                                    ByVal calculoFechaFinPlataforma As ModoCalculoFechaFinPlataforma,
                                                                    ByVal mostrarMensajeResumen As Boolean) As Boolean
            Return MatriculaAlumnosPlataforma(0, cadenaIdsAlumnosCurso, calculoFechaFinPlataforma, mostrarMensajeResumen)
        End Function

        ''' <summary>
        ''' Matricula alumnos en un curso en la plataforma según el sistema de cálculo de fecha de fin
        ''' </summary>
        ''' <param name="cadenaIdsAlumnosCurso">Cadena co IdAlumnoCurso separadas por coma que indica los alumnos a matricular en la plataforma</param>
        ''' <param name="calculoFechaFinPlataforma">Modo de cálculo de la fecha de fin de plataforma</param>
        ''' <param name="mostrarMensajeResumen">Establece si se desea o no mostrar el resumen de las operaciones realizadas tras matricular a los alumnos del curso</param>
        ''' <param name="barraProgreso">Referencia al objeto que representa una barra de progreso</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MatriculaAlumnosPlataforma(ByVal cadenaIdsAlumnosCurso As String,
                                                            ByVal calculoFechaFinPlataforma As ModoCalculoFechaFinPlataforma,
                                                            ByVal mostrarMensajeResumen As Boolean,
                                                            ByRef barraProgreso As System.Windows.Forms.ProgressBar) As Boolean
            Return MatriculaAlumnosPlataforma(0, cadenaIdsAlumnosCurso, calculoFechaFinPlataforma, mostrarMensajeResumen, barraProgreso)
        End Function

#End Region

    End Class
End Namespace
