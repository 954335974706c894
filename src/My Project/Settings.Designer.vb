Namespace My

    ''' <summary>
    ''' The saved messages usr0 to usr9 and the time_en switch, kept per user in the local settings file.
    ''' </summary>
    <Global.System.Configuration.SettingsProvider(GetType(Global.System.Configuration.LocalFileSettingsProvider))> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property usr0() As String
            Get
                Return CType(Me("usr0"), String)
            End Get
            Set(ByVal value As String)
                Me("usr0") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property usr1() As String
            Get
                Return CType(Me("usr1"), String)
            End Get
            Set(ByVal value As String)
                Me("usr1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property usr2() As String
            Get
                Return CType(Me("usr2"), String)
            End Get
            Set(ByVal value As String)
                Me("usr2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property usr3() As String
            Get
                Return CType(Me("usr3"), String)
            End Get
            Set(ByVal value As String)
                Me("usr3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property usr4() As String
            Get
                Return CType(Me("usr4"), String)
            End Get
            Set(ByVal value As String)
                Me("usr4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property usr5() As String
            Get
                Return CType(Me("usr5"), String)
            End Get
            Set(ByVal value As String)
                Me("usr5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property usr6() As String
            Get
                Return CType(Me("usr6"), String)
            End Get
            Set(ByVal value As String)
                Me("usr6") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property usr7() As String
            Get
                Return CType(Me("usr7"), String)
            End Get
            Set(ByVal value As String)
                Me("usr7") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property usr8() As String
            Get
                Return CType(Me("usr8"), String)
            End Get
            Set(ByVal value As String)
                Me("usr8") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property usr9() As String
            Get
                Return CType(Me("usr9"), String)
            End Get
            Set(ByVal value As String)
                Me("usr9") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property time_en() As Integer
            Get
                Return CType(Me("time_en"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("time_en") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.Matrix_Display.My.MySettings
            Get
                Return Global.Matrix_Display.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
