Namespace My

    ' The program's settings (My Project/Settings.settings): the registration mail's SMTP server and password.
    ' DPCSearchNet.exe.config (applicationSettings) sets other values.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("mail56.onamae.ne.jp")>
        Public ReadOnly Property MailHost() As String
            Get
                Return CType(Me("MailHost"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("587")>
        Public ReadOnly Property MailPort() As Integer
            Get
                Return CType(Me("MailPort"), Integer)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("YOUR_SMTP_PASSWORD")>
        Public ReadOnly Property MailPassword() As String
            Get
                Return CType(Me("MailPassword"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.DPCSearchNet.My.MySettings
            Get
                Return Global.DPCSearchNet.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
