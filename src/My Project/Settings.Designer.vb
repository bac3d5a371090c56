Namespace My

    ' The user settings that Form1 restores at start and saves at close.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property f0() As Double
            Get
                Return CType(Me("f0"), Double)
            End Get
            Set(ByVal value As Double)
                Me("f0") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("75")> _
        Public Property MCLK() As Decimal
            Get
                Return CType(Me("MCLK"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("MCLK") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property delta_f() As Double
            Get
                Return CType(Me("delta_f"), Double)
            End Get
            Set(ByVal value As Double)
                Me("delta_f") = value
            End Set
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.DDS_34.My.MySettings
            Get
                Return Global.DDS_34.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
