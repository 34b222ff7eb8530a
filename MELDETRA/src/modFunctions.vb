' Helpers for closing the program down and for setting the thread cultures from the saved language
' setting.
Imports System.Threading
Imports System.Globalization
Imports System.Resources
Module modFunctions
    Private resources As ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
    Public Sub ShutDownComputer()
        'Unload other apps that depend on this
        frmMain.Close()
        frmShutdown.Close()
        frmStatus.Close()
        frmSettings.Close()
        ' The arguments -s -f -t 0 ask Windows to shut down at once and force running programs to
        ' close.
        Process.Start("shutdown", "-s -f -t 0")
    End Sub
    Public Sub SelectProgramLanguage()
        Select Case My.Settings.AppLanguage
            ' An empty setting changes only the UI culture, so number and date formatting keep the
            ' current culture; the named languages and any other value set both.
            Case ""
                Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US", False)
            Case LANGUAGE_DUTCH
                Thread.CurrentThread.CurrentUICulture = New CultureInfo("nl-NL", False)
                Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL", False)
            Case LANGUAGE_ENGLISH
                Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US", False)
                Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US", False)
            Case Else
                Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US", False)
                Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US", False)
        End Select
    End Sub
End Module
