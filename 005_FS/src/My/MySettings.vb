Option Strict On
Option Explicit On

Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps the one instance so that its property accesses are locked, and every
        ''' caller shares that wrapper through Default.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' An application-scoped setting is read-only at run time and falls back to this default
        ''' when the config file gives no value. The service proxy reads it as its Url in its
        ''' constructor.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8081/DistribucionSrv.asmx"), _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)> _
        Public ReadOnly Property FS_com_zalmevia_tecnodistribucion_DistribucionSrv() As String
            Get
                ' The indexer looks the value up by name, so this string must match the property
                ' name exactly.
                Return CType(Me("FS_com_zalmevia_tecnodistribucion_DistribucionSrv"), String)
            End Get
        End Property
    End Class

End Namespace
