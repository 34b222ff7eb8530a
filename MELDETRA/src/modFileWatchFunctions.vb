' Verifies a received file by running Par2.exe in verify mode on a par2 file, classifying the
' result and counting the set's data and recovery blocks. CheckCurrentFile drives the path:
' StartPar2Process clears the module-level iStatus, runs the verifier and hands each output line
' to AnalyzeReceivedFile. AnalyzeReceivedFile sets iStatus and stores the set's block counts in
' dicSetInfo, and CheckCurrentFile then reads iStatus to update the main form and the status
' labels. CheckTotalStatusIfReady later folds the stored counts into running totals to decide
' whether the set has enough blocks.
Imports System.IO

Module modFileWatchFunctions
    Private iStatus As Integer
    ''' <summary>
    ''' The set must already be in dicSetInfo or Item throws. ParSetInfo is a structure, so SetInfo
    ''' is a copy and only the write-back at the end stores the new totals. The Current counts added
    ''' here are the ones AnalyzeReceivedFile stored from the latest verifier run.
    ''' </summary>
    Public Function CheckTotalStatusIfReady(ByVal ParSet As String) As Boolean
        Dim SetInfo As ParSetInfo = dicSetInfo.Item(ParSet)
        With SetInfo
            .DataBlocksAvailable += .CurrentDataBlocks
            .RepairBlocksAvailable = .RepairBlocksAvailable + .CurrentRepairBlocks
            ' For example, 100 data blocks in total, 90 available and 12 repair blocks give 100 -
            ' (90 + 12) = -2, so the result is True; 85 and 10 leave 5 needed and give False.
            .BlocksNeededToRepair = .DataBlocksTotal - (.DataBlocksAvailable + .RepairBlocksAvailable)
            If .BlocksNeededToRepair <= 0 Then
                CheckTotalStatusIfReady = True
                AddLogEntry("Parset: " & ParSet & " has enough blocks to continiue", "INFO", ParSet)
            Else
                AddLogEntry("At: " & TimeString & " Parset: " & ParSet & " did not have enough blocks available to continiue. Blocks needed to continiue: " & .BlocksNeededToRepair, "INFO", ParSet)
                CheckTotalStatusIfReady = False
            End If

            ' Clearing the per-run counts keeps a later call from adding the same blocks to the
            ' totals a second time.
            .CurrentDataBlocks = 0
            .CurrentRepairBlocks = 0
            dicSetInfo.Item(ParSet) = SetInfo
        End With
    End Function
    ''' <summary>
    ''' Loads the set's counts from list columns 7, 5, 4 and 6 into the shared status labels. "Good"
    ''' moves one from Missing to Ok and "Busy" moves one from Missing to Damage. Columns 5, 4 and 6
    ''' are written back, while column 7 is only read.
    ''' </summary>
    Public Sub ChangeStatusLabels(ByVal Status As String, ByVal ParSet As String)
        Dim ListItem As ListViewItem
        ListItem = frmMain.GetListItemByNameFromPars(ParSet)
        TotalStatus.Text = ListItem.SubItems(7).Text
        DamageStatus.Text = ListItem.SubItems(5).Text
        MissingStatus.Text = ListItem.SubItems(4).Text
        OkStatus.Text = ListItem.SubItems(6).Text
        Select Case Status
            Case "Good"
                OkStatus.Text = CStr(OkStatus.Count + 1)
                MissingStatus.Text = CStr(MissingStatus.Count - 1)
            Case "Busy"
                DamageStatus.Text = CStr(DamageStatus.Count + 1)
                MissingStatus.Text = CStr(MissingStatus.Count - 1)
        End Select
        ListItem.SubItems(5).Text = DamageStatus.Text
        ListItem.SubItems(4).Text = MissingStatus.Text
        ListItem.SubItems(6).Text = OkStatus.Text
    End Sub
    Public Sub CheckCurrentFile(ByVal Par2File As String, ByVal ParSet As String, ByVal ReceivedFileName As String)
        Dim IncommingFile As FileInfo
        StartPar2Process(Par2File, ParSet)
        IncommingFile = My.Computer.FileSystem.GetFileInfo(ReceivedFileName)
        ' iStatus stays 0 when the verifier was already running or printed no matching line, and
        ' then no file status or label changes.
        Select Case iStatus
            Case 1
                frmMain.SetFileStatusToReceived(IncommingFile, "Good")
                AddLogEntry("Incomming file: " & IncommingFile.Name & " is 'good'", "INFO", ParSet)
                frmMain.picActivity.Tag = IncommingFile.Name
                ChangeStatusLabels("Good", ParSet)
            Case 2
                frmMain.SetFileStatusToReceived(IncommingFile, "Busy")
                AddLogEntry("Incomming file: " & IncommingFile.Name & " is 'damaged'", "INFO", ParSet)
                frmMain.picActivity.Tag = IncommingFile.Name
                ChangeStatusLabels("Busy", ParSet)
            Case 3
                frmMain.SetFileStatusToReceived(IncommingFile, "Bad")
        End Select
        ' The comparison ignores case, so a ".NZB" file also sets the activity tag, whatever its
        ' verify status.
        If StrComp(IncommingFile.Extension, ".nzb", CompareMethod.Text) = 0 Then
            frmMain.picActivity.Tag = IncommingFile.Name
        End If
        frmMain.GroupBoxSetInfo.Text = "Parset: " & ParSet & " information"
    End Sub
    Private Sub StartPar2Process(ByVal Par2File As String, ByVal ParSet As String)
        Dim VerifyProcess As New Process
        frmMain.Cursor = Cursors.WaitCursor
        ' Reset before each run so that a status left by an earlier file is not read for this one.
        iStatus = 0
        If CheckIfPar2ExeIsRunning(False) = False Then
            frmMain.btnProcessManipulation.Visible = True
            VerifyProcess.StartInfo.FileName = Application.StartupPath & "\Par2.exe"
            VerifyProcess.StartInfo.CreateNoWindow = True
            VerifyProcess.StartInfo.UseShellExecute = False
            VerifyProcess.StartInfo.RedirectStandardError = False
            VerifyProcess.StartInfo.RedirectStandardOutput = True
            VerifyProcess.StartInfo.Arguments = "v """ & Par2File & """"
            VerifyProcess.Start()
            ' Output is read to its end, when ReadLine returns Nothing, before WaitForExit;
            ' waiting first could block once the redirected output buffer fills. Appending vbCr
            ' sends each line down AnalyzeReceivedFile's split branch.
            Dim out As String = VerifyProcess.StandardOutput.ReadLine()
            While out IsNot Nothing
                'Check if file is damaged
                AnalyzeReceivedFile(out & vbCr, ParSet)
                out = VerifyProcess.StandardOutput.ReadLine()
            End While
            VerifyProcess.WaitForExit()
        End If
        VerifyProcess.Dispose()
        frmMain.Cursor = Cursors.Default
        frmMain.btnProcessManipulation.Visible = False
    End Sub
    ''' <summary>
    ''' Each matching line overwrites the module-level iStatus, so after a run it holds the value
    ''' from the last matching line: 1 for found, 2 for damaged or no data found.
    ''' </summary>
    Private Sub AnalyzeReceivedFile(ByVal strLine As String, ByVal ParSet As String)
        'Do some analyzing on filenames and put those in global variables
        Dim strItem As String
        Dim intBeginPos As Integer
        Dim intEndPos As Integer
        Dim SetInfo As New ParSetInfo
        ' A set seen for the first time is added with every count at zero.
        If dicSetInfo.ContainsKey(ParSet) = False Then dicSetInfo.Add(ParSet, SetInfo)
        ' SetInfo is a copy of the stored structure; every change is written back to dicSetInfo.
        SetInfo = dicSetInfo.Item(ParSet)

        Dim strLines() As String

        If strLine.Contains(vbCr) = True Then
            ' Splitting a line with one trailing vbCr gives two items, the line and an empty
            ' string, and the empty item matches none of the strItem tests.
            strLines = Split(strLine, vbCr, , CompareMethod.Text)
        Else
            ReDim strLines(0)
        End If
        For Each strItem In strLines
            If strItem.StartsWith("Target:") And strItem.EndsWith(" - found.") Then
                iStatus = 1
                intBeginPos = InStr(strItem, """", CompareMethod.Text)
                intEndPos = InStrRev(strItem, """", -1, CompareMethod.Text)
            End If
            If strItem.Contains(" - found.") Then
                iStatus = 1
            End If
            If strItem.StartsWith("Target:") And strItem.Contains(" - damaged.") Then
                iStatus = 2
                intBeginPos = InStr(strItem, """", CompareMethod.Text)
                intEndPos = InStrRev(strItem, """", -1, CompareMethod.Text)
            End If
            If strItem.StartsWith("File:") And strItem.EndsWith(" - no data found.") Then
                iStatus = 2
                intBeginPos = InStr(strItem, """", CompareMethod.Text)
                intEndPos = InStrRev(strItem, """", -1, CompareMethod.Text)
            End If
            ' "You have 90 out of 100 data blocks available.": position 9 is just past "You have
            ' ", so the text up to "out of" trims to 90. intEndPos + 7 skips "out of ", which gives
            ' 100. Non-numeric text makes CType throw.
            If strLine.StartsWith("You have") And strLine.Contains("out of") And strLine.Contains("data blocks available.") Then
                intBeginPos = 9
                intEndPos = InStr(strLine, "out of", CompareMethod.Text)
                SetInfo.CurrentDataBlocks = CType(Trim(Mid(strLine, intBeginPos, intEndPos - intBeginPos)), Long)
                intBeginPos = intEndPos + 7
                intEndPos = InStr(strLine, "data blocks available", CompareMethod.Text)
                SetInfo.DataBlocksTotal = CType(Trim(Mid(strLine, intBeginPos, intEndPos - intBeginPos)), Long)
                dicSetInfo.Item(ParSet) = SetInfo
            End If
            ' For "You have 12 recovery blocks available." the search text starts at 13, so Mid
            ' takes 13 - 9 = 4 characters, " 12 ", which trims to 12.
            If strLine.StartsWith("You have") And strLine.Contains("recovery blocks available.") Then
                intBeginPos = 9
                intEndPos = InStr(strLine, "recovery blocks available.", CompareMethod.Text)
                SetInfo.CurrentRepairBlocks = CType(Trim(Mid(strLine, intBeginPos, intEndPos - intBeginPos)), Long)
                dicSetInfo.Item(ParSet) = SetInfo
            End If
        Next
    End Sub
End Module
