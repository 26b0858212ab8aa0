Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")> _
        Public Property FormLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("FormLocation"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FormLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")> _
        Public Property FormSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("FormSize"), Global.System.Drawing.Size)
            End Get
            Set(ByVal value As Global.System.Drawing.Size)
                Me("FormSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property backupfolder() As String
            Get
                Return CType(Me("backupfolder"), String)
            End Get
            Set(ByVal value As String)
                Me("backupfolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SortOrder() As String
            Get
                Return CType(Me("SortOrder"), String)
            End Get
            Set(ByVal value As String)
                Me("SortOrder") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute()> _
        Public ReadOnly Property ErrorReportFtpUser() As String
            Get
                Return CType(Me("ErrorReportFtpUser"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute()> _
        Public ReadOnly Property ErrorReportFtpPassword() As String
            Get
                Return CType(Me("ErrorReportFtpPassword"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute()> _
        Public ReadOnly Property RegisterFtpUser() As String
            Get
                Return CType(Me("RegisterFtpUser"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute()> _
        Public ReadOnly Property RegisterFtpPassword() As String
            Get
                Return CType(Me("RegisterFtpPassword"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.ObraTo.My.MySettings
            Get
                Return Global.ObraTo.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
