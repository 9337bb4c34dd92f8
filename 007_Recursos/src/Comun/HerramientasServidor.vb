' Records a server task through a stored procedure, then polls its state on a background thread
' until it reaches a final state, and reports the outcome through an event. RealizarPeticion
' configures the shared connection, inserts the task as Pendiente, reads the generated id into
' iIdTarea and starts ConsultarEstado. That method reuses the same connection and id, and fills
' the fields behind EstadoTarea and XMLTareaIntercambio. TareaFinalizada may be raised on the
' caller's thread when the request fails, or on the worker thread when polling ends.
Imports System.Threading
Imports Recursos.Comun.Datos

Namespace Comun
    Public Class HerramientasServidor

#Region "Tipos"

        Public Enum TipoProceso

            IntercambioArchivoClienteServidor = 9
            IntercambioArchivoServidorCliente = 10

        End Enum

        ''' <summary>
        ''' ConsultarEstado compares the integer IdTipoEstado column against these values, so they
        ''' must match the ids stored in the database.
        ''' </summary>
        Public Enum TipoEstado

            Pendiente = 1
            EnProceso = 2
            Erroneo = 3
            Cancelado = 4
            Finalizado = 5

        End Enum

        Public Enum TipoPrioridad

            Alta = 6
            Media = 7
            Baja = 8

        End Enum

#End Region

#Region "Constantes"

        Private Const sUsuario As String = "Usuario_HS"
        Private Const sContrasena As String = "<PASSWORD>"

        Private Const sProcInsertTarea As String = "up_hs_Tareas_Insert"
        Private Const sProcSelectTareaIntercambio As String = "up_hs_Tareas_Select_TareaIntercambio"

#End Region

#Region "Declaraciones"

        ''' <summary>
        ''' Filled by ConsultarEstado from the TareaIntercambio column on every poll that returns a
        ''' row, with String.Empty as the fallback value.
        ''' </summary>
        Private sXMLTareaIntercambio As String
        Private iTipoEstado As TipoEstado
        Private myConexion As New Conexion.ConexionSQL
        ''' <summary>
        ''' Written by RealizarPeticion before the polling thread starts, and read by that thread on
        ''' every query.
        ''' </summary>
        Private iIdTarea As Integer

#End Region

#Region "Propiedades"

        Public Event TareaFinalizada(ByVal sender As Object, ByVal e As EventArgs)

        Public ReadOnly Property EstadoTarea() As TipoEstado
            Get
                Return iTipoEstado
            End Get
        End Property

        Public ReadOnly Property XMLTareaIntercambio() As String
            Get
                Return sXMLTareaIntercambio
            End Get
        End Property

#End Region

#Region "Métodos"

        Public Sub RealizarPeticion(ByVal tipoProceso As TipoProceso, ByVal xmlTarea As String)
            Dim parametros As New GestorParametros
            Try
                ' This early return raises no event, so EstadoTarea keeps whatever value it
                ' already had.
                If String.IsNullOrEmpty(xmlTarea) Then
                    MsgBox("No se ha especificado la tarea a realizar.", MsgBoxStyle.Information, "Información")
                    Return
                End If

                myConexion.Usuario = sUsuario
                myConexion.Contrasena = sContrasena
                myConexion.Configurar(GLOBAL_Conexion.Servidor, "HerramientasServidor", False)

                ' The parameter starts at 0 with InputOutput direction so the procedure can return
                ' the new task id, which is read back after Execute.
                parametros.Add("@IdTarea", 0, ParameterDirection.InputOutput)
                parametros.Add("@IdAplicacion", GLOBAL_IdAplicacion)
                parametros.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                parametros.Add("@IdTipoProceso", tipoProceso)
                parametros.Add("@IdTipoEstado", TipoEstado.Pendiente)
                parametros.Add("@Tarea", xmlTarea)

                ' Any other TipoProceso value adds no priority, description or visibility
                ' parameters.
                Select Case tipoProceso
                    Case TipoProceso.IntercambioArchivoClienteServidor
                        parametros.Add("@IdTipoPrioridad", TipoPrioridad.Media)
                        parametros.Add("@Descripcion", "Guardar archivo en el servidor.")
                        parametros.Add("@Visible", 1)
                    Case TipoProceso.IntercambioArchivoServidorCliente
                        parametros.Add("@IdTipoPrioridad", TipoPrioridad.Alta)
                        parametros.Add("@Descripcion", "Obtener archivo del servidor.")
                        parametros.Add("@Visible", 1)
                End Select

                Execute(myConexion, sProcInsertTarea, parametros)

                iIdTarea = CInt(parametros("@IdTarea").Value)

                ' Polling runs on its own thread, so RealizarPeticion returns right after the
                ' insert. TrySetApartmentState returns False rather than throwing if STA cannot be
                ' set.
                Dim hilo As New Thread(AddressOf ConsultarEstado)
                hilo.TrySetApartmentState(ApartmentState.STA)
                hilo.Start()
            Catch ex As Exception
                ' Covers failures in configuration, the insert and the id conversion, and reports
                ' them as Erroneo on the caller's thread.
                LogModulo(ex, False)
                Me.iTipoEstado = TipoEstado.Erroneo
                RaiseEvent TareaFinalizada(Me, EventArgs.Empty)
            End Try
        End Sub

        Private Sub ConsultarEstado()
            Dim bFin As Boolean
            ' This local shadows the field, so EstadoTarea does not change until the loop has
            ' ended.
            Dim iTipoEstado As Integer
            Dim dt As DataTable
            Try
                While Not bFin
                    ' Because the sleep comes first, the first query runs 2 seconds after start.
                    ' The loop has no attempt limit.
                    Thread.Sleep(2000)
                    dt = Datos.Select(myConexion, sProcSelectTareaIntercambio, "@IdTarea", iIdTarea)

                    ' A null table keeps the loop running. An empty result means the task's row is
                    ' gone, so it can reach no final state: the wait ends as Erroneo.
                    If Not dt Is Nothing Then
                        If dt.Rows.Count > 0 Then
                            ' Finalizado, Cancelado and Erroneo are the final states.
                            If CInt(dt.Rows(0).Item("IdTipoEstado")) = TipoEstado.Finalizado _
                                    OrElse CInt(dt.Rows(0).Item("IdTipoEstado")) = TipoEstado.Cancelado _
                                    OrElse CInt(dt.Rows(0).Item("IdTipoEstado")) = TipoEstado.Erroneo Then

                                bFin = True
                            End If

                            ' The state is stored even when it is not final. For example, 2 keeps
                            ' the loop going, while 5 sets bFin and is the value kept.
                            iTipoEstado = CInt(dt.Rows(0).Item("IdTipoEstado"))
                            sXMLTareaIntercambio = CStr(IsNullOrNothing(dt.Rows(0).Item("TareaIntercambio"), String.Empty))

                        Else
                            iTipoEstado = TipoEstado.Erroneo
                            bFin = True
                        End If
                    End If

                End While

                ' Once the task is in a final state, or its row is gone, EstadoTarea is set here.
                Me.iTipoEstado = CType(iTipoEstado, TipoEstado)

                RaiseEvent TareaFinalizada(Me, EventArgs.Empty)
            Catch ex As Exception
                ' An exception here is only logged: TareaFinalizada is not raised and EstadoTarea
                ' is left unchanged.
                LogModulo(ex, False)
            End Try
        End Sub

#End Region

    End Class

End Namespace
