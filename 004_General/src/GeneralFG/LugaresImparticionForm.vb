Namespace Global.GeneralFG

    ''' <summary>
    ''' The teaching places, by academy, on the procedure the course filters use.
    ''' </summary>
    Public Class LugaresImparticionForm

        Public Overrides Sub EstablecerManejadoresAcciones()

            MyBase.EstablecerManejadoresAcciones()

            uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
            uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
            uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)

        End Sub

    End Class

End Namespace
