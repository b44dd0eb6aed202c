Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property WatchChanged() As Boolean
            Get
                Return CType(Me("WatchChanged"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("WatchChanged") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property WatchCreated() As Boolean
            Get
                Return CType(Me("WatchCreated"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("WatchCreated") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property WatchDeleted() As Boolean
            Get
                Return CType(Me("WatchDeleted"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("WatchDeleted") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property WatchRenamed() As Boolean
            Get
                Return CType(Me("WatchRenamed"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("WatchRenamed") = value
            End Set
        End Property

        ''' <summary>
        ''' Where AutoUpdate reads the UpdateDataSet list of newer versions.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8000/UpdateDataSet.xml")> _
        Public ReadOnly Property UpdateUrl() As String
            Get
                Return CType(Me("UpdateUrl"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.IxsaTec.My.MySettings
            Get
                Return Global.IxsaTec.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
