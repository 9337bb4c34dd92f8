' Connects this program's courses and students to an external learning platform through the
' SelfUsersMgmt SOAP proxy. It enrols students in platform courses and groups, edits student data
' and passwords, and creates or renames groups, saving platform ids through stored procedures.
' Each operation builds a new proxy with its own CookieContainer, reads the platform credentials
' from the configuration procedure, validates, makes its call, then logs out and disposes the
' proxy. Enrolment drives group creation: MatriculaAlumnosPlataforma calls
' GenerarSecuenciaCursosGruposPlataforma for each row, which calls AltaGruposPlataforma for each
' missing group, and each of those opens its own session. SOAP faults become Spanish messages
' through ControlErroresPlataforma, and CerrarSesionPlataforma does a best-effort logout on the
' error paths.
Imports System.Web.Services.Protocols
Imports System.Net
Imports System.Xml.XPath
Imports BrataFen.PlataformaSelf
Imports Recursos.Comun
Imports Recursos.Comun.Datos

Namespace ComunFG


Partial Public Class Datos

#Region " Plataforma "

    ''' <summary>
    ''' Enrols every student row of the course on the platform, joins each enrolled student to the
    ''' pipe-separated groups, and optionally shows an alert box and a summary box. Rows whose
    ''' course group sequence fails are listed by course code and left out of all counts. The result
    ''' is True when every counted row was enrolled in its courses, which includes the case of no
    ''' counted rows (0 = 0).
    ''' </summary>
    Public Overloads Shared Function MatriculaAlumnosPlataforma(ByVal idCurso As Integer, _
                                                      ByVal idCursoPlataforma As Integer, _
                                                      ByVal mostrarMensajeResumen As Boolean, _
                                                      ByRef barraProgreso As ProgressBar) As Boolean

        Dim SelfUsers As New SelfUsersMgmt
        Dim desconectar As Boolean
        Dim tabla, tablaConexion As DataTable
        Dim fila As DataRow
        Dim filaResultado As DataRow
        Dim criterios As GestorParametros
        Dim idVirtualiaAlumno As Integer
        Dim indiceGrupo As Integer
        Dim altasRealizadas As Integer, altasPlataforma As Integer, altasGrupoPlataforma As Integer
        Dim cantidadRegistros As Integer
        Dim cantidadRegistrosTratados As Integer
        Dim usuariosNoPlataforma As String = String.Empty
        Dim usuariosErrorCurso As String = String.Empty
        Dim cursoGruposNoPlataforma As String = String.Empty
        Dim usuariosErrorGrupo As String = String.Empty
        Dim cadenaMensaje As String = String.Empty
        Dim matriculacionPlataforma As String
        Dim finMatriculacionPlataforma As String
        Dim gruposMatriculacion As String
        Dim arrayGruposMatriculacion() As String

        matriculacionPlataforma = String.Empty
        finMatriculacionPlataforma = String.Empty
        gruposMatriculacion = String.Empty

        criterios = New GestorParametros
        ' The course id goes in as a string parameter named for a string of ids, so a single id is
        ' sent as text.
        criterios.Add("@CadenaIdsCurso", CStr(idCurso))
        criterios.Add("@MatriculacionNormal", CInt(ModoCalculoFechaFinPlataforma.MatriculacionNormal))
        criterios.Add("@AltaPlataforma", EstadosPlataforma.GestionMasPlataforma)
        ' Columns read from these rows later are IdCurso, AltaPlataforma, NombreApellidosAlumno,
        ' IdVirtualiaAlumno, IdAlumnoCurso and Codigo.
        tabla = [Select]("up_fx_AlumnosCurso_Select_DatosMatriculacionPlataforma", criterios)

        'Si tenemos un barra configurada como barra de progreso, le establecemos el máximo
        If Not barraProgreso Is Nothing Then
            barraProgreso.Maximum = tabla.Rows.Count
        End If

        ' This Try has no Catch, so exceptions still reach the caller, but Finally logs out if the
        ' login succeeded and disposes the proxy.
        Try
        ' The cookie container keeps the session cookie returned by SOAPValidateUser for the later
        ' calls on this same proxy.
        SelfUsers.CookieContainer = New CookieContainer()
        ' Login happens only when there are rows and a configuration row; otherwise desconectar
        ' stays False and no logout is attempted.
        If tabla.Rows.Count > 0 Then
            tablaConexion = [Select]("up_fx_Config_Select_ConexionPlataforma")
            If tablaConexion.Rows.Count > 0 Then
                If SelfUsers.SOAPValidateUser(tablaConexion.Rows(0)("UsuarioPlataforma"), tablaConexion.Rows(0)("PasswordPlataforma")) = True Then
                    desconectar = True
                Else
                    Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                End If
            End If
        End If

        'Creamos los usuarios que no tengan, y la matriculación, tanto si se crea el usuario como si ya ha sido creado
        For Each fila In tabla.Rows
            ' Called once per row. It may create the platform groups for that course. Any
            ' exception it raises leaves this function with no summary.
            If Datos.GenerarSecuenciaCursosGruposPlataforma(fila("IdCurso")) Then
                ' Only rows whose course groups are ready are counted, including students who are
                ' later just listed as not in the platform state.
                cantidadRegistros += 1
                ' Only students in state GestionMasPlataforma are enrolled. The others are just listed
                ' for the alert message.
                If CInt(fila("AltaPlataforma")) <> EstadosPlataforma.GestionMasPlataforma Then
                    ' The list is prefixed with vbNewLine so every name, the first included, is
                    ' bounded by newlines; with the list "Ana Ruiz" & vbNewLine, the name "Ana"
                    ' does not match but "Ana Ruiz" does, so each name is added once.
                    If Not (vbNewLine & usuariosNoPlataforma).Contains(vbNewLine & CType(fila("NombreApellidosAlumno"), String).Trim & vbNewLine) Then
                        usuariosNoPlataforma += CType(fila("NombreApellidosAlumno"), String).Trim & vbNewLine
                    End If
                Else
                    idVirtualiaAlumno = fila("IdVirtualiaAlumno")
                    ' The same procedure is queried again by @IdAlumnoCurso to get this
                    ' enrolment's start, end and group strings, which are passed to the service
                    ' unchanged.
                    filaResultado = SelectRegistro("up_fx_AlumnosCurso_Select_DatosMatriculacionPlataforma", "@IdAlumnoCurso", fila("IdAlumnoCurso"))
                    matriculacionPlataforma = filaResultado("CadenaInicioMatriculacion")
                    finMatriculacionPlataforma = filaResultado("CadenaFinMatriculacion")
                    gruposMatriculacion = filaResultado("CadenaGruposMatriculacion")
                    Try
                        SelfUsers.SOAPJoinUserToCoursesById2(idVirtualiaAlumno, matriculacionPlataforma, finMatriculacionPlataforma, "")
                    Catch ex As Exception
                        ' In a VB Catch block Err holds the caught exception, so the name is
                        ' listed only when its Err.Number is nonzero.
                        If Err.Number Then
                            If Not (vbNewLine & usuariosErrorCurso).Contains(vbNewLine & CType(fila("NombreApellidosAlumno"), String).Trim & vbNewLine) Then
                                usuariosErrorCurso += CType(fila("NombreApellidosAlumno"), String).Trim & vbNewLine
                            End If
                        End If
                        ' Continue For skips the group joins, the success count and the progress
                        ' bar step for this student.
                        Continue For
                    End Try
                    altasRealizadas += 1

                    'Si tiene grupos, los alumnos son matriculados en los mismos.
                    arrayGruposMatriculacion = Split(gruposMatriculacion, "|")
                    ' Each non-empty piece must convert to Integer, and empty pieces or pieces of zero or less are skipped.
                    ' For example, "12|0|15" joins groups 12 and 15.
                    For indiceGrupo = 0 To UBound(arrayGruposMatriculacion)
                        If arrayGruposMatriculacion(indiceGrupo) <> String.Empty AndAlso CType(arrayGruposMatriculacion(indiceGrupo), Integer) > 0 Then
                            Try
                                ' A group failure does not undo the course enrolment: the student
                                ' stays counted as enrolled and is listed once, however many
                                ' groups fail.
                                SelfUsers.SOAPAddUsersToGroup(arrayGruposMatriculacion(indiceGrupo), idVirtualiaAlumno)
                                ' Counts student-group pairs, so one student joined to two groups
                                ' adds 2.
                                altasGrupoPlataforma += 1
                            Catch exc As Exception
                                If Not (vbNewLine & usuariosErrorGrupo).Contains(vbNewLine & CType(fila("NombreApellidosAlumno"), String).Trim & vbNewLine) Then
                                    usuariosErrorGrupo += CType(fila("NombreApellidosAlumno"), String).Trim & vbNewLine
                                End If
                            End Try
                        End If
                    Next

                    'Si hemos terminado de matricular un alumno, actualizamos la barra de progreso
                    If Not barraProgreso Is Nothing Then
                        ' The bar only advances for students whose course enrolment succeeded.
                        barraProgreso.Value += 1
                    End If

                End If
            Else
                ' Course codes are appended once per row with no duplicate check, so a course with
                ' several students can appear several times.
                cursoGruposNoPlataforma += fila("Codigo") & vbNewLine
            End If
        Next

        If mostrarMensajeResumen Then
            ' Joining the four lists tests in one call whether any alert exists.
            If Not String.IsNullOrEmpty(cursoGruposNoPlataforma & usuariosNoPlataforma & usuariosErrorCurso & usuariosErrorGrupo) Then
                cadenaMensaje = "Se han producido las siguientes alertas durante el proceso:" & vbNewLine & vbNewLine & _
                                IIf(String.IsNullOrEmpty(cursoGruposNoPlataforma), String.Empty, "- Cursos que han dado error al crear los grupos en la plataforma:" & vbNewLine & cursoGruposNoPlataforma) & _
                                IIf(String.IsNullOrEmpty(usuariosNoPlataforma), String.Empty, "- Alumnos sin el estado Gestión + plataforma:" & vbNewLine & usuariosNoPlataforma) & _
                                IIf(String.IsNullOrEmpty(usuariosErrorCurso), String.Empty, "- Alumnos que han provocado un error al matricularlos en el curso en la plataforma:" & vbNewLine & usuariosErrorCurso) & _
                                IIf(String.IsNullOrEmpty(usuariosErrorGrupo), String.Empty, "- Alumnos que han provocado un error al introducirlos en el grupo en la plataforma:" & vbNewLine & usuariosErrorGrupo)

                MsgBox(cadenaMensaje, MsgBoxStyle.Information, "Informe de alertas")
            End If

            ' Rows not done equals counted rows minus successes; with 10 counted and 7 enrolled
            ' the summary reports 3 not done, and students outside the platform state fall into
            ' those 3.
            cantidadRegistrosTratados = cantidadRegistros - altasRealizadas

            '20100703 Unificamos aqui con un solo mensaje el resumen de todas las operaciones realizadas
            cadenaMensaje = "Resumen de las operaciones realizadas:" & vbNewLine & vbNewLine & _
                            IIf(cantidadRegistros = 0, "Ninguna", cantidadRegistros) & IIf(cantidadRegistros <= 1, " matriculación procesada.", " matriculaciones procesadas.") & vbNewLine & _
                            IIf(altasRealizadas = 0, "Ninguna", altasRealizadas) & IIf(altasRealizadas <= 1, " matriculación realizada con éxito.", " matriculaciones realizadas con éxito.") & vbNewLine & _
                            IIf(cantidadRegistrosTratados = 0, "Ninguna", cantidadRegistrosTratados) & IIf(cantidadRegistrosTratados <= 1, " matriculación no realizada.", " matriculaciones no realizadas.") & vbNewLine & _
                            IIf(altasGrupoPlataforma = 0, "Ningún", altasGrupoPlataforma) & IIf(altasGrupoPlataforma <= 1, " alta de alumnos en grupos.", " altas de alumnos en grupos.")

            MsgBox(cadenaMensaje, MsgBoxStyle.Information, "Informe de resultados")
        End If

        Finally
        ' Runs even when GenerarSecuenciaCursosGruposPlataforma or a group id conversion throws
        ' partway through the loop.
        If desconectar Then SelfUsers.SOAPLogOutUser()
        SelfUsers.Dispose()
        End Try

        ' Evaluated only when no exception escaped, after the Finally has closed the session.
        If cantidadRegistros = altasRealizadas Then : MatriculaAlumnosPlataforma = True
        Else : MatriculaAlumnosPlataforma = False
        End If

    End Function

    Public Overloads Shared Function MatriculaAlumnosPlataforma(ByVal idCurso As Integer, _
                                                      ByVal idCursoPlataforma As Integer, _
                                                      ByVal mostrarMensajeResumen As Boolean) As Boolean

        ' Passes Nothing for the progress bar, so no bar is updated.
        Return MatriculaAlumnosPlataforma(idCurso, idCursoPlataforma, mostrarMensajeResumen, Nothing)

    End Function

    ''' <summary>
    ''' Changes a platform user's password by id within a single login session. A SOAP fault is
    ''' shown to the user, and any other error goes to ControlErrores.LogModulo; both paths close
    ''' the session and return False.
    ''' </summary>
    Public Shared Function ModificarContraseñaPlataforma(ByVal idUsuario As Integer, _
                                                         ByVal contraseña As String) As Boolean
        Dim SelfUsersMgmt As New SelfUsersMgmt
        Dim desconectar As Boolean
        Dim tabla As DataTable

        Try
            SelfUsersMgmt.CookieContainer = New Net.CookieContainer()

            'Nos autentificamos
            tabla = [Select]("up_fx_Config_Select_ConexionPlataforma")
            ' With no configuration row the change is attempted without logging in.
            If tabla.Rows.Count > 0 Then
                If SelfUsersMgmt.SOAPValidateUser(tabla.Rows(0)("UsuarioPlataforma"), tabla.Rows(0)("PasswordPlataforma")) = True Then
                    desconectar = True
                Else
                    Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                End If
            End If

            SelfUsersMgmt.SOAPChangeUserPWDById(idUsuario, contraseña)

            ' An exception from this logout lands in the Catch blocks, so the method returns False
            ' even though the password call had already returned.
            If desconectar Then SelfUsersMgmt.SOAPLogOutUser()
            SelfUsersMgmt.Dispose()

            Return True

        Catch ex_SOAP As SoapException
            MsgBox("Se ha producido un error en el servicio web." & vbNewLine & ControlErroresPlataforma(ex_SOAP), MsgBoxStyle.Exclamation, "Error")
            CerrarSesionPlataforma(SelfUsersMgmt, desconectar)
            ' Clearing the local reference only; the proxy was already disposed by
            ' CerrarSesionPlataforma.
            SelfUsersMgmt = Nothing
            Return False
        Catch ex As Exception
            ControlErrores.LogModulo(ex, True)
            CerrarSesionPlataforma(SelfUsersMgmt, desconectar)
            SelfUsersMgmt = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Edits a student's login, name, surnames, email and access end date on the platform in one
    ''' session. The two trailing empty strings go to the service as empty values. Error handling
    ''' matches ModificarContraseñaPlataforma: a message or a log entry, then False.
    ''' </summary>
    Public Shared Function ModificarDatosAlumnosPlataforma(ByVal idUsuario As Integer, _
                                                           ByVal usuario As String, _
                                                           ByVal nombre As String, _
                                                           ByVal apellidos As String, _
                                                           ByVal email As String, _
                                                           ByVal fechaFinAcceso As String) As Boolean

        Dim SelfUsersMgmt As New SelfUsersMgmt
        Dim desconectar As Boolean
        Dim tabla As DataTable

        Try
            SelfUsersMgmt.CookieContainer = New Net.CookieContainer()

            'Nos autentificamos
            tabla = [Select]("up_fx_Config_Select_ConexionPlataforma")
            If tabla.Rows.Count > 0 Then
                If SelfUsersMgmt.SOAPValidateUser(tabla.Rows(0)("UsuarioPlataforma"), tabla.Rows(0)("PasswordPlataforma")) = True Then
                    desconectar = True
                Else
                    Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                End If
            End If

            SelfUsersMgmt.SOAPEditStudentByUserId(idUsuario, usuario, nombre, apellidos, email, fechaFinAcceso, String.Empty, String.Empty)

            If desconectar Then SelfUsersMgmt.SOAPLogOutUser()
            SelfUsersMgmt.Dispose()

            Return True

        Catch ex_SOAP As SoapException
            MsgBox("Se ha producido un error en el servicio web." & vbNewLine & ControlErroresPlataforma(ex_SOAP), MsgBoxStyle.Exclamation, "Error")
            CerrarSesionPlataforma(SelfUsersMgmt, desconectar)
            Return False
        Catch ex As Exception
            ControlErrores.LogModulo(ex, True)
            CerrarSesionPlataforma(SelfUsersMgmt, desconectar)
            Return False
        End Try

    End Function

    Public Shared Function ModificarDatosAlumnosPlataforma(ByVal idUsuario As Integer, _
                                                           ByVal usuario As String, _
                                                           ByVal nombre As String, _
                                                           ByVal apellidos As String, _
                                                           ByVal email As String) As Boolean

        ' The overload sends an empty access end date.
        Return ModificarDatosAlumnosPlataforma(idUsuario, usuario, nombre, apellidos, email, String.Empty)

    End Function

    ''' <summary>
    ''' Ensures that every platform course row for the course has a platform group, creating missing
    ''' ones through AltaGruposPlataforma. With no rows, the insert procedure creates them first.
    ''' Returns False only when a group creation reports False, and errors are rethrown to the
    ''' caller.
    ''' </summary>
    Public Shared Function GenerarSecuenciaCursosGruposPlataforma(ByVal idCurso As Integer) As Boolean
        Dim tipoGeneracion As TipoSecuenciaCursosGruposPlataforma = TipoSecuenciaCursosGruposPlataforma.Completa
        Try
            Dim tabla As DataTable = [Select]("up_fx_CursosDeAccion_CursosPlataforma_Select", "@IdCurso", idCurso)

            If tabla.Rows.Count = 0 Then
                tipoGeneracion = TipoSecuenciaCursosGruposPlataforma.Ninguna
            Else
                For Each fila As DataRow In tabla.Rows
                    ' A row whose group id reads as zero (IsNull supplies 0 as the fallback) marks
                    ' the sequence as incomplete.
                    If CInt(IsNull(fila("IdGrupoPlataforma"), 0)) = 0 Then
                        tipoGeneracion = TipoSecuenciaCursosGruposPlataforma.Incompleta
                    End If
                Next
            End If

            Select Case tipoGeneracion
                Case TipoSecuenciaCursosGruposPlataforma.Ninguna
                    ' Creates the platform course rows for the course, which are then read back
                    ' and given groups below.
                    Execute("up_fx_CursosDeAccion_CursosPlataforma_Insert_PorCurso", "@IdCurso", idCurso)
                    GenerarSecuenciaCursosGruposPlataforma = True
                Case TipoSecuenciaCursosGruposPlataforma.Completa
                    ' This value only decides whether the creation loop runs; the assignment after
                    ' the loop sets the result to True, so a complete sequence also returns True.
                    GenerarSecuenciaCursosGruposPlataforma = False
                Case TipoSecuenciaCursosGruposPlataforma.Incompleta
                    GenerarSecuenciaCursosGruposPlataforma = True
            End Select

            If GenerarSecuenciaCursosGruposPlataforma Then
                ' Re-read so that rows just inserted for a Ninguna course are included.
                tabla = [Select]("up_fx_CursosDeAccion_CursosPlataforma_Select", "IdCurso", idCurso)
                For Each fila As DataRow In tabla.Rows
                    If CInt(IsNull(fila("IdGrupoPlataforma"), 0)) = 0 Then
                        ' Each missing group is created in its own platform session.
                        If Not AltaGruposPlataforma(fila("IdCursoCursoPlataforma"), fila("IdCursoPlataforma"), fila("NombreGrupoPlataforma")) Then
                            Return False
                        End If
                    End If
                Next
            End If

            GenerarSecuenciaCursosGruposPlataforma = True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Fills the course campus address through the update procedure when it is blank or null, and
    ''' returns True. Any exception, SQL or otherwise, returns False with no message or log.
    ''' </summary>
    Public Shared Function GenerarDireccionCampusPlataforma(ByVal idCurso As Integer) As Boolean
        Try

            Dim fila As DataRow = SelectRegistro("up_fx_CursosDeAccion_Select", "@IdCurso", idCurso)
            Dim cadena As String = Trim(IsNullOrNothing(fila("DireccionCampus"), ""))

            If cadena = "" Then
                Execute("up_fx_CursosDeAccion_Update_DireccionCampus", "@IdCurso", idCurso)
            End If

            Return True

        Catch exSQL As SqlClient.SqlException
            If exSQL.Class = 16 Then
                Return False
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates a group under the platform course, then saves the returned platform group id on the
    ''' course-platform row. Returns True or throws: SOAP faults are rethrown as an Exception
    ''' carrying the translated message, and other errors are rethrown as they are.
    ''' </summary>
    Public Shared Function AltaGruposPlataforma(ByVal idCursoCursoPlataforma As Integer, _
                                                ByVal idCursoPlataforma As Integer, _
                                                ByVal nombreGrupo As String) As Boolean
        Dim SelfUsersMgmt As New SelfUsersMgmt
        Dim desconectar As Boolean
        Try
            Dim idGrupoPlataforma As Integer
            Dim tabla As DataTable

            SelfUsersMgmt.CookieContainer = New Net.CookieContainer()

            'Nos autentificamos
            tabla = [Select]("up_fx_Config_Select_ConexionPlataforma")
            If tabla.Rows.Count > 0 Then
                If SelfUsersMgmt.SOAPValidateUser(tabla.Rows(0)("UsuarioPlataforma"), tabla.Rows(0)("PasswordPlataforma")) <> True Then
                    Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                End If
                ' desconectar is set only after a successful validation, so the error paths log
                ' out only a real session.
                desconectar = True
            End If

            ' The platform call comes before the database update, so the id is stored only once
            ' the platform has created the group.
            idGrupoPlataforma = SelfUsersMgmt.SOAPAddUserGroup(idCursoPlataforma, nombreGrupo)

            'Grabamos el grupo de la plataforma en el curso
            Execute("up_fx_CursosDeAccion_CursosPlataforma_Update_Grupo", "@IdGrupoPlataforma", idGrupoPlataforma, "@IdCursoCursoPlataforma", idCursoCursoPlataforma)

            ' On this success path logout is called directly, whether or not a login took place.
            SelfUsersMgmt.SOAPLogOutUser()
            SelfUsersMgmt.Dispose()

            Return True

        Catch ex_SOAP As SoapException
            CerrarSesionPlataforma(SelfUsersMgmt, desconectar)
            Throw New System.Exception("Se ha producido un error en el servicio web." & vbNewLine & ControlErroresPlataforma(ex_SOAP))
        Catch ex As Exception
            CerrarSesionPlataforma(SelfUsersMgmt, desconectar)
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Renames an existing platform group within one session. Errors are rethrown the same way as
    ''' in AltaGruposPlataforma.
    ''' </summary>
    Public Shared Function ModificarGruposPlataforma(ByVal idGrupoPlataforma As Integer, _
                                                     ByVal nombreGrupo As String) As Boolean
        Dim SelfUsersMgmt As New SelfUsersMgmt
        Dim desconectar As Boolean
        Try
            Dim tabla As DataTable

            SelfUsersMgmt.CookieContainer = New CookieContainer()

            'Nos autentificamos
            tabla = [Select]("up_fx_Config_Select_ConexionPlataforma")
            If tabla.Rows.Count > 0 Then
                If SelfUsersMgmt.SOAPValidateUser(tabla.Rows(0)("UsuarioPlataforma"), tabla.Rows(0)("PasswordPlataforma")) <> True Then
                    Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                End If
                desconectar = True
            End If

            SelfUsersMgmt.SOAPEditUserGroup(idGrupoPlataforma, nombreGrupo)

            SelfUsersMgmt.SOAPLogOutUser()
            SelfUsersMgmt.Dispose()

            Return True

        Catch ex_SOAP As SoapException
            CerrarSesionPlataforma(SelfUsersMgmt, desconectar)
            Throw New System.Exception("Se ha producido un error en el servicio web." & vbNewLine & ControlErroresPlataforma(ex_SOAP))
        Catch ex As Exception
            CerrarSesionPlataforma(SelfUsersMgmt, desconectar)
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Best-effort cleanup for the error paths: logout failures are swallowed so the original error
    ''' is what the caller sees, and Dispose runs outside the Try.
    ''' </summary>
    Private Shared Sub CerrarSesionPlataforma(ByVal servicio As SelfUsersMgmt, ByVal desconectar As Boolean)
        Try
            If desconectar Then servicio.SOAPLogOutUser()
        Catch
        End Try
        servicio.Dispose()
    End Sub

    ''' <summary>
    ''' Turns a SOAP fault code into a user message. Code.Name is text that late binding converts to
    ''' a number for the subtraction; for example a name of "-2147219554" gives 1950, the
    ''' authentication message. A name that is not numeric makes the subtraction throw.
    ''' </summary>
    Private Shared Function ControlErroresPlataforma(ByRef Excepcion As SoapException) As String
        Dim numError As Long
        Dim cadena As String = String.Empty

        numError = Excepcion.Code.Name - -2147221504

        Select Case numError
            Case 1950
                cadena = "Excepción de autenticación. No está autenticado para poder usar esta función."
            Case 1850
                cadena = "Excepción de autorización. No tiene permisos para realizar la operación solicitada."
            Case 1855
                cadena = "No se han introducido todos los parámetros obligatorios."
            Case 1856
                cadena = "El usuario que intenta modificar no existe en la base de datos."
            Case 1857
                cadena = "El correo electrónico introducido pertenece ya a otro usuario."
            Case 1862
                cadena = "El correo electrónico introducido no es válido."
            ' Unmapped codes show the raw code name followed by the exception message.
            Case Else
                'Error desconocido
                cadena = Excepcion.Code.Name & " " & Excepcion.Message
        End Select

        Return cadena
    End Function

#End Region


End Class


End Namespace
