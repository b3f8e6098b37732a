Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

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


        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property AutoBackup() As Boolean
            Get
                Return CType(Me("AutoBackup"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("AutoBackup") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property AutoLogin() As Boolean
            Get
                Return CType(Me("AutoLogin"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("AutoLogin") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property AutoLoginUser() As String
            Get
                Return CType(Me("AutoLoginUser"), String)
            End Get
            Set(ByVal value As String)
                Me("AutoLoginUser") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property BackupCount() As Integer
            Get
                Return CType(Me("BackupCount"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("BackupCount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property DBLocation() As String
            Get
                Return CType(Me("DBLocation"), String)
            End Get
            Set(ByVal value As String)
                Me("DBLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property DefaultBackupLocation() As String
            Get
                Return CType(Me("DefaultBackupLocation"), String)
            End Get
            Set(ByVal value As String)
                Me("DefaultBackupLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property DefaultCheckPrinter() As String
            Get
                Return CType(Me("DefaultCheckPrinter"), String)
            End Get
            Set(ByVal value As String)
                Me("DefaultCheckPrinter") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property DefaultReportPrinter() As String
            Get
                Return CType(Me("DefaultReportPrinter"), String)
            End Get
            Set(ByVal value As String)
                Me("DefaultReportPrinter") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-16""?>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"<ArrayOfString xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" />")> _
        Public Property PrintChecksColumnSizes() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("PrintChecksColumnSizes"), Global.System.Collections.Specialized.StringCollection)
            End Get
            Set(ByVal value As Global.System.Collections.Specialized.StringCollection)
                Me("PrintChecksColumnSizes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("\Images")> _
        Public Property RegularImagePath() As String
            Get
                Return CType(Me("RegularImagePath"), String)
            End Get
            Set(ByVal value As String)
                Me("RegularImagePath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property ShowToolTips() As Boolean
            Get
                Return CType(Me("ShowToolTips"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowToolTips") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property UpdateOnClose() As Boolean
            Get
                Return CType(Me("UpdateOnClose"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UpdateOnClose") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property UpdateOnRestart() As Boolean
            Get
                Return CType(Me("UpdateOnRestart"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UpdateOnRestart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UpdatePath() As String
            Get
                Return CType(Me("UpdatePath"), String)
            End Get
            Set(ByVal value As String)
                Me("UpdatePath") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8731/CSActivationManager.asmx")> _
        Public ReadOnly Property Check_Studio_Personal_Edition_v2_0_CS_ActivationServices_CSActivationManager() As String
            Get
                Return CType(Me("Check_Studio_Personal_Edition_v2_0_CS_ActivationServices_CSActivationManager"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8732/UpdateChecker.asmx")> _
        Public ReadOnly Property Check_Studio_Personal_Edition_v2_0_localhost_UpdateChecker() As String
            Get
                Return CType(Me("Check_Studio_Personal_Edition_v2_0_localhost_UpdateChecker"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.checks.example/")> _
        Public ReadOnly Property WebsiteAddress() As String
            Get
                Return CType(Me("WebsiteAddress"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.checks.example/support")> _
        Public ReadOnly Property SupportAddress() As String
            Get
                Return CType(Me("SupportAddress"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("mailto:support@checks.example")> _
        Public ReadOnly Property EmailSupportAddress() As String
            Get
                Return CType(Me("EmailSupportAddress"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.checks.example/purchase")> _
        Public ReadOnly Property PurchaseAddress() As String
            Get
                Return CType(Me("PurchaseAddress"), String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.CheckStudioPersonalV2.My.MySettings
            Get
                Return Global.CheckStudioPersonalV2.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
