''' <summary>
''' Finds and starts the program associated with .nzb files and builds tooltip text for an nzb file.
''' GetNzbAssociatedExecutable asks shell32's FindExecutableA for the program path. ExecuteNzbFile
''' hands the file to the system to open. NzbToolTipText reads its details from the module's single
''' NzbClass instance.
''' </summary>
Module modNZBFunctions
    Private NzbClass As New NzbClass
    Private Declare Function FindExecutable Lib "shell32" Alias "FindExecutableA" (ByVal lpFile As String, ByVal lpDirectory As String, ByVal sResult As String) As IntPtr

    Private Const MAX_PATH As Long = 260&
    Private Const ERROR_FILE_NO_ASSOCIATION As Long = 31&
    Private Const ERROR_FILE_NOT_FOUND As Long = 2&
    Private Const ERROR_PATH_NOT_FOUND As Long = 3&
    Private Const ERROR_FILE_SUCCESS As Long = 32&
    Private Const ERROR_BAD_FORMAT As Long = 11&
    Public Function GetNzbAssociatedExecutable(ByVal NzbFile As String, ByVal Path As String) As String

        Dim sRes As String
        Dim sPath As String
        Dim lRetVal As Long
        Dim end_pos As Long

        ' The 260-space buffer receives the path, which the API ends with a null character.
        sRes = Space(MAX_PATH)

        lRetVal = FindExecutable(NzbFile, Path, sRes).ToInt64

        Select Case lRetVal
            Case ERROR_FILE_NO_ASSOCIATION
                sPath = ""
            Case ERROR_FILE_NOT_FOUND
                sPath = ""
            Case ERROR_PATH_NOT_FOUND
                sPath = ""
            Case ERROR_BAD_FORMAT
                sPath = ""
            ' Any code of 32 or more is taken as success. The path is cut at the first null, so a
            ' null at 9 keeps the first 8 characters, and a buffer with no null gives an empty
            ' string.
            Case Is >= ERROR_FILE_SUCCESS
                'search for the null character:
                end_pos = InStr(sRes, Chr(0))

                'if a null character is found then
                If end_pos Then
                    sPath = Left(sRes, end_pos - 1)
                    GetNzbAssociatedExecutable = Trim(sPath)
                Else
                    GetNzbAssociatedExecutable = ""
                End If
        End Select

    End Function

    Public Sub ExecuteNzbFile(ByVal NzbFile As String)
        Dim fi = My.Computer.FileSystem.GetFileInfo(NzbFile)
        Dim nzbProc As New Process()
        nzbProc.StartInfo.FileName = fi.FullName
        nzbProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        ' Mono's shell execute does not reach the desktop's opener, so on Linux it is started itself.
        If Environment.OSVersion.Platform = PlatformID.Unix Then nzbProc.StartInfo = New ProcessStartInfo("xdg-open", """" & fi.FullName & """")
        ' A failed Start, for example when no program can open the file, is caught and shown as a
        ' different status-bar message instead of being thrown.
        Try
            nzbProc.Start()
            frmMain.ToolStripStatusLabel.Text = "NZB gedetecteerd, gekoppeld programma wordt geprobeerd te starten en de files geprobeerd te downloaden..."
        Catch ex As Exception
            frmMain.ToolStripStatusLabel.Text = "NZB gedetecteerd, maar geen gekoppeld programma gevonden om te downloaden..."
        End Try
        ' Disposing releases the Process object only; the program it started keeps running.
        nzbProc.Dispose()
    End Sub
    Public Function NzbToolTipText(ByVal NzbFile As String) As String
        Dim TooltipText As String = "NZB File: " & NzbFile & vbCrLf & vbCrLf
        ' The NzbFile argument only appears in the header line; poster, date, subject and count
        ' come from NzbClass.
        TooltipText = TooltipText & "Poster: " & NzbClass.Poster & vbCrLf
        TooltipText = TooltipText & "Post date: " & NzbClass.PostDate & vbCrLf
        TooltipText = TooltipText & "Subject: " & NzbClass.Subject & vbCrLf
        TooltipText = TooltipText & "File count: " & NzbClass.Count & vbCrLf
        Return TooltipText
    End Function
End Module
