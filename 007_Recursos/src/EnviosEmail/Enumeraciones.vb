Namespace EnviosEmail

    ''' <summary>
    ''' One e-mail per source record, or one per generated file.
    ''' </summary>
    Public Enum ModoEnvio
        PorElementoOrigen
        PorArchivoGenerado
    End Enum

    ''' <summary>
    ''' Recipient field a query's addresses go to (TipoDestinatarioEmail of
    ''' up_in_ConfiguracionEnvios_OrigenesImpresionConsultasEmail_Select).
    ''' </summary>
    Public Enum TipoDestinatario
        PARA = 1
        CC = 2
        CCO = 3
    End Enum

End Namespace
