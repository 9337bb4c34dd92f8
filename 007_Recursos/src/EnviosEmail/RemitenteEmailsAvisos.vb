' Sends each prepared Email as a notice through the separate Avisos.dll assembly instead of as a
' direct mail. The assembly is loaded by path at run time, so every type, property and method is
' reached through reflection by name. For each message, ProcesarEmail builds a notice sender
' object and fills its stored-procedure parameters, schedule and attachments. It then either
' processes the notice at once or opens an editing form inside the main MDI window. The start and
' end hooks do nothing, since no state is carried from one message to the next.
Imports System.Reflection
Imports Recursos.Delegados
Imports Recursos.Comun
Imports Recursos.Comun.Datos

Namespace EnviosEmail

    Public Class RemitenteEmailsAvisos
        Inherits RemitenteEmails

#Region " Declaraciones "
        ''' <summary>
        ''' Default notice type, sent in string form through CadenaIdsTipoAvisoPorEvento. A caller
        ''' can change it through IdTipoAvisoPorEvento before processing.
        ''' </summary>
        Private iIdTipoAvisoPorEvento As Integer = 62 'Tipo mensaje "Envío Automático Condicional por Eventos"
        Private iIdTipoPropietarioRegistrosAviso As Integer
        ''' <summary>
        ''' Only used when the editing form is shown, where it becomes the form's
        ''' CampoDestinatarios.
        ''' </summary>
        Private sCampoDestinatariosAvisos As String

#End Region 'Declaraciones

#Region " Propiedades "

        Public Property IdTipoAvisoPorEvento() As Integer
            Get
                Return iIdTipoAvisoPorEvento
            End Get
            Set(ByVal Value As Integer)
                iIdTipoAvisoPorEvento = Value
            End Set
        End Property

        Public Property CampoDestinatariosAvisos() As String
            Get
                Return sCampoDestinatariosAvisos
            End Get
            Set(ByVal Value As String)
                sCampoDestinatariosAvisos = Value
            End Set
        End Property

        Public Property IdTipoPropietarioRegistrosAviso() As Integer
            Get
                Return iIdTipoPropietarioRegistrosAviso
            End Get
            Set(ByVal Value As Integer)
                iIdTipoPropietarioRegistrosAviso = Value
            End Set
        End Property
#End Region 'Propiedades

