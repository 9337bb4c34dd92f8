''' <summary>
''' Gestión de envíos de una pantalla de búsqueda (menú de envíos de MenuGrid): el generador de
''' envíos (GeneradorEnvios) de todos los tipos de esa pantalla.
''' </summary>
Public Class GeneradorEnviosForm
    Inherits GeneradorEnvios

    Private myFormularioBusqueda As Comun.ControlUX.GalvaraFormBusqueda20

    ''' <summary>
    ''' Pantalla cuyos envíos se gestionan; su nombre es el NombreFormulario de los envíos.
    ''' </summary>
    Public Property FormularioBusqueda() As Comun.ControlUX.GalvaraFormBusqueda20
        Get
            Return myFormularioBusqueda
        End Get
        Set(ByVal value As Comun.ControlUX.GalvaraFormBusqueda20)
            myFormularioBusqueda = value
            If value IsNot Nothing Then
                NombreFormulario = value.Name
            End If
        End Set
    End Property

End Class
