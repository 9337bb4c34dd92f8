Imports Recursos
Imports Recursos.Comun

''' <summary>
''' The projects, on the procedure the tasks' project filter and combo use.
''' </summary>
Public Class ProyectosForm

    Public Overrides Sub EstablecerManejadoresAcciones()

        MyBase.EstablecerManejadoresAcciones()

        uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
        uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
        uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)

    End Sub

    Public Overrides Sub CogeInformacionFiltros(ByRef parametros As Comun.Datos.GestorParametros, ByRef cadenaFiltrado As String)
        Try

            ' As in TareasForm, user type 3 sees only the projects it applied for.
            If GLOBAL_IdTipoUsuario = 3 Then
                parametros.Add("@IdSolicitante", GLOBAL_IdUsuario)
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

End Class
