Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The program's user settings. They are stored per user and saved when the program ends
    ''' (SaveMySettingsOnExit) or by My.Settings.Save.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub

        ''' <summary>
        ''' Mono saves a setting that still holds its default value as empty; setting each loaded
        ''' value again before a save makes it store the value itself.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each Value As Global.System.Configuration.SettingsPropertyValue In Me.PropertyValues
                Value.PropertyValue = Value.PropertyValue
            Next
        End Sub

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property AppLanguage() As String
            Get
                Return CType(Me("AppLanguage"), String)
            End Get
            Set(ByVal value As String)
                Me("AppLanguage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property AutoUpdate() As Boolean
            Get
                Return CType(Me("AutoUpdate"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("AutoUpdate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DeletePar2Files() As Boolean
            Get
                Return CType(Me("DeletePar2Files"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DeletePar2Files") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DeleteRarFiles() As Boolean
            Get
                Return CType(Me("DeleteRarFiles"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DeleteRarFiles") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DeleteToTrashBin() As Boolean
            Get
                Return CType(Me("DeleteToTrashBin"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DeleteToTrashBin") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DoNotAskShutdown() As Boolean
            Get
                Return CType(Me("DoNotAskShutdown"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DoNotAskShutdown") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property EnableMailChecker() As Boolean
            Get
                Return CType(Me("EnableMailChecker"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("EnableMailChecker") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ExtractInDifferentPathThenSource() As Boolean
            Get
                Return CType(Me("ExtractInDifferentPathThenSource"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ExtractInDifferentPathThenSource") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ExtractPath() As String
            Get
                Return CType(Me("ExtractPath"), String)
            End Get
            Set(ByVal value As String)
                Me("ExtractPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property FileWatchPath() As String
            Get
                Return CType(Me("FileWatchPath"), String)
            End Get
            Set(ByVal value As String)
                Me("FileWatchPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property FileWatchSubFolders() As String
            Get
                Return CType(Me("FileWatchSubFolders"), String)
            End Get
            Set(ByVal value As String)
                Me("FileWatchSubFolders") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property KeepNFO() As Boolean
            Get
                Return CType(Me("KeepNFO"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("KeepNFO") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property LastPath() As String
            Get
                Return CType(Me("LastPath"), String)
            End Get
            Set(ByVal value As String)
                Me("LastPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5 Minutes")> _
        Public Property POP3CheckInterval() As String
            Get
                Return CType(Me("POP3CheckInterval"), String)
            End Get
            Set(ByVal value As String)
                Me("POP3CheckInterval") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property POP3PassWord() As String
            Get
                Return CType(Me("POP3PassWord"), String)
            End Get
            Set(ByVal value As String)
                Me("POP3PassWord") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property POP3Server() As String
            Get
                Return CType(Me("POP3Server"), String)
            End Get
            Set(ByVal value As String)
                Me("POP3Server") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property POP3UserName() As String
            Get
                Return CType(Me("POP3UserName"), String)
            End Get
            Set(ByVal value As String)
                Me("POP3UserName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ParsetSubFolders() As Boolean
            Get
                Return CType(Me("ParsetSubFolders"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ParsetSubFolders") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SMTPServer() As String
            Get
                Return CType(Me("SMTPServer"), String)
            End Get
            Set(ByVal value As String)
                Me("SMTPServer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ShutdownComputer() As Boolean
            Get
                Return CType(Me("ShutdownComputer"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShutdownComputer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1 Min")> _
        Public Property ShutdownDelay() As String
            Get
                Return CType(Me("ShutdownDelay"), String)
            End Get
            Set(ByVal value As String)
                Me("ShutdownDelay") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.MELDETRA.My.MySettings
            Get
                Return Global.MELDETRA.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
