' Moves, copies, names and deletes the files of par2 and RAR sets, and finds Par2 processes.
' GetTempFolder fills the shared TempFolder with a backslash-ended path under the watch drive's
' root, and the temp move and copy methods append bare file names to it. DeterminParSetName and
' GetParSetName derive a set's name from a par2 or rar path. DeleteRarFiles and DeletePar2Files
' remove a set's files by its ListViewRarFiles group and by name patterns, and send them to the
' recycle bin or trash when the DeleteToTrashBin setting asks for it.
Imports System.Collections.ObjectModel

Module modFileAndFolderActions

    Public Sub MoveFileToTemp(ByVal FileData As System.IO.FileInfo)
        Dim lngFileSize As Long
        Try
            lngFileSize = FileData.Length

            ' The wait grows with size: files under 1,000,000 bytes get no wait, and files of
            ' 50,000,000 bytes or more wait 8 s. Select Case takes the first matching range, so a
            ' shared bound such as 5,000,000 gets the lower wait of 500 ms.
            Select Case lngFileSize
                Case 1000000 To 5000000 : System.Threading.Thread.Sleep(500)
                Case 5000000 To 10000000 : System.Threading.Thread.Sleep(800)
                Case 10000000 To 15000000 : System.Threading.Thread.Sleep(1000)
                Case 15000000 To 20000000 : System.Threading.Thread.Sleep(1500)
                Case 20000000 To 25000000 : System.Threading.Thread.Sleep(2000)
                Case 25000000 To 50000000 : System.Threading.Thread.Sleep(4000)
                Case Is >= 50000000 : System.Threading.Thread.Sleep(8000)
            End Select

            ' A file whose name is already in TempFolder is left where it is.
            If Not System.IO.File.Exists(TempFolder & FileData.Name) Then
                FileData.MoveTo(TempFolder & FileData.Name)
                System.Threading.Thread.Sleep(100)
            End If
        Catch ex As System.IO.IOException
            ' After an IOException, the method waits 2 s and tries the move once more; a second
            ' failure is raised to the caller.
            System.Threading.Thread.Sleep(2000)

            If Not System.IO.File.Exists(TempFolder & FileData.Name) Then
                FileData.MoveTo(TempFolder & FileData.Name)
                System.Threading.Thread.Sleep(100)
            End If

        End Try
    End Sub

    Public Sub MoveFileFromTemp(ByVal FileData As System.IO.FileInfo, ByVal DestFolder As String)
        FileData.MoveTo(DestFolder & "\" & FileData.Name)
    End Sub

    Public Sub GetTempFolder()
        ' With no watch path set, TempFolder keeps its earlier value.
        If My.Settings.FileWatchPath = "" Then Exit Sub

        Dim TempDir As IO.DirectoryInfo = _
            My.Computer.FileSystem.GetDirectoryInfo(My.Settings.FileWatchPath)

        ' The temp folder sits at the root of the watch path's drive, e.g. "D:\Downloads" gives
        ' "D:\TEMP\".
        TempFolder = QualifyPath(TempDir.Root.ToString & "TEMP")

        If Not My.Computer.FileSystem.DirectoryExists(TempFolder) Then My.Computer.FileSystem.CreateDirectory(TempFolder)
    End Sub

    Public Function QualifyPath(ByVal Path As String) As String
        'qualifies the path
        Dim LastChar As String = Microsoft.VisualBasic.Right(Path, 1)
        Dim QualifiedPath As String
        ' Adds a backslash only when one is missing, e.g. "C:\a" gives "C:\a\"; an empty path
        ' gives "\".
        If Not LastChar = "\" Then
            QualifiedPath = Path & "\"
        Else
            QualifiedPath = Path
        End If

        Return QualifiedPath
    End Function

    Public Sub CopyFileToTemp(ByVal FileData As System.IO.FileInfo)
        ' Overwrites a file of the same name already in TempFolder.
        FileData.CopyTo(TempFolder & FileData.Name, True)
    End Sub

    Public Function GetFolderNameFromFile(ByVal File As String) As String
        Dim FileData As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(File)
        Return FileData.Directory.FullName
    End Function

    Public Function GetFileNameOnly(ByVal File As String) As String
        Dim FileData As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(File)
        Return FileData.Name
    End Function

    Public Function CheckIfRarExtension(ByVal Extension) As Boolean
        ' It expects an extension already cut to three characters, so a full ".rar" does not match
        ' and ".ra" does; the comparison ignores case.
        If UCase(Extension) = ".RA" Or UCase(Extension) = ".R0" Or UCase(Extension) = ".00" Or UCase(Extension) = ".P0" Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function CheckIfPar2ExeIsAvailable() As Boolean
        'First check if Par2.exe is in the same folder as MELDETRA
        Dim FileData As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(Application.StartupPath & "\Par2.Exe")
        If FileData.Exists = True Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function DeterminParSetName(ByVal File As String) As String
        Dim FileData As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(File)
        Dim strCharsToReplace As String
        Dim intBeginPos As Integer
        Dim intEndPos As Integer

        ' For "show.vol03+04.par2", intEndPos points at ".par2" and intBeginPos at ".vol". The Mid
        ' length runs from ".vol" through the five characters of ".par2", so "show" is left.
        intEndPos = InStrRev(File, ".", , CompareMethod.Text)
        intBeginPos = InStrRev(File, ".vol", , CompareMethod.Text)
        If intBeginPos = 0 Then
            ' With no ".vol", the search finds ".par2" at the same place as the last dot, and the
            ' Mid below takes exactly ".par2".
            intBeginPos = InStrRev(File, ".par2", , CompareMethod.Text)
        End If

        If intBeginPos = 0 Then
            If StrComp(FileData.Extension, ".Par2", CompareMethod.Text) = 0 Then
                strCharsToReplace = ".Par2"
            Else
                ' Neither marker was found, so the name is treated as a rar file, e.g. "show.rar"
                ' gives "show".
                strCharsToReplace = ".rar"
            End If
        Else
            strCharsToReplace = Mid(File, intBeginPos, intEndPos - intBeginPos + 5)
        End If

        ' Replace removes every case-insensitive occurrence of the piece, not only the last one.
        DeterminParSetName = Replace(File, strCharsToReplace, "", , , CompareMethod.Text)
    End Function

    Public Function GetParSetName(ByVal strParSet As String) As String
        Dim intLastBackslash As Integer

        intLastBackslash = InStrRev(strParSet, "\", , CompareMethod.Text)
        ' Keeps the text after the last backslash; with no backslash, InStrRev gives 0 and the
        ' whole string comes back.
        GetParSetName = Mid(strParSet, intLastBackslash + 1)
    End Function

    Public Sub MakeExtractionFolder(ByVal Folder As String)
        Dim FolderExists As Boolean
        FolderExists = My.Computer.FileSystem.DirectoryExists(Folder)
        If FolderExists = False Then My.Computer.FileSystem.CreateDirectory(Folder)
    End Sub

    Public Sub KillAllPar2Instances()
        ' Process names have no ".exe", so "Par2" matches Par2.exe.
        For Each objProcess As Process In Process.GetProcessesByName("Par2")
            objProcess.Kill()
        Next
    End Sub

    Public Function CheckIfPar2ExeIsRunning(Optional ByVal KillIfRunning As Boolean = False) As Boolean
        Dim objProcess As Process

        CheckIfPar2ExeIsRunning = False
        ' The result is True as soon as any process named Par2 exists.
        For Each objProcess In Process.GetProcessesByName("Par2")
            CheckIfPar2ExeIsRunning = True
        Next
    End Function

    Public Function GetSizeOfFile(ByVal Size As String) As String
        ' If Size is not a number, CLng fails, the error is skipped, and the empty strSize is
        ' returned.
        On Error Resume Next

        Dim strSizeAsKbMb As String
        Dim strSize As String = ""

        ' The unit is chosen by the number of digits, not by the value. For example, "1572864" has
        ' 7 digits, so it gives MB, and 1572864 \ 1024 \ 1024 = 1, shown as "1.00 Mb". Integer
        ' division drops the remainder.
        Select Case Len(Size)
            Case 10 To 12 : strSizeAsKbMb = "GB"
            Case 7 To 9 : strSizeAsKbMb = "MB"
            Case 4 To 6 : strSizeAsKbMb = "KB"
            Case Else
                strSizeAsKbMb = "B"

        End Select

        Select Case UCase(strSizeAsKbMb)
            Case "B"
                strSize = Format(CLng(Size), "Fixed") & " bytes"
                Return strSize

            Case "KB"
                strSize = Format(CLng(Size) \ 1024, "Fixed") & " Kb"
                Return strSize

            Case "MB"
                strSize = Format(CLng(Size) \ 1024 \ 1024, "Fixed") & " Mb"
                Return strSize

            Case "GB"
                ' The GB case has no Return of its own and reaches the final Return.
                strSize = Format(CLng(Size) \ 1024 \ 1024 \ 1024, "Fixed") & " Gb"
        End Select

        Return strSize

    End Function


    Public Function CheckIfFileExists(ByVal RarFile As String) As String
        Dim blnFileExists As Boolean

        blnFileExists = My.Computer.FileSystem.FileExists(RarFile)

        If blnFileExists = True Then
            CheckIfFileExists = RarFile
            Exit Function
        End If

        ' Failing the given name, the last four characters are swapped for ".r00", e.g. "show.rar"
        ' is tried as "show.r00"; when neither exists, the function returns Nothing.
        blnFileExists = My.Computer.FileSystem.FileExists(Mid(RarFile, 1, Len(RarFile) - 4) & ".r00")

        If blnFileExists = True Then
            CheckIfFileExists = Mid(RarFile, 1, Len(RarFile) - 4) & ".r00"
            Exit Function
        End If

    End Function

    Public Function DeterminTheFirstRarFile(ByVal RarFile As String) As String
        Dim i As Integer = 0

        Dim FileData As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(RarFile)


        'First you check if the file number = 1, if not, try to workout the workout
        If FileData.Extension = ".rar" Or Left(FileData.Extension, 3) = ".r0" Then
            ' An existing ".rar" or ".r0x" path is returned as given; any other extension makes
            ' the function return Nothing.
            If FileData.Exists = True Then
                DeterminTheFirstRarFile = RarFile
                Exit Function
            Else 'if FileData.Exists = False, try look for the first rarfile
                ' A missing volume is replaced by the ".r00" of the same base name, then ".r01" to
                ' ".r03" in turn, and the first one that exists is returned by its full path.
                FileData = My.Computer.FileSystem.GetFileInfo(Mid(RarFile, 1, Len(RarFile) - 4) & ".r00")

                Do Until FileData.Exists = True

                    Application.DoEvents()

                    i += 1
                    Dim filename As String = Mid(RarFile, 1, Len(RarFile) - 4) & ".r0" & i

                    FileData = My.Computer.FileSystem.GetFileInfo(filename)
                    ' When none of ".r00" to ".r03" exists, Nothing is returned, as
                    ' CheckIfFileExists does.
                    If i = 3 And FileData.Exists = False Then Exit Function

                Loop

                DeterminTheFirstRarFile = FileData.FullName
            End If
        End If


    End Function

    Public Function DeletePar2Files(ByVal ParSet As String, ByVal SourceFolder As String) As Boolean
        ' Any failure shows its message, and the function returns False; files deleted before the
        ' failure stay deleted.
        On Error GoTo ErrorHandler
        Dim File As String
        Dim colParFiles As ReadOnlyCollection(Of String)
        Dim blnDeleteToRecycleBin As Boolean

        blnDeleteToRecycleBin = My.Settings.DeleteToTrashBin
        ' The set's own par2 files (set.par2, set.volNN+NN.par2), not those of a set whose name
        ' holds this one.
        colParFiles = My.Computer.FileSystem.GetFiles(SourceFolder, FileIO.SearchOption.SearchTopLevelOnly, ParSet & ".par2", ParSet & ".PAR2", ParSet & ".Par2", ParSet & ".vol*.par2", ParSet & ".vol*.PAR2", ParSet & ".vol*.Par2")

        For Each File In colParFiles
            If blnDeleteToRecycleBin = True Then
                DeleteToRecycleBin(File)
            Else
                My.Computer.FileSystem.DeleteFile(File)
            End If
        Next
        DeletePar2Files = True

        Exit Function
ErrorHandler:
        MsgBox(Err().Description)

    End Function

    Public Sub MoveNfoFile(ByVal ParSet As String, ByVal SourceFolder As String)
        Dim colNfoFiles As ReadOnlyCollection(Of String)
        Dim strNfoFile As String
        Dim strNFO As String
        Dim FileData As IO.FileInfo


        ' Matches any NFO whose name contains the set name anywhere.
        strNFO = "*" & ParSet & "*.nfo"

        'Checks if there is an subfolder \~SavedNFOs, if not it creates it
        If Not IO.Directory.Exists(SourceFolder & "\~SavedNFOs") Then IO.Directory.CreateDirectory(SourceFolder & "\~SavedNFOs")

        'Checks for the NFO file in the main folder
        colNfoFiles = My.Computer.FileSystem.GetFiles(SourceFolder, FileIO.SearchOption.SearchTopLevelOnly, strNFO)

        'Loops though all the NFO files and moves them to the \~SavedNFOs subfolder
        For Each strNfoFile In colNfoFiles
            FileData = My.Computer.FileSystem.GetFileInfo(strNfoFile)
            ' MoveFile does not overwrite, so an NFO of the same name already in ~SavedNFOs makes
            ' it throw.
            My.Computer.FileSystem.MoveFile(strNfoFile, SourceFolder & "\~SavedNFOs\" & FileData.Name)
        Next
    End Sub

    Public Function DeleteRarFiles(ByVal ParSet As String, ByVal SourceFolder As String) As Boolean
        Dim File As String
        Dim colParFiles As ReadOnlyCollection(Of String)

        Dim objListViewItem As System.Windows.Forms.ListViewItem
        Dim objFirstRarFileData As IO.FileInfo
        Dim blnKeepNFO As Boolean
        Dim blnDeleteToRecycleBin As Boolean
        Dim objListViewGroup As ListViewGroup

        blnKeepNFO = My.Settings.KeepNFO
        blnDeleteToRecycleBin = My.Settings.DeleteToTrashBin

        objListViewGroup = frmMain.ListViewRarFiles.Groups(ParSet)
        ' Items(0) is the group's first listed file, so the group must exist and hold at least one
        ' item.
        objFirstRarFileData = My.Computer.FileSystem.GetFileInfo(objListViewGroup.Items(0).Text)

        'If KeepNFO checkbox has been checked in settings screen
        If blnKeepNFO = True Then MoveNfoFile(ParSet, SourceFolder)

        Dim strFilesToDelete() As String
        ReDim strFilesToDelete(1)

        ' Only names that start with the set's name and a dot, so the files of a set whose name
        ' holds this one stay.
        strFilesToDelete(0) = ParSet & ".*"
        ' The first file name without its extension, e.g. "show.part01.rar" gives
        ' "show.part01.*".
        strFilesToDelete(1) = Replace(objFirstRarFileData.Name, objFirstRarFileData.Extension, "", , , CompareMethod.Text) & ".*"

        ' The listed files are deleted first, by name, from SourceFolder. Pattern matches for
        ' files not in the list follow.
        For Each objListViewItem In objListViewGroup.Items
            frmMain.ToolStripStatusLabel.Text = "Deleting file: " & objListViewItem.Text
            If blnDeleteToRecycleBin = True Then
                DeleteToRecycleBin(SourceFolder & "\" & objListViewItem.Text)
            Else
                My.Computer.FileSystem.DeleteFile(SourceFolder & "\" & objListViewItem.Text)
            End If
        Next

        ' Files already deleted from the list no longer match, so each file is deleted only once.
        ' Any error from a delete is raised to the caller.
        colParFiles = My.Computer.FileSystem.GetFiles(SourceFolder, FileIO.SearchOption.SearchTopLevelOnly, strFilesToDelete)
        For Each File In colParFiles
            frmMain.ToolStripStatusLabel.Text = "Deleting file: " & File
            If blnDeleteToRecycleBin = True Then
                DeleteToRecycleBin(File)
            Else
                My.Computer.FileSystem.DeleteFile(File)
            End If
        Next File
        frmMain.ToolStripStatusLabel.Text = ""
        DeleteRarFiles = True
    End Function

    ''' <summary>
    ''' Mono's runtime fails the recycle bin delete, so on Linux the file is moved to the
    ''' desktop's trash by gio.
    ''' </summary>
    Private Sub DeleteToRecycleBin(ByVal File As String)
        ' On Unix the path's backslashes become slashes for gio, and the method waits for gio to
        ' exit before returning.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Using TrashProcess As Process = Process.Start("gio", "trash """ & Replace(File, "\", "/") & """")
                TrashProcess.WaitForExit()
            End Using
        Else
            ' Sends the file to the recycle bin; a dialog appears only if the delete fails.
            My.Computer.FileSystem.DeleteFile(File, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        End If
    End Sub

End Module
