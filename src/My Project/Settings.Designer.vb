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

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Open_Folder() As String
            Get
                Return CType(Me("Open_Folder"), String)
            End Get
            Set
                Me("Open_Folder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Save_Folder() As String
            Get
                Return CType(Me("Save_Folder"), String)
            End Get
            Set
                Me("Save_Folder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")> _
        Public Property Form_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("Form_Location"), Global.System.Drawing.Point)
            End Get
            Set
                Me("Form_Location") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.Ash_IconExtractor.My.MySettings
            Get
                Return Global.Ash_IconExtractor.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
