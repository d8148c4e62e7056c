Namespace My

    'The program's settings, kept in GarnoNor.exe.config (application scope) and the user's
    'settings file (user scope).
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        'SQL Server: a connection string without a catalog; F000 appends ";Initial catalog=…;".
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=127.0.0.1,14330;User ID=sa;Password=garnonor")> _
        Public Property SqlServerSource() As String
            Get
                Return CType(Me("SqlServerSource"), String)
            End Get
            Set(ByVal value As String)
                Me("SqlServerSource") = value
            End Set
        End Property

        'Access: the folder that holds PrintWorks.mdb and the other .mdb files.
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute(".\")> _
        Public Property AccessFolder() As String
            Get
                Return CType(Me("AccessFolder"), String)
            End Get
            Set(ByVal value As String)
                Me("AccessFolder") = value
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
        Friend ReadOnly Property Settings() As Global.GarnoNor.My.MySettings
            Get
                Return Global.GarnoNor.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
