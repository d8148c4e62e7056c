Namespace My

    'The program's settings, kept in GarnoNor.exe.config (application scope) and the user's
    'settings file (user scope).
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
#If _MyType = "WindowsForms" Then
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property

        'SQL Server: a connection string without a catalog; F000 appends ";Initial catalog=…;".
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=127.0.0.1,14330;User ID=sa;Password=garnonor")> _
        Public ReadOnly Property SqlServerSource() As String
            Get
                Return CType(Me("SqlServerSource"), String)
            End Get
        End Property

        'Access: the folder that holds PrintWorks.mdb and the other .mdb files.
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute(".\")> _
        Public ReadOnly Property AccessFolder() As String
            Get
                Return CType(Me("AccessFolder"), String)
            End Get
        End Property

        'F127: the sort chosen for its list, kept when the screen closes.
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("單據編號")> _
        Public Property MT_ListSort() As String
            Get
                Return CType(Me("MT_ListSort"), String)
            End Get
            Set(ByVal value As String)
                Me("MT_ListSort") = value
            End Set
        End Property

        'F127: the width of its list panel, kept when the screen closes (the designer's 209).
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("209")> _
        Public Property PD_SplitterDistance() As Integer
            Get
                Return CType(Me("PD_SplitterDistance"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("PD_SplitterDistance") = value
            End Set
        End Property

        'F041: the sort of its invoice list.
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("發票號碼")> _
        Public Property Inv_ListSort() As String
            Get
                Return CType(Me("Inv_ListSort"), String)
            End Get
            Set(ByVal value As String)
                Me("Inv_ListSort") = value
            End Set
        End Property

        'F041: the width of its list panel.
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("209")> _
        Public Property Inv_SplitterDistance() As Integer
            Get
                Return CType(Me("Inv_SplitterDistance"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Inv_SplitterDistance") = value
            End Set
        End Property

        'False: the screens give their tool tips the program's balloon style (工具提示樣式).
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ToolTipStype() As Boolean
            Get
                Return CType(Me("ToolTipStype"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ToolTipStype") = value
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
