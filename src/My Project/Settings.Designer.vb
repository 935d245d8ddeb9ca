'------------------------------------------------------------------------------
' The user settings of the Dimension Notes dialog, kept per user by the settings provider.
'------------------------------------------------------------------------------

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
        Public Property NotePath() As String
            Get
                Return CType(Me("NotePath"), String)
            End Get
            Set(ByVal value As String)
                Me("NotePath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SelectedNote() As String
            Get
                Return CType(Me("SelectedNote"), String)
            End Get
            Set(ByVal value As String)
                Me("SelectedNote") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Default")> _
        Public Property NoteLocation() As String
            Get
                Return CType(Me("NoteLocation"), String)
            End Get
            Set(ByVal value As String)
                Me("NoteLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ReplaceLocation() As Boolean
            Get
                Return CType(Me("ReplaceLocation"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ReplaceLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Questions() As Boolean
            Get
                Return CType(Me("Questions"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Questions") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("325, 455")> _
        Public Property FormSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("FormSize"), Global.System.Drawing.Size)
            End Get
            Set(ByVal value As Global.System.Drawing.Size)
                Me("FormSize") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.My.MySettings
            Get
                Return Global.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
