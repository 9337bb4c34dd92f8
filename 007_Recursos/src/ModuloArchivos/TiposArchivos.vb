Namespace ModuloArchivos

    ''' <summary>
    ''' Where a copied file is stored. The numbers are the ones stored in Archivos.ModoGuardado and
    ''' in TipoAlmacenamientoActual (ControlArchivo: 0 both, 1 path, 2 database, 3 web, 4 FTP).
    ''' </summary>
    Public Enum TipoModoGuardado
        Ambos = 0
        RutaDestino = 1
        BaseDatos = 2
        ServidorWeb = 3
        Ftp = 4
        ''' <summary>The path assigned to the record (RutaDestino).</summary>
        SistemaAsignadoAlRegistro = RutaDestino
        Bbdd = BaseDatos
        ''' <summary>
        ''' Passed to CambiarModoGuardadoArchivo before a file is opened for reading: no mode of its
        ''' own, it stands where the default does.
        ''' </summary>
        AbrirLeer = Ambos
    End Enum

    ''' <summary>
    ''' How a file is held. The numbers are the ones stored in Archivos.ModoTrabajo (null reads as
    ''' 1): 1 a copy of the file, 2 a shortcut to it, 3 a working folder (no document).
    ''' </summary>
    Public Enum TipoModoTrabajo
        CopiadoArchivo = 1
        AccesoDirecto = 2
        CarpetaTrabajo = 3
    End Enum

    ''' <summary>
    ''' One owner (type and id) a file is assigned to.
    ''' </summary>
    Public Class Propietario
        Public Property IdTipoPropietario As Integer
        Public Property IdPropietario As Integer
    End Class

End Namespace
