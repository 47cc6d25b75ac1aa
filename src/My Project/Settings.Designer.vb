Namespace My

    ''' <summary>
    ''' The settings kept between runs, user-scoped and saved with Save (see MyApplication).
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property RootFolder() As String
            Get
                Return CType(Me("RootFolder"), String)
            End Get
            Set(ByVal value As String)
                Me("RootFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property BackupFolder() As String
            Get
                Return CType(Me("BackupFolder"), String)
            End Get
            Set(ByVal value As String)
                Me("BackupFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")> _
        Public Property alarmtime() As Date
            Get
                Return CType(Me("alarmtime"), Date)
            End Get
            Set(ByVal value As Date)
                Me("alarmtime") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")> _
        Public Property NextUdpate() As Date
            Get
                Return CType(Me("NextUdpate"), Date)
            End Get
            Set(ByVal value As Date)
                Me("NextUdpate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("7")> _
        Public Property UpdateIntervalDays() As Integer
            Get
                Return CType(Me("UpdateIntervalDays"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("UpdateIntervalDays") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("12:00")> _
        Public Property UpdateIntervalTimeOfDay() As String
            Get
                Return CType(Me("UpdateIntervalTimeOfDay"), String)
            End Get
            Set(ByVal value As String)
                Me("UpdateIntervalTimeOfDay") = value
            End Set
        End Property

        ''' <summary>
        ''' 1 is Run Automatically ON, 0 is OFF.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property AutomaticBackup() As Integer
            Get
                Return CType(Me("AutomaticBackup"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("AutomaticBackup") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")> _
        Public Property location() As Global.System.Drawing.Point
            Get
                Return CType(Me("location"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("location") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.SnychronizeBackupFolder.My.MySettings
            Get
                Return Global.SnychronizeBackupFolder.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
