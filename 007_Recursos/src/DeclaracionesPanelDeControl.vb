''' <summary>
''' Declaraciones del panel de control (SolapasPanelDeControl, ControlNavegador).
''' </summary>
Public Module DeclaracionesPanelDeControl

    ''' <summary>
    ''' Tipos de solapa del panel de control; el valor es el IdTipoSolapaPorDefecto de
    ''' up_pnlct_ConfiguracionGeneral_Select.
    ''' </summary>
    Public Enum pnlct_TiposDeSolapas
        PanelDeControl = 1
        Navegador = 2
    End Enum

End Module
