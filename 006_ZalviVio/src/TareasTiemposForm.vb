' Lists task time entries in a search grid and opens TareasModiForm to add or edit them. If
' IdTarea is set before initialization, PostInicializacion looks up that task's description, fixes
' the task filter to it and runs the search. CogeFormularioAccion takes the task from the selected
' grid row, or for new entries from the checked task filter. ActualizaGrid reruns the whole search
' after changes, and the remaining search-interface overrides do nothing.
Imports Recursos.Comun
Imports Recursos.Consultas
Imports Recursos.Validaciones
Imports Recursos.Comun.ControlUX

Imports System.Windows.Forms
Public Class TareasTiemposForm
    Inherits GalvaraFormBusqueda20

    ''' <summary>
    ''' Zero means no preselected task; the value is read only in PostInicializacion, so it must be
    ''' set before that runs.
    ''' </summary>
    Private _IdTarea As Integer
    Property IdTarea() As Integer
        Get
            Return _IdTarea
        End Get
        Set(ByVal value As Integer)
            _IdTarea = value
        End Set
    End Property

    Public Overrides Sub PreInicializacion()

    End Sub

    Public Overrides Sub EstablecerManejadoresAcciones()
        MyBase.EstablecerManejadoresAcciones()
        ' Each toolbar button carries its action handler in its Tag instead of a direct Click
        ' subscription.
        uxToolStripButtonNuevo.Tag = New EventHandler(AddressOf Nuevo)
        uxToolStripButtonVer.Tag = New EventHandler(AddressOf Ver)
        uxToolStripButtonModificar.Tag = New EventHandler(AddressOf Modificar)
        uxToolStripButtonEliminar.Tag = New EventHandler(AddressOf Eliminar)
        uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
        uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
        uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)
    End Sub

    Public Overrides Sub PostInicializacion()
        MyBase.PostInicializacion()
        ' A missing or empty result leaves the filter untouched and runs no search.
        If IdTarea <> 0 Then
            Dim dt As DataTable = Datos.Select("up_fx_Tareas_Select", "@IdTarea", IdTarea)
            If Not dt Is Nothing AndAlso dt.Rows.Count <> 0 Then
                uxfltTarea.TextBox.Text = Datos.CogeTextoSinNulos(dt.Rows(0)("Descripcion"))
                uxfltTarea.Valor = IdTarea
                uxfltTarea.Checked = True
                ' Disabling the filter keeps the form tied to the task that was passed in.
                uxfltTarea.Enabled = False
                Busqueda()
            End If
        End If
    End Sub

    Public Overrides Function CogeFormularioAccion(ByVal tipoAccion As TipoAccionEstandarFormulario) As GalvaraFormModi20
        Dim r As DataRow
        Dim frm As New TareasModiForm
        r = ControlUX.CogeRegistroActual(uxgrd)
        ' For Nuevo the selected row wins over the filter, and IdTareaTiempo 0 marks a new time
        ' entry.
        If tipoAccion = TipoAccionEstandarFormulario.Nuevo Then
            If Not r Is Nothing Then
                frm.Id = r("IdTarea")
                frm.IdTareaTiempo = 0
                frm.AsignarTiempos = True
                Return frm
            ElseIf uxfltTarea.Checked And CInt(Datos.IsNullOrNothing(uxfltTarea.Valor, 0)) > 0 Then
                frm.Id = uxfltTarea.Valor
                frm.IdTareaTiempo = 0
                frm.AsignarTiempos = True
                Return frm
            Else
                MsgBox("Debe seleccionar un registro o una tarea en el filtro de tareas.", MsgBoxStyle.Information)
                Return Nothing
            End If
        Else
            ' Every other action needs a selected row, since only the row supplies IdTiempoTarea.
            If Not r Is Nothing Then
                frm.Id = r("IdTarea")
                frm.IdTareaTiempo = r("IdTiempoTarea")
                frm.AsignarTiempos = True
                Return frm
            Else
                MsgBox("Debe seleccionarun registro o una tarea en el filtro de tareas.", MsgBoxStyle.Information)
                Return Nothing
            End If
        End If
    End Function

    ''' <summary>
    ''' The id is ignored; the full search is rerun.
    ''' </summary>
    Public Overrides Sub ActualizaGrid(ByRef id As Integer)
        Try
            Busqueda()

        Catch ex As Exception
            ' Errors are logged, not rethrown.
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#Region "Funciones del interface GalvaraFormBusqueda"
    Public Overrides Sub CogeInformacionFiltros(ByRef parametros As Datos.GestorParametros, ByRef cadenaFiltrado As String)
        ' Nada
    End Sub

    Public Overrides Function CargarDatos(ByVal id) As Object
        Return Nothing
    End Function

    Public Overrides Sub DespuesCargarDatos()
        ' Nada
    End Sub

    Public Overrides Function ComprobacionEliminar() As Boolean
        ' Deletion is always allowed, with no extra check.
        Return True
    End Function

    Public Overrides Sub EliminarPersonalizado(ByVal id As Integer)
        ' Nada
    End Sub

#End Region

End Class
