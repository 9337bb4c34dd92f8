' Keeps declarations reachable project-wide without qualification: a flag for an optional update
' notice and an integer-coded list of user kinds.
Option Explicit On

Public Module Declaraciones
    'CONTROL DE VERSIONES
    Public GLOBAL_AvisoActualizacionOpcional As Boolean

    ''' <summary>
    ''' Each kind has a fixed value from 0 to 16, so changing a number changes what any integer cast
    ''' to this type means.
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
        FUNDAE = 8
        MAGISTER = 9
        GALVARA = 10
        ADMINISTRADOR_SISTEMA = 11
        Consulta = 12
        Informes = 13
        Finanzas = 14
        Administracion = 15
        Convocar = 16
    End Enum

End Module
