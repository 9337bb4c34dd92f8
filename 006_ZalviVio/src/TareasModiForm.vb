' Edits a task and, when the caller turns on AsignarTiempos, one time entry for it, by overriding
' the base edit form's load, validation and save hooks. PostInicializacion fills the staff, type
' and phase combos from the task row and, when IdTareaTiempo is non-zero, loads that time entry
' into the time controls. ValidarDatos checks the task fields and sends every hours check through
' ValidarDatosTiempos, which also enforces the per-person daily total. GuardarOtrosDatos saves the
' hours typed while creating the task as its first time entry, then calls GuardarTiempos to insert
' or update the assigned time entry. The AsignarTiempos and IdTareaTiempo properties must be set
' before initialization, since every later step reads them.
Option Explicit On
Option Strict On

Imports Recursos
Imports Recursos.Comun
Imports System.Data.SqlClient

Public Class TareasModiForm
    Inherits Comun.ControlUX.GalvaraFormModi20
#Region "Declaraciones y propiedades"
    ''' <summary>
    ''' Declared WithEvents so the KeyPress handler below can be attached. It is only assigned at
    ''' the end of PostInicializacion from the inner NumericUpDown of uxnudHorasTiempo, so Enter
    ''' does nothing before then.
    ''' </summary>
    Private WithEvents myNumericUpDownHorasTiempo As System.Windows.Forms.NumericUpDown ' Objeto que controla el control de horas de los tiempos

    ''' <summary>
    ''' Read in PostInicializacion, the Shown handler, ValidarDatos and GuardarOtrosDatos, so
    ''' changing it after initialization leaves the visible controls and the save path out of step.
    ''' </summary>
    Private bAsignarTiempos As Boolean ' Determina si el formulario muestra el control para asignar tiempos
    Private iIdTareaTiempo As Integer ' Es el identificador del tiempo que se va a modificar
    ''' <summary>
    ''' Filled only when an existing time entry is edited, and read only in PostInicializacion.
    ''' </summary>
    Private myDataTableTareasTiempos As DataTable = New DataTable ' DataTable para guardar los datos del tiempo de la tarea

    Public Property AsignarTiempos() As Boolean
        Get
            Return bAsignarTiempos
        End Get
        Set(ByVal value As Boolean)
            bAsignarTiempos = value
        End Set
    End Property

    Public Property IdTareaTiempo() As Integer
        Get
            Return iIdTareaTiempo
        End Get
        Set(ByVal value As Integer)
            iIdTareaTiempo = value
        End Set
    End Property
#End Region

