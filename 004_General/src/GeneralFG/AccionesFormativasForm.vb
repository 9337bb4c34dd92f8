Namespace Global.GeneralFG

    ''' <summary>
    ''' The training actions, by plan, on the procedure the plan and action filters of BrataFen use.
    ''' </summary>
    Public Class AccionesFormativasForm

        Public Overrides Sub EstablecerManejadoresAcciones()

            MyBase.EstablecerManejadoresAcciones()

            uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
            uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
            uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)

        End Sub

    End Class

End Namespace
