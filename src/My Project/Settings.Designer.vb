Namespace My

    'The settings of My Project\Settings.settings, read from ZALROBEX.exe.config.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        'Base address of the update server
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://updates.example")> _
        Public ReadOnly Property UpdateServer() As String
            Get
                Return CType(Me("UpdateServer"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.ZALROBEX.My.MySettings
            Get
                Return Global.ZALROBEX.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
