Namespace My
''' <summary>
''' The program's settings: the stored licence, the upgrade flag and the version shown in the title.
''' </summary>
Partial Friend NotInheritable Class MySettings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

    Public Shared ReadOnly Property [Default]() As MySettings
        Get
            Return defaultInstance
        End Get
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(),
     Global.System.Configuration.DefaultSettingValueAttribute("")>
    Public Property licence() As String
        Get
            Return CType(Me("licence"), String)
        End Get
        Set(ByVal value As String)
            Me("licence") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(),
     Global.System.Configuration.DefaultSettingValueAttribute("True")>
    Public Property UpgradeRequired() As Boolean
        Get
            Return CType(Me("UpgradeRequired"), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Me("UpgradeRequired") = value
        End Set
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(),
     Global.System.Configuration.DefaultSettingValueAttribute(" 6.9.3.0")>
    Public ReadOnly Property version() As String
        Get
            Return CType(Me("version"), String)
        End Get
    End Property
End Class

Friend Module MySettingsProperty
    Friend ReadOnly Property Settings() As Global.My.MySettings
        Get
            Return Global.My.MySettings.Default
        End Get
    End Property
End Module
End Namespace
