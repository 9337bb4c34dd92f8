''' <summary>
''' Aplicaciones con un comportamiento propio en los controles (FiltroBuscar).
''' </summary>
Public Enum EnumAplicaciones
    ''' <summary>
    ''' La aplicación de consulta de expedientes no está entre las IdsAplicacion de
    ''' TablaAplicaciones de este programa; -1 no coincide con ningún GLOBAL_IdAplicacion.
    ''' </summary>
    ConsultaSantiago = -1
End Enum
