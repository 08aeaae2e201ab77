Namespace My

    ' The program's settings (My Project/Settings.settings): the registration mail's SMTP server.
    ' DPCSearchNet.exe.config (userSettings) sets other values.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("mail56.onamae.ne.jp")>
        Public Property MailHost() As String
            Get
                Return CType(Me("MailHost"), String)
            End Get
            Set(ByVal value As String)
                Me("MailHost") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("587")>
        Public Property MailPort() As Integer
            Get
                Return CType(Me("MailPort"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("MailPort") = value
            End Set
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