#Region "Inicialización y asignación de datos"
    ''' <summary>
    ''' Returns an empty table, so this override supplies no rows of its own to the base form.
    ''' </summary>
    Public Overrides Function CargarDatos() As DataTable
        Return New DataTable
    End Function

    Public Overrides Sub CargarControles()

    End Sub

    Public Overrides Sub PostInicializacion()
        Try
            ' Only an existing task has a row 0 to read, so the guard keeps a new task from
            ' indexing an empty table. Each combo's column name comes from its NombreCampo.
            If Me.Id > 0 Then
                ' Establece la persona que crea la tarea y a la que está asignada la tarea.
                PonerValor(myDataTable.Rows(0).Item(uxcmbCreadaPor.NombreCampo), uxcmbCreadaPor)
                PonerValor(myDataTable.Rows(0).Item(uxcmbAsignadaA.NombreCampo), uxcmbAsignadaA)
                PonerValor(myDataTable.Rows(0).Item(uxcmbTipoTarea.NombreCampo), uxcmbTipoTarea)
                PonerValor(myDataTable.Rows(0).Item(uxcmbFase.NombreCampo), uxcmbFase)
            End If

            ' Según el parámetro AsignarTiempos muestra / oculta
            ' el control para añadir tiempos.
            If bAsignarTiempos Then
                ' Swaps the hours group for the times group, so time entry replaces the
                ' first-hours field, and then flashes the times group to draw the eye.
                uxGroupBoxTiempos.Visible = True
                uxGroupBoxHoras.Visible = False
                uxnudHorasTiempo.Focus()
                ControlUX.LlamaAtencion(CType(uxGroupBoxTiempos, Control), 200, 8, Color.YellowGreen, 3)

                ' Si se va a modificar el tiempo, carga los datos en los controles del formulario.
                If iIdTareaTiempo <> 0 Then
                    ' If no row comes back, the time controls keep their default values and the
                    ' save still uses iIdTareaTiempo as an update.
                    myDataTableTareasTiempos = Comun.Datos.Select("up_fx_TareasTiempos_Select", "@IdTiempoTarea", iIdTareaTiempo)

                    If myDataTableTareasTiempos.Rows.Count > 0 Then
                        Dim myRow As DataRow = myDataTableTareasTiempos.Rows(0)
                        PonerValor(myRow.Item("Fecha"), uxpckFechaTiempo)
                        PonerValor(myRow.Item("NumeroHoras"), uxnudHorasTiempo)
                        PonerValor(myRow.Item("Comentario"), uxtxtComentarioTiempo)
                    End If
                End If
            End If

            ' Guardamos el control numeric updown en la variable privada para añadirle la inicialización de eventos
            myNumericUpDownHorasTiempo = uxnudHorasTiempo.NumericUpDown

        Catch ex As Exception
            ' Errors are logged and swallowed, so the form can open with only part of its data
            ' loaded.
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Focus set in PostInicializacion may not hold before the form is visible, so it is set again
    ''' here once the form has been shown.
    ''' </summary>
    Private Sub TareasModiForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' Si se va a añadir o modificar un tiempo de la tarea, pone el foco en el numeric y
            ' selecciona todo el texto.
            If bAsignarTiempos Then
                uxnudHorasTiempo.Focus()
                uxnudHorasTiempo.NumericUpDown.Select(0, uxnudHorasTiempo.NumericUpDown.ToString.Length)
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Every check runs even after an earlier one fails, so all messages appear at once. Each check
    ''' sets its own ErrorProvider message or clears it. An exception gives False.
    ''' </summary>
    Public Overrides Function ValidarDatos() As Boolean
        Try
            Dim result As Boolean = True

            If ControlUX.CogeRegistroActual(uxcmbProyecto.ComboBox) Is Nothing Then
                uxErrorProvider.SetError(uxcmbProyecto, "Por favor, seleccione el proyecto.")
                result = False
            Else
                uxErrorProvider.SetError(uxcmbProyecto, String.Empty)
            End If
            If ControlUX.CogeRegistroActual(uxcmbCreadaPor.ComboBox) Is Nothing Then
                uxErrorProvider.SetError(uxcmbCreadaPor, "Por favor, seleccione el personal que crea la tarea.")
                result = False
            Else
                uxErrorProvider.SetError(uxcmbCreadaPor, String.Empty)
            End If
            If ControlUX.CogeRegistroActual(uxcmbAsignadaA.ComboBox) Is Nothing Then
                uxErrorProvider.SetError(uxcmbAsignadaA, "Por favor, seleccione el personal al que le asigna la tarea.")
                result = False
            Else
                uxErrorProvider.SetError(uxcmbAsignadaA, String.Empty)
            End If
            If ControlUX.CogeRegistroActual(uxcmbTipoTarea.ComboBox) Is Nothing Then
                uxErrorProvider.SetError(uxcmbTipoTarea, "Por favor, seleccione el tipo de tarea.")
                result = False
            Else
                uxErrorProvider.SetError(uxcmbTipoTarea, String.Empty)
            End If
            ' Compares calendar days, so a creation date later today gives 0 and passes, while
            ' tomorrow gives -1 and fails.
            If (DateDiff(DateInterval.Day, uxpckFecha.Valor, System.DateTime.Now) < 0) Then
                uxErrorProvider.SetError(uxpckFecha, "La fecha de creación no puede ser mayor que la fecha actual.")
                result = False
            Else
                uxErrorProvider.SetError(uxpckFecha, String.Empty)
            End If
            If uxpckFechaFin.DateTimePicker.Checked And Not uxpckFechaInicio.DateTimePicker.Checked Then
                uxErrorProvider.SetError(uxpckFechaFin, "Debe seleccionar la fecha de inicio para seleccionar la fecha de fin.")
                result = False
            Else
                uxErrorProvider.SetError(uxpckFechaFin, String.Empty)
            End If
            ' A finished task needs hours in either the first-hours field or the time field. With
            ' both at 0 and an end date checked, it fails.
            If uxpckFechaFin.DateTimePicker.Checked And (uxnudHorasReales.Valor = 0 And uxnudHorasTiempo.Valor = 0) Then
                uxErrorProvider.SetError(uxpckFechaFin, "No puede marcar la tarea como realizada porque no tiene tiempos asignados.")
                result = False
            ElseIf Not (uxpckFechaFin.DateTimePicker.Checked And Not uxpckFechaInicio.DateTimePicker.Checked) Then
                uxErrorProvider.SetError(uxpckFechaFin, String.Empty)
            End If
            ' The checking date depends on the end date in the same way that the end date depends
            ' on the start date.
            If uxpckFechaComprobacion.DateTimePicker.Checked And Not uxpckFechaFin.DateTimePicker.Checked Then
                uxErrorProvider.SetError(uxpckFechaComprobacion, "Debe seleccionar la fecha de fin para seleccionar la fecha de comprobación.")
                result = False
            Else
                uxErrorProvider.SetError(uxpckFechaComprobacion, String.Empty)
            End If
            If uxtxtDescripcion.Valor.Trim = String.Empty Then
                uxErrorProvider.SetError(uxtxtDescripcion, "Por favor, introduzca la descripción.")
                result = False
            Else
                uxErrorProvider.SetError(uxtxtDescripcion, String.Empty)
            End If

            ' Al añadir la tarea, valida las horas reales que se grabarán como primer tiempo.
            If Me.TipoApertura = ControlUX.TipoAperturaFormularioModificacion.Insercion AndAlso uxnudHorasReales.Enabled = True AndAlso uxnudHorasReales.Valor > 0 Then
                If ValidarDatosTiempos(uxnudHorasReales.Valor, uxpckFechaInicio.Valor) Then
                    uxErrorProvider.SetError(uxnudHorasReales, String.Empty)
                Else
                    ' ValidarDatosTiempos always writes its message on uxnudHorasTiempo, so that
                    ' text is copied onto uxnudHorasReales, the control that actually holds the
                    ' hours.
                    uxErrorProvider.SetError(uxnudHorasReales, uxErrorProvider.GetError(uxnudHorasTiempo))
                    result = False
                End If
            Else
                uxErrorProvider.SetError(uxnudHorasReales, String.Empty)
            End If

            ' Si se asignan tiempos, los valida.
            If bAsignarTiempos Then
                ' ValidarDatosTiempos is written first so it always runs and refreshes its
                ' message. The And keeps any earlier failure.
                result = ValidarDatosTiempos(uxnudHorasTiempo.Valor, uxpckFechaTiempo.Valor) And result
            End If

            Return result
        Catch ex As Exception
            Log(ex, Me)
            Return False
        End Try
    End Function

    Public Overrides Sub GuardarDatos(ByRef enlaces As Comun.Datos.GestorEnlaces)
        ' Adds only the current identity as an extra parameter for the main save; no field values
        ' are added here.
        enlaces.ParametrosExtra.Add("@IdIdentidad", Declaraciones.GLOBAL_IdIdentidad)
    End Sub

    Public Overrides Sub GuardarOtrosDatos()
        Dim parameters As New Comun.Datos.GestorParametros

        Try
            ' Sólo inserta tiempos si se está añadiendo la tarea.
            If Me.TipoApertura = ControlUX.TipoAperturaFormularioModificacion.Insercion Then
                ' The start date becomes the date of this first time entry. The mixed And/AndAlso
                ' means the hours are validated again only when the field is enabled and positive.
                ' If that check fails, the entry is skipped without any message to the caller.
                If uxnudHorasReales.Enabled = True And uxnudHorasReales.Valor > 0 AndAlso ValidarDatosTiempos(uxnudHorasReales.Valor, uxpckFechaInicio.Valor) Then
                    ' An output parameter for the new entry's id; the value is not read
                    ' afterwards.
                    parameters.Add("@IdTiempoTarea", 0, ParameterDirection.Output)
                    parameters.Add("@IdTarea", Me.Id)
                    parameters.Add("@Fecha", uxpckFechaInicio.Valor)
                    parameters.Add("@NumeroHoras", uxnudHorasReales.Valor)
                    parameters.Add("@Comentario", String.Empty) ' Cadena vacía para no provocar un error al guardar un valor nulo en un campo no nulable de la tabla.
                    parameters.Add("@IdIdentidad", Declaraciones.GLOBAL_IdIdentidad)

                    Comun.Datos.Execute("up_fx_TareasTiempos_Insert", parameters)
                End If
            End If

            If bAsignarTiempos Then
                GuardarTiempos()
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxcmbCreadaPor_DatosNecesitados(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbCreadaPor.DatosNecesitados
        Try
            ' Cleared first so parameters from an earlier load do not pile up on each reload.
            uxcmbCreadaPor.ParametrosSelect.Parametros.Clear()
            ' Only for user type 3 is the current user sent as @IdSolicitante. The same test
            ' appears in the other staff and project loaders.
            If Declaraciones.GLOBAL_IdTipoUsuario = 3 Then uxcmbCreadaPor.ParametrosSelect.Parametros.Add("@IdSolicitante", Declaraciones.GLOBAL_IdUsuario)
            ' The project filter is added only when a project row is selected; otherwise the staff
            ' list loads without @IdProyecto.
            If ControlUX.CogeRegistroActual(uxcmbProyecto.ComboBox) IsNot Nothing Then
                uxcmbCreadaPor.ParametrosSelect.Parametros.Add("@IdProyecto", uxcmbProyecto.Valor)
            End If
            uxcmbCreadaPor.CargaDatosAhora()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxcmbAsignadaA_DatosNecesitados(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbAsignadaA.DatosNecesitados
        Try
            uxcmbAsignadaA.ParametrosSelect.Parametros.Clear()
            If Declaraciones.GLOBAL_IdTipoUsuario = 3 Then uxcmbAsignadaA.ParametrosSelect.Parametros.Add("@IdSolicitante", Declaraciones.GLOBAL_IdUsuario)
            If ControlUX.CogeRegistroActual(uxcmbProyecto.ComboBox) IsNot Nothing Then
                uxcmbAsignadaA.ParametrosSelect.Parametros.Add("@IdProyecto", uxcmbProyecto.Valor)
            End If
            uxcmbAsignadaA.CargaDatosAhora()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxcmbProyecto_DatosNecesitados(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbProyecto.DatosNecesitados
        Try
            uxcmbProyecto.ParametrosSelect.Parametros.Clear()
            If Declaraciones.GLOBAL_IdTipoUsuario = 3 Then uxcmbProyecto.ParametrosSelect.Parametros.Add("@IdSolicitante", Declaraciones.GLOBAL_IdUsuario)
            uxcmbProyecto.CargaDatosAhora()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxcmbProyecto_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbProyecto.SelectedValueChanged
        Try
            uxcmbFase.ParametrosSelect.Parametros.Clear()
            uxcmbFase.ParametrosSelect.Parametros.Add("@IdProyecto", uxcmbProyecto.Valor)
            uxcmbFase.CargaDatosAhora()
            uxcmbAsignadaA.CargaDatos()
            uxcmbCreadaPor.CargaDatos()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Id = 0 marks a new task. Unchecking the start date also sets the hours to 0, so the Valor
    ''' &gt; 0 test in ValidarDatos and GuardarOtrosDatos skips the first time entry.
    ''' </summary>
    Private Sub uxpckFechaInicio_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxpckFechaInicio.ValueChanged
        Try
            If Me.Id = 0 Then
                ' Si se está añadiendo un nuevo registro, activa el control de horas reales.
                If uxpckFechaInicio.DateTimePicker.Checked Then
                    uxnudHorasReales.Enabled = True
                Else
                    uxnudHorasReales.Enabled = False
                    uxnudHorasReales.Valor = 0
                End If
            Else
                ' Si se está modificando un registro existente, deshabilita el control de horas reales.
                uxnudHorasReales.Enabled = False
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxcmbTipoTarea_DatosNecesitados(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxcmbTipoTarea.DatosNecesitados
        Try
            uxcmbTipoTarea.ParametrosSelect.Parametros.Clear()
            ' Always filters on @VisibleParaPersonalClientes. Only new tasks are limited to active
            ' types, so an existing task whose type is now inactive can still show it.
            uxcmbTipoTarea.ParametrosSelect.Parametros.Add("@VisibleParaPersonalClientes", 1)
            ' Si se está dando de alta el registro permite seleccionar los tipos de tareas activos
            If Me.Id = 0 Then uxcmbTipoTarea.ParametrosSelect.Parametros.Add("@Activo", 1)
            uxcmbTipoTarea.CargaDatos()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Graba Tiempos"
    Private Sub GuardarTiempos()
        Dim gestorParametros As New Comun.Datos.GestorParametros

        Try
            ' Si falla la validación de datos, sale del procedimiento.
            If Not ValidarDatosTiempos(uxnudHorasTiempo.Valor, uxpckFechaTiempo.Valor) Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            gestorParametros.Add("@IdTarea", Me.Id)
            gestorParametros.Add("@Fecha", uxpckFechaTiempo.Valor)
            gestorParametros.Add("@NumeroHoras", uxnudHorasTiempo.Valor)
            gestorParametros.Add("@Comentario", uxtxtComentarioTiempo.Valor)
            gestorParametros.Add("@IdIdentidad", Declaraciones.GLOBAL_IdIdentidad)

            ' Si es un ID 0 inserta, sino actualiza.
            If iIdTareaTiempo = 0 Then
                gestorParametros.Add("@IdTiempoTarea", 0, ParameterDirection.Output)

                Comun.Datos.Execute("up_fx_TareasTiempos_Insert", gestorParametros)
            Else
                gestorParametros.Add("@IdTiempoTarea", iIdTareaTiempo)

                Comun.Datos.Execute("up_fx_TareasTiempos_Update", gestorParametros)
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Validación"
    ''' <summary>
    ''' Runs its checks in order: zero, above 8, negative, then the person's daily total. The person
    ''' comes from uxcmbAsignadaA, and IdTareaTiempo is passed to the query together with the date.
    ''' Example: 3 hours with HorasNormal 6 gives 9 &gt; 8 and fails, while HorasNormal 5 gives
    ''' exactly 8 and passes. If the query returns no row, the hours pass. Every message goes on
    ''' uxnudHorasTiempo, whichever control supplied the hours.
    ''' </summary>
    Private Function ValidarDatosTiempos(ByVal NumeroHoras As Decimal, ByVal Fecha As DateTime) As Boolean
        Dim result As Boolean = True
        Dim gestorParametros As New Comun.Datos.GestorParametros
        Dim row As DataRow

        Try
            If NumeroHoras = 0 Then
                uxErrorProvider.SetError(uxnudHorasTiempo, "Por favor, introduzca las horas.")
                result = False
            ElseIf NumeroHoras > 8 Then
                uxErrorProvider.SetError(uxnudHorasTiempo, "No puede introducir más de 24 horas por día.")
                result = False
            ElseIf NumeroHoras < 0 Then
                uxErrorProvider.SetError(uxnudHorasTiempo, "No puede introducir horas negativas.")
                result = False
            Else
                ' Obtiene el total de las horas normales asignadas en el día.
                gestorParametros.Add("@IdClientePersonal", uxcmbAsignadaA.Valor)
                gestorParametros.Add("@Fecha", Fecha)
                gestorParametros.Add("@IdTiempoTarea", IdTareaTiempo)
                row = Comun.Datos.SelectRegistro("up_fx_TareasTiempos_Select_PersonalDia", gestorParametros)

                ' Muestra un mensaje de error si las horas para la persona son más de 8 en un día.
                If Not row Is Nothing AndAlso NumeroHoras + CDec(row.Item("HorasNormal")) > 8 Then
                    uxErrorProvider.SetError(uxnudHorasTiempo, "No puede introducir más de 8 horas por día.")
                    result = False
                Else
                    If result Then uxErrorProvider.SetError(uxnudHorasTiempo, String.Empty)
                End If
            End If

            Return result
        Catch ex As Exception
            Log(ex, Me)
            Return False
        End Try
    End Function
#End Region

#Region "Eventos de los controles"
    ' Si se pulsa la tecla Enter dentro del control de horas, graba los datos del formulario.
    Private Sub myNumericUpDownHorasTiempo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles myNumericUpDownHorasTiempo.KeyPress
        Try
            ' Enter arrives as character code 13, which equals Keys.Enter, and triggers the form's
            ' internal save. Unlike the other handlers, any exception here is swallowed without
            ' logging.
            If Asc(e.KeyChar) = Keys.Enter Then
                GuardarDatosInterno()
            End If
        Catch
        End Try
    End Sub

    Private Sub uxpckFechaTiempo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxpckFechaTiempo.ValueChanged

    End Sub
#End Region
End Class
