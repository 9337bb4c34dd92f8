' Lists tasks in a grid and routes each toolbar button to a handler stored in that button's Tag.
' Two extra actions open MDI child windows for the selected row: one shows the task's times, the
' other opens the edit form in time-assignment mode. Both child forms are held in WithEvents
' fields, so closing the times window or finishing a save in the edit form refreshes the grid for
' that task id. When the user type id equals 3, the grid filter and the three lookup filters all
' add an @IdSolicitante parameter holding the current user id.
Imports Recursos.Comun.Datos
Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.ControlUX
Public Class TareasForm

    Public Overrides Sub PreInicializacion()
    End Sub

    Public Overrides Sub EstablecerManejadoresAcciones()

        MyBase.EstablecerManejadoresAcciones()

        ' Handlers are stored as EventHandler values in Tag rather than wired with Handles
        ' clauses; the base call runs before these assignments.
        uxToolStripButtonNuevo.Tag = New EventHandler(AddressOf Nuevo)
        uxToolStripButtonVer.Tag = New EventHandler(AddressOf Ver)
        uxToolStripButtonModificar.Tag = New EventHandler(AddressOf Modificar)
        uxToolStripButtonEliminar.Tag = New EventHandler(AddressOf Eliminar)
        uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
        uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
        uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)

        uxToolStripButtonVerTiempos.Tag = New EventHandler(AddressOf VerTiempos)
        uxToolStripButtonAsignarTiempos.Tag = New EventHandler(AddressOf AsignarTiempos)

    End Sub

    Private Sub AsignarTiempos(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ' The form is created before the selection check, and replacing the WithEvents field
            ' unhooks FinGuardado from any earlier instance; with no selected row the new form is
            ' never shown.
            myTareasModiForm = New TareasModiForm

            Dim drCurrentRow As DataRow = ControlUX.CogeRegistroActual(uxgrd)
            If drCurrentRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Asignar tiempos")
                Exit Sub
            End If
            ' The task id comes from the current row's column named by NombreIdRegistro.
            myTareasModiForm.Id = drCurrentRow.Item(Me.NombreIdRegistro)

            myTareasModiForm.AsignarTiempos = True
            myTareasModiForm.IdTareaTiempo = 0

            ' Shown non-modally as an MDI child, so this method returns at once and the grid
            ' refresh happens later, in myTareasModiForm_FinGuardado.
            myTareasModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myTareasModiForm.Show()

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    Private Sub VerTiempos(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ' Same pattern as AsignarTiempos: a new instance replaces the field even if the method
            ' then exits because no row is selected.
            myTareasTiemposForm = New TareasTiemposForm

            Dim drCurrentRow As DataRow = ControlUX.CogeRegistroActual(uxgrd)
            If drCurrentRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Ver tiempos")
                Exit Sub
            End If
            ' myTareasTiemposForm_FormClosed reads IdTarea back from this form to decide which row
            ' to refresh.
            myTareasTiemposForm.IdTarea = drCurrentRow.Item(Me.NombreIdRegistro)

            myTareasTiemposForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myTareasTiemposForm.Show()

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Every action type gets a new TareasModiForm; tipoAccion is not consulted.
    ''' </summary>
    Public Overrides Function CogeFormularioAccion(ByVal tipoAccion As TipoAccionEstandarFormulario) As GalvaraFormModi20
        Return New TareasModiForm
    End Function

    Public Overrides Sub CogeInformacionFiltros(ByRef parametros As Comun.Datos.GestorParametros, ByRef cadenaFiltrado As String)
        Try

            ' Only parametros changes, and cadenaFiltrado is left as passed; on an exception the
            ' error is logged and parametros keeps whatever was already added.
            If GLOBAL_IdTipoUsuario = 3 Then
                parametros.Add("@IdSolicitante", GLOBAL_IdUsuario)
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing for any id.
    ''' </summary>
    Public Overrides Function CargarDatos(ByVal id As [Object]) As [Object]
        Return Nothing
    End Function

    Public Overrides Sub DespuesCargarDatos()

    End Sub

    ''' <summary>
    ''' Deletion is allowed without any check, and EliminarPersonalizado adds no extra work.
    ''' </summary>
    Public Overrides Function ComprobacionEliminar() As Boolean
        Return True
    End Function

    Public Overrides Sub EliminarPersonalizado(ByVal id As Integer)
    End Sub

    Private Sub uxfltCreadaClientePersonal_DatosNecesitados(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxfltCreadaClientePersonal.DatosNecesitados
        Try

            ' Clearing first stops @IdSolicitante from being added again on each DatosNecesitados
            ' request, and the lookup then loads under the same user-type rule as the grid.
            uxfltCreadaClientePersonal.ParametrosSelect.Parametros.Clear()

            If GLOBAL_IdTipoUsuario = 3 Then
                uxfltCreadaClientePersonal.ParametrosSelect.Parametros.Add("@IdSolicitante", GLOBAL_IdUsuario)
            End If

            uxfltCreadaClientePersonal.CargaDatosAhora()

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxfltAsignadaClientePersonal_DatosNecesitados(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxfltAsignadaClientePersonal.DatosNecesitados
        Try

            uxfltAsignadaClientePersonal.ParametrosSelect.Parametros.Clear()

            If GLOBAL_IdTipoUsuario = 3 Then
                uxfltAsignadaClientePersonal.ParametrosSelect.Parametros.Add("@IdSolicitante", GLOBAL_IdUsuario)
            End If

            uxfltAsignadaClientePersonal.CargaDatosAhora()

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private WithEvents myTareasTiemposForm As TareasTiemposForm

    Private Sub myTareasTiemposForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles myTareasTiemposForm.FormClosed
        Try

            ' Refreshes only for a positive id; an IdTarea of 0 leaves the grid untouched.
            If myTareasTiemposForm.IdTarea > 0 Then
                ActualizaGrid(myTareasTiemposForm.IdTarea)
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private WithEvents myTareasModiForm As TareasModiForm
    Private Sub myTareasModiForm_FinGuardado(ByVal sender As Object, ByVal e As System.EventArgs) Handles myTareasModiForm.FinGuardado
        Try

            ' The grid is refreshed for the id the edit form holds after saving.
            ActualizaGrid(myTareasModiForm.Id)

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxfltProyecto_DatosNecesitados(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxfltProyecto.DatosNecesitados
        Try

            ' The project lookup applies the same clear-then-restrict rule before loading.
            uxfltProyecto.ParametrosSelect.Parametros.Clear()

            If GLOBAL_IdTipoUsuario = 3 Then
                uxfltProyecto.ParametrosSelect.Parametros.Add("@IdSolicitante", GLOBAL_IdUsuario)
            End If

            uxfltProyecto.CargaDatosAhora()

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

End Class
