' Declares one module-wide Boolean flag and an enumeration giving six user types the fixed codes 0
' to 5.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Module Declaraciones

    Public GLOBAL_AvisoActualizacionOpcional As Boolean

    Public Enum GLOBAL_TipoUsuario
        Academia = 0
        Personal = 1
        Gestor = 2
        Solicitante = 3
        CentralDRARIMEX = 4
        DelegacionProvDRARIMEX = 5
    End Enum

End Module
