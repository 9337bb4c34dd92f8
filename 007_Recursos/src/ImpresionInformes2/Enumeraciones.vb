Namespace ImpresionInformes2

    ''' <summary>
    ''' What Procesar does with each generated report.
    ''' </summary>
    Public Enum Accion
        Imprimir
        Visualizar
        Guardar
        Enviar
    End Enum

    ''' <summary>
    ''' How the reports are sent: through Outlook (RemitenteEmailsOutlook) or as notices
    ''' (RemitenteEmailsAvisos).
    ''' </summary>
    Public Enum TipoEnvio
        Outlook
        Avisos
    End Enum

    ''' <summary>
    ''' Format of a saved report: the format of its source file, or PDF.
    ''' </summary>
    Public Enum OpcionesGuardarComo
        FormatoOrigen
        PDF
    End Enum

End Namespace
