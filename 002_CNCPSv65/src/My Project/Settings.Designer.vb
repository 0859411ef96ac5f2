Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The program's user-scoped settings: the one-time upgrade and folder-move flags, the licence
    ''' data (Machine_ID, Expiration_ID, Last_Opened_ID, DateLastOpened), the licence holder's
    ''' details and the dNDF lag. Save writes them to the user's settings file.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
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
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Feb_2011_Folders_Moved() As Boolean
            Get
                Return CType(Me("Feb_2011_Folders_Moved"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Feb_2011_Folders_Moved") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Machine_ID() As String
            Get
                Return CType(Me("Machine_ID"), String)
            End Get
            Set(ByVal value As String)
                Me("Machine_ID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Expiration_ID() As String
            Get
                Return CType(Me("Expiration_ID"), String)
            End Get
            Set(ByVal value As String)
                Me("Expiration_ID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Last_Opened_ID() As String
            Get
                Return CType(Me("Last_Opened_ID"), String)
            End Get
            Set(ByVal value As String)
                Me("Last_Opened_ID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")> _
        Public Property DateLastOpened() As Date
            Get
                Return CType(Me("DateLastOpened"), Date)
            End Get
            Set(ByVal value As Date)
                Me("DateLastOpened") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UserName() As String
            Get
                Return CType(Me("UserName"), String)
            End Get
            Set(ByVal value As String)
                Me("UserName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UserAddress() As String
            Get
                Return CType(Me("UserAddress"), String)
            End Get
            Set(ByVal value As String)
                Me("UserAddress") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UserAddress2() As String
            Get
                Return CType(Me("UserAddress2"), String)
            End Get
            Set(ByVal value As String)
                Me("UserAddress2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UserCity() As String
            Get
                Return CType(Me("UserCity"), String)
            End Get
            Set(ByVal value As String)
                Me("UserCity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UserState() As String
            Get
                Return CType(Me("UserState"), String)
            End Get
            Set(ByVal value As String)
                Me("UserState") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UserZip() As String
            Get
                Return CType(Me("UserZip"), String)
            End Get
            Set(ByVal value As String)
                Me("UserZip") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UserCountry() As String
            Get
                Return CType(Me("UserCountry"), String)
            End Get
            Set(ByVal value As String)
                Me("UserCountry") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UserEmail() As String
            Get
                Return CType(Me("UserEmail"), String)
            End Get
            Set(ByVal value As String)
                Me("UserEmail") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UserPhone() As String
            Get
                Return CType(Me("UserPhone"), String)
            End Get
            Set(ByVal value As String)
                Me("UserPhone") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CompanyName() As String
            Get
                Return CType(Me("CompanyName"), String)
            End Get
            Set(ByVal value As String)
                Me("CompanyName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CompanyPhone() As String
            Get
                Return CType(Me("CompanyPhone"), String)
            End Get
            Set(ByVal value As String)
                Me("CompanyPhone") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property dNDF_x_Lag() As Single
            Get
                Return CType(Me("dNDF_x_Lag"), Single)
            End Get
            Set(ByVal value As Single)
                Me("dNDF_x_Lag") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.CNCPSv65.My.MySettings
            Get
                Return Global.CNCPSv65.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
