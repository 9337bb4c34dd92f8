Imports Recursos.ModuloArchivos

''' <summary>
''' The files list for owners of several types at once.
''' </summary>
Public Class Archivos2VariosTiposPropietariosForm
    Inherits Archivos2Form

    Public Property PropietariosArchivos As List(Of Propietario)
        Get
            Return PropiedadesDatos.PropietariosArchivos
        End Get
        Set(ByVal value As List(Of Propietario))
            PropiedadesDatos.PropietariosArchivos = value
        End Set
    End Property

End Class
