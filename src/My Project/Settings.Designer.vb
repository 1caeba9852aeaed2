Namespace My

    ' The System tab's display mode, contrast and sound (combo indexes), kept across restarts.
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property LCR_SysInfo_Lhand() As Integer
            Get
                Return CType(Me("LCR_SysInfo_Lhand"), Integer)
            End Get
            Set
                Me("LCR_SysInfo_Lhand") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("2")>
        Public Property LCR_SysInfo_Contrast() As Integer
            Get
                Return CType(Me("LCR_SysInfo_Contrast"), Integer)
            End Get
            Set
                Me("LCR_SysInfo_Contrast") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property LCR_SysInfo_Sound() As Integer
            Get
                Return CType(Me("LCR_SysInfo_Sound"), Integer)
            End Get
            Set
                Me("LCR_SysInfo_Sound") = Value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.LCR_PC_IF.My.MySettings
            Get
                Return Global.LCR_PC_IF.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