#Region " Metodos "

        ''' <summary>
        ''' Nothing to prepare here, because each ProcesarEmail call creates its own notice objects.
        ''' The Outlook sender, by contrast, opens one manager for the whole run.
        ''' </summary>
        Protected Overrides Sub InicializarProcesadoEmail()
            'Nada
        End Sub

        Protected Overrides Sub ProcesarEmail(ByRef email As Email, ByRef listRegistrosRelacionados As List(Of DataRow), ByVal enviarSinvisualizar As Boolean, ByVal asignarAModuloArchivos As Boolean)

            Try

                'Añadir aviso al gestor de avisos
                Dim myEnvioAvisosPorEvento As Object = Nothing
                Dim typeEnvioAvisosPorEvento As Type = Nothing

                ' Both variables are filled by this call: the instance and its Type, from the
                ' EnvioAvisosPorEvento type in Avisos.dll under Declaraciones.GLOBAL_Ruta. If
                ' loading fails, the GetProperty calls that follow throw and the Catch below logs
                ' it.
                ControlUX.InstanciarObjetoSinReferencia(myEnvioAvisosPorEvento, typeEnvioAvisosPorEvento, Declaraciones.GLOBAL_Ruta & "\Avisos.dll", "EnvioAvisosPorEvento")

                'Parámetros
                Dim param As New GestorParametros
                ' Trim(";"c) strips only leading and trailing semicolons, so "a;b;" becomes "a;b"
                ' while inner separators stay.
                param.Add("@Destinatario", email.Para.Trim(";"c))
                param.Add("@DestinatariosCC", email.CC.Trim(";"c))
                param.Add("@DestinatariosCCO", email.CCO.Trim(";"c))
                param.Add("@Asunto", email.Asunto)
                param.Add("@Texto", email.Mensaje)

                ' Only the first related row is linked as owner, by its CampoId value. An empty
                ' list makes this index throw, which lands in the Catch, so nothing is sent.
                param.Add("@IdPropietario_1", listRegistrosRelacionados(0).Item(CampoId))
                param.Add("@IdTipoPropietario_1", iIdTipoPropietarioRegistrosAviso)
                param.Add("@EsDestinatario_1", 0, SqlDbType.TinyInt) 'Si está a 1 se hace más lenta la busqueda de registros relacionados con el propietario.

                ' The whole GestorParametros is handed over in one step, so every parameter must
                ' be added before this line.
                typeEnvioAvisosPorEvento.GetProperty("ParametrosProcedimientoSql").SetValue(myEnvioAvisosPorEvento, param, Nothing)

                'Pedir confirmacion
                typeEnvioAvisosPorEvento.GetProperty("PedirConfirmacion").SetValue(myEnvioAvisosPorEvento, False, Nothing)
                'Mostrar mensaje al finalizar el aviso
                typeEnvioAvisosPorEvento.GetProperty("MostrarMensajeResumen").SetValue(myEnvioAvisosPorEvento, False, Nothing)

                'Crear un aviso de un tipo
                'Tipo mensaje "Envío Automático Condicional por Eventos"
                'tablas_norelacionadas no seleccionadas
                typeEnvioAvisosPorEvento.GetProperty("CadenaIdsTipoAvisoPorEvento").SetValue(myEnvioAvisosPorEvento, CStr(iIdTipoAvisoPorEvento), Nothing)

                ' Schedule values are set only when enabled; otherwise this code leaves those
                ' notice properties untouched.
                If Me.ConfiguracionEnvios.EnviarAPartirDeDiaHabilitado = True Then
                    typeEnvioAvisosPorEvento.GetProperty("EnviarAPartirDeFecha").SetValue(myEnvioAvisosPorEvento, Me.ConfiguracionEnvios.EnviarAPartirDeDia, Nothing)
                End If

                If Me.ConfiguracionEnvios.EnviarAPartirDeHoraHabilitado = True Then
                    typeEnvioAvisosPorEvento.GetProperty("EnviarAPartirDeHora").SetValue(myEnvioAvisosPorEvento, Me.ConfiguracionEnvios.EnviarAPartirDeHora, Nothing)
                End If

                'Crear la tabla con los ficheros a adjuntar
                Dim dataTableAdjuntos As New DataTable
                ' These column names must match the names passed to CrearListaArchivosAdjuntos
                ' below, which receives Binario, Ruta and Nombre as the columns to read.
                dataTableAdjuntos.Columns.AddRange(New DataColumn() {New DataColumn("Ruta", GetType(String)), _
                                                                     New DataColumn("Nombre", GetType(String)), _
                                                                     New DataColumn("Binario", GetType(Byte()))})

                For Each Adjunto As ArchivoAdjunto In email.Adjuntos
                    ' Entries with an empty or Nothing path are skipped, since VB's <> treats
                    ' Nothing as equal to String.Empty.
                    If Adjunto.Ruta <> String.Empty Then
                        Dim dataRowAdjunto As DataRow = dataTableAdjuntos.NewRow

                        dataRowAdjunto.Item("Ruta") = Adjunto.Ruta
                        ' Keeps the text after the last backslash. For "C:\t\a.pdf" (length 10,
                        ' last '\' at index 4) it takes 10-4-1 = 5 characters, giving "a.pdf".
                        ' With no backslash, LastIndexOf gives -1 and the whole path is kept.
                        dataRowAdjunto.Item("Nombre") = Microsoft.VisualBasic.Right(Adjunto.Ruta, Adjunto.Ruta.Length - Adjunto.Ruta.LastIndexOf("\"c) - 1)
                        ' Binario is left DBNull, so only the path identifies the file in this
                        ' table.
                        dataRowAdjunto.Item("Binario") = DBNull.Value

                        dataTableAdjuntos.Rows.Add(dataRowAdjunto)
                    End If
                Next

                Dim objectArchivosAdjuntos As Object = typeEnvioAvisosPorEvento.GetProperty("ArchivosAdjuntos").GetValue(myEnvioAvisosPorEvento, Nothing)
                Dim typeArchivoAdjunto As Type = Nothing

                ControlUX.ObtenerTipoSinReferencia(typeArchivoAdjunto, Declaraciones.GLOBAL_Ruta & "\Avisos.dll", "ArchivoAdjunto")
                ' Called as a shared method (target Nothing) with the table and its three column
                ' names. Its result is what gets stored as the notice's ArchivosAdjuntos on the
                ' next line.
                objectArchivosAdjuntos = typeArchivoAdjunto.InvokeMember("CrearListaArchivosAdjuntos", BindingFlags.InvokeMethod, Nothing, Nothing, New Object() {dataTableAdjuntos, "Binario", "Ruta", "Nombre"})
                typeEnvioAvisosPorEvento.GetProperty("ArchivosAdjuntos").SetValue(myEnvioAvisosPorEvento, objectArchivosAdjuntos, Nothing)

                ' With enviarSinvisualizar set, the notice is processed right away. Otherwise
                ' Procesar is not called here, and the filled object goes to an editing form
                ' instead.
                If enviarSinvisualizar = True Then
                    typeEnvioAvisosPorEvento.InvokeMember("Procesar", BindingFlags.InvokeMethod, Nothing, myEnvioAvisosPorEvento, New Object() {})
                Else

                    Dim myAvisosEnviarAvisoGenericoPorEventoModiForm As Object = Nothing
                    Dim typeAvisosEnviarAvisoGenericoPorEventoModiForm As Type = Nothing

                    ControlUX.InstanciarObjetoSinReferencia(myAvisosEnviarAvisoGenericoPorEventoModiForm, typeAvisosEnviarAvisoGenericoPorEventoModiForm, Declaraciones.GLOBAL_Ruta & "\Avisos.dll", "AvisosEnviarAvisoGenericoPorEventoModiForm")

                    typeAvisosEnviarAvisoGenericoPorEventoModiForm.GetProperty("CampoDestinatarios").SetValue(myAvisosEnviarAvisoGenericoPorEventoModiForm, Datos.IsNullOrNothing(sCampoDestinatariosAvisos, String.Empty), Nothing)
                    typeAvisosEnviarAvisoGenericoPorEventoModiForm.GetProperty("CampoIdPropietario").SetValue(myAvisosEnviarAvisoGenericoPorEventoModiForm, CampoId, Nothing)
                    typeAvisosEnviarAvisoGenericoPorEventoModiForm.GetProperty("CadenaParaAñadirATitulo").SetValue(myAvisosEnviarAvisoGenericoPorEventoModiForm, String.Empty, Nothing)
                    ' The form gets the grid of source elements and the already filled
                    ' EnvioAvisosPorEvento, so the parameters, schedule and attachments set above
                    ' carry into it.
                    typeAvisosEnviarAvisoGenericoPorEventoModiForm.GetProperty("DataGridView").SetValue(myAvisosEnviarAvisoGenericoPorEventoModiForm, DataGridViewElementosOrigen, Nothing)
                    typeAvisosEnviarAvisoGenericoPorEventoModiForm.GetProperty("EnvioAvisosPorEvento").SetValue(myAvisosEnviarAvisoGenericoPorEventoModiForm, myEnvioAvisosPorEvento, Nothing)
                    typeAvisosEnviarAvisoGenericoPorEventoModiForm.GetProperty("Tag").SetValue(myAvisosEnviarAvisoGenericoPorEventoModiForm, "AvisosEnviarMail16", Nothing)

                    ' The instance is cast to Form, so the Avisos.dll type must derive from Form
                    ' or the cast throws into the Catch. The form is then shown without waiting,
                    ' as an MDI child of the main form.
                    Dim FormularioAviso As Form = CType(myAvisosEnviarAvisoGenericoPorEventoModiForm, Form)
                    FormularioAviso.MdiParent = Declaraciones.GLOBAL_FormularioPrincipalInstancia
                    FormularioAviso.Show()

                End If

            Catch ex As Exception
                ' Any failure for this message is logged and not rethrown, so the method returns
                ' normally to its caller.
                ControlErrores.LogModulo(ex, Me)
            End Try

        End Sub

        ''' <summary>
        ''' No cleanup needed, because no object is kept between messages.
        ''' </summary>
        Protected Overrides Sub FinalizarProcesadoEmail()
            'Nada

        End Sub

#End Region 'Métodos

    End Class

End Namespace
