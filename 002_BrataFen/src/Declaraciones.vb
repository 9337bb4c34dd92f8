Option Explicit On

Public Module Declaraciones
    'CONTROL DE VERSIONES
    Public GLOBAL_AvisoActualizacionOpcional As Boolean

    ''' <summary>
    ''' Values are explicit, so reordering members keeps them; an unset variable holds Academia (0).
    ''' </summary>
    Public Enum GLOBAL_TipoUsuario As Integer
        Academia = 0
        Personal = 1
        Gestor = 2
        Solicitante = 3
        CentralFETE = 4
        DelegacionAutFETE = 5
        DelegacionProvFETE = 6
        ProveedorIPE = 7
    End Enum

End Module
