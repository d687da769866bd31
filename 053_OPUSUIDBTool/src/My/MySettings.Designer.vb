Option Strict On
Option Explicit On

Namespace My

    '''<summary>
    ''' The login window's saved choices (server, user name, login type); CallUpgrade takes the
    ''' settings of an earlier version once.
    '''</summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property CallUpgrade() As Boolean
            Get
                Return CType(Me("CallUpgrade"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("CallUpgrade") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property frmLogin_cboServers_Text() As String
            Get
                Return CType(Me("frmLogin_cboServers_Text"), String)
            End Get
            Set(ByVal value As String)
                Me("frmLogin_cboServers_Text") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property frmLogin_txtUsername_Text() As String
            Get
                Return CType(Me("frmLogin_txtUsername_Text"), String)
            End Get
            Set(ByVal value As String)
                Me("frmLogin_txtUsername_Text") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property frmLogin_optSqlLogin_Checked() As Boolean
            Get
                Return CType(Me("frmLogin_optSqlLogin_Checked"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("frmLogin_optSqlLogin_Checked") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property frmLogin_optWindowsLogin_Checked() As Boolean
            Get
                Return CType(Me("frmLogin_optWindowsLogin_Checked"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("frmLogin_optWindowsLogin_Checked") = value
            End Set
        End Property
    End Class
End Namespace
