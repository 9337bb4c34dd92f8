''' <summary>
''' Finder list: the user searches and picks a record for the finder control that opened it.
''' </summary>
Public Class LocalidadesForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda20

    Public Overrides Sub EstablecerManejadoresAcciones()
        MyBase.EstablecerManejadoresAcciones()
        uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
        uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
        uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)
    End Sub

End Class
