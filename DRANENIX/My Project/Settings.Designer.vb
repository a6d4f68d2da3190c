Option Strict On
Option Explicit On

Namespace My

    ' The program's settings with their defaults for this machine. DB_Server chooses BD's connection
    ' profile at start (2: the local MariaDB).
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
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property RO_FORM() As Integer
            Get
                Return CType(Me("RO_FORM"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("RO_FORM") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Last_Lat() As String
            Get
                Return CType(Me("Last_Lat"), String)
            End Get
            Set(ByVal value As String)
                Me("Last_Lat") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Last_Lon() As String
            Get
                Return CType(Me("Last_Lon"), String)
            End Get
            Set(ByVal value As String)
                Me("Last_Lon") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property Last_Session_Zoom() As Double
            Get
                Return CType(Me("Last_Session_Zoom"), Double)
            End Get
            Set(ByVal value As Double)
                Me("Last_Session_Zoom") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Last_Session_Maptype() As Integer
            Get
                Return CType(Me("Last_Session_Maptype"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Last_Session_Maptype") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("/tmp/")> _
        Public Property SettingPermissFolder() As String
            Get
                Return CType(Me("SettingPermissFolder"), String)
            End Get
            Set(ByVal value As String)
                Me("SettingPermissFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property TA_Distance() As Double
            Get
                Return CType(Me("TA_Distance"), Double)
            End Get
            Set(ByVal value As Double)
                Me("TA_Distance") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("English")> _
        Public Property Setting_Language() As String
            Get
                Return CType(Me("Setting_Language"), String)
            End Get
            Set(ByVal value As String)
                Me("Setting_Language") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property ATCF() As Integer
            Get
                Return CType(Me("ATCF"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ATCF") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property SettingNewSiteID() As Integer
            Get
                Return CType(Me("SettingNewSiteID"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("SettingNewSiteID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property SettingNewsiteIdmax() As Integer
            Get
                Return CType(Me("SettingNewsiteIdmax"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("SettingNewsiteIdmax") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property DB_Server() As Integer
            Get
                Return CType(Me("DB_Server"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("DB_Server") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.DRANENIX.My.MySettings
            Get
                Return Global.DRANENIX.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
