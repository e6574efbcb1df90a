Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' The Autotask web service address; garroTia.exe.config can point it elsewhere.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://webservices6.autotask.net/atservices/1.5/atws.asmx")> _
        Public ReadOnly Property garroTia_net_autotask_webservices6_ATWS() As String
            Get
                Return CType(Me("garroTia_net_autotask_webservices6_ATWS"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.garroTia.My.MySettings
            Get
                Return Global.garroTia.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
