Namespace Comun.Tipos

    ''' <summary>
    ''' Estado de certificación de un curso (IdTipoEstadoCertificacionCurso de los cursos; los mismos
    ''' valores que BrataFen.ComunFG.Datos.TipoCertificacionCurso).
    ''' </summary>
    Public Enum EstadosCertificacionCurso
        CursoCertificado = 131
        CursoNoCertificado = 183
    End Enum

    ''' <summary>
    ''' Estado de un documento de la documentación (campo Recibido / IdEstado de los registros de
    ''' documentación): 0 no recibido, 1 revisado OK, 2 no requerido, 3 recibido (pendiente de
    ''' revisar), 4 y 5 recibido KO (llamada reclamada / pendiente).
    ''' </summary>
    Public Enum EstadosCertificacionDocumentacion
        SinEstado = 0
        Verificable = 1
        NoSeRequiere = 2
        Pendiente = 3
        Incompleto = 4
        NoVerificable = 5
        Incluido = 6
    End Enum

    ''' <summary>
    ''' Estado final del alumno en el curso (AluFinalizado, EstadoFinalTelrivel).
    ''' </summary>
    Public Enum EstadosFinales
        CertificadoOficial = 2
        PararAcreditar = 3
    End Enum

End Namespace
