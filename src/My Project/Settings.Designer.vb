Namespace My

    ' The settings of Settings.settings.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("LightSalmon")>
        Public Property ColorFormulario1() As Global.System.Drawing.Color
            Get
                Return CType(Me("ColorFormulario1"), Global.System.Drawing.Color)
            End Get
            Set
                Me("ColorFormulario1") = Value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString),
         Global.System.Configuration.DefaultSettingValueAttribute("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=D:\BBDD\Access\tension_access.mdb")>
        Public ReadOnly Property tension_accessConnectionString() As String
            Get
                Return CType(Me("tension_accessConnectionString"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("https://NiceApi.net/API")>
        Public ReadOnly Property ApiURL() As String
            Get
                Return CType(Me("ApiURL"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("smtp.gmail.com")>
        Public ReadOnly Property SmtpHost() As String
            Get
                Return CType(Me("SmtpHost"), String)
            End Get
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.Tension.My.MySettings
            Get
                Return Global.Tension.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
