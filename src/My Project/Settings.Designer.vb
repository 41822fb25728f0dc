Namespace My
    ' User-scoped settings, so My.Settings.Save() keeps them between runs.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2027-01-01 12:59:50")> _
        Public Property dteExpire() As Date
            Get
                Return CType(Me("dteExpire"), Date)
            End Get
            Set(ByVal value As Date)
                Me("dteExpire") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property strMTCagentaddress() As String
            Get
                Return CType(Me("strMTCagentaddress"), String)
            End Get
            Set(ByVal value As String)
                Me("strMTCagentaddress") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property intMTCagentport() As Integer
            Get
                Return CType(Me("intMTCagentport"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("intMTCagentport") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.MTCsimpledash.My.MySettings
            Get
                Return Global.MTCsimpledash.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
