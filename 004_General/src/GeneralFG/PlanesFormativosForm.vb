Namespace Global.GeneralFG

    ''' <summary>
    ''' The training plans, on the procedure the plan filters of BrataFen use.
    ''' </summary>
    Public Class PlanesFormativosForm

        Public Overrides Sub EstablecerManejadoresAcciones()

            MyBase.EstablecerManejadoresAcciones()

            uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
            uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
            uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)

        End Sub

        Public Overrides Sub CogeInformacionFiltros(ByRef parametros As Recursos.Comun.Datos.GestorParametros, ByRef cadenaFiltrado As String)
            Try

                ' The user's parameters, as FiltroPlanes sends them.
                parametros.Add("@idusuario", Recursos.Declaraciones.GLOBAL_IdUsuario)
                parametros.Add("@idtipousuario", Recursos.Declaraciones.GLOBAL_IdTipoUsuario)

            Catch ex As Exception
                Recursos.Comun.ControlErrores.Log(ex, Me)
            End Try
        End Sub

    End Class

End Namespace
