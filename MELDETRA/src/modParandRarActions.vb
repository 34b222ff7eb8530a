''' <summary>
''' Runs one parset through Par2.exe to verify or repair it, then extracts it or moves its files
''' into a per-set folder, and may delete the par2 and rar files afterwards. VerifyAndRepairRarFiles
''' feeds each output line of Par2.exe to ParAnalyzer. ParAnalyzer updates the list views, labels,
''' progress bars and a per-set ParSetInfo entry in dicSetInfo. The module-level phase flags carry
''' state from one line to the next, so lines must arrive in output order. When a verdict line
''' arrives, CheckParSetStatus sets bRepairSucceeded, which becomes the verify result, and clears
''' the phase flags for the next set. DoParSetActions pauses file watching and the Go button for the
''' run and restores them in its Finally block.
''' </summary>
Module modParandRarActions
    Dim iBadFileCount As Integer
    ''' <summary>
    ''' Set only by CheckParSetStatus when a verdict line is seen, and returned by
    ''' VerifyAndRepairRarFiles.
    ''' </summary>
    Dim bRepairSucceeded As Boolean

    ' For analyzing output from Par2.exe
    Dim bRepairPossible As Boolean
    ''' <summary>
    ''' Like bRepairPossible, cleared at the start of every ParAnalyzer call, so it only reflects
    ''' the current line.
    ''' </summary>
    Dim bRepairNotNeeded As Boolean

    ''' <summary>
    ''' Phase flags that persist across ParAnalyzer calls: marker lines in the Par2 output move them
    ''' from verify to status to repair, and CheckParSetStatus clears all six on a verdict line.
    ''' </summary>
    Dim bVerifyBegin As Boolean
    Dim bVerifyEnd As Boolean
    Dim bStatusBegin As Boolean
    Dim bStatusEnd As Boolean
    Dim bRepairBegin As Boolean
    Dim bRepairEnd As Boolean

    'Verify States
    Private Enum ParAction
        Verify
        Repair
    End Enum

    ''' <summary>
    ''' Verifies the set first; extraction, moving and deleting only happen when verification
    ''' reports success, and any exception is logged rather than raised.
    ''' </summary>
    Public Sub DoParSetActions(ByVal ParSet As String, ByVal ParFile As String, ByVal ParListViewItem As ListViewItem)
        ' True only when this call turned file watching off, so Finally turns it back on instead
        ' of re-enabling the Go button.
        Dim bFilewatchModeIsSwitchedOff As Boolean
        Try

            ' DESC: Determines what to do with a parset action
            '
            frmMain.btnGo.Enabled = False
            ' Cleared so counts from the previous set are not shown if Par2 never prints a
            ' missing, damaged or ok line for this one.
            OkStatus.Clear()
            DamageStatus.Clear()
            MissingStatus.Clear()

            frmMain.GroupBoxSetInfo.Text = "Parset: " & ParSet & " information"

            ' Watching is paused so the watcher does not react while this set is being processed.
            If frmMain.FileSystemWatcher.EnableRaisingEvents Then
                frmMain.ToggleFileWatchSystem(False)
                frmMain.btnAutoSense.Enabled = False
                bFilewatchModeIsSwitchedOff = True
            End If

            'Copy Par file to the temp folder
            My.Computer.FileSystem.CopyFile(ParFile, TempFolder & Replace(ParFile, GetFolderNameFromFile(ParFile) & IO.Path.DirectorySeparatorChar, "", Compare:=CompareMethod.Text), True)

            AddLogEntry("Verify process for: " & ParSet & " started at: " & TimeString, "VERIFYSTARTED", ParSet)
            frmMain.btnProcessManipulation.Visible = True

            ' False when the item was already marked done, when Par2.exe was already running, or
            ' when no success line was seen; then only the Finally block runs.
            If VerifyAndRepairRarFiles(ParFile, ParSet, ParListViewItem) Then

                AddLogEntry("Verify process for: " & ParSet & " successfully ended at: " & TimeString, "VERIFYSUCCESEND", ParSet)

                ' For example, a par file in C:\dl with set "x" gives C:\dl\x, or ExtractPath\x
                ' when extracting to a different path.
                Dim strTargetRarFolder As String = GetFolderNameFromFile(ParFile) & "\" & ParSet
                If My.Settings.ExtractInDifferentPathThenSource Then
                    strTargetRarFolder = My.Settings.ExtractPath & "\" & ParSet
                End If
                MakeExtractionFolder(strTargetRarFolder)

                If ExtractionNeeded(ParSet) Then
                    AddLogEntry("Extraction process for: " & ParSet & " started at: " & TimeString, "EXTRACTSTARTED", ParSet)
                    If frmMain.FileSystemWatcher.EnableRaisingEvents Then
                        frmMain.ToggleFileWatchSystem(False)
                        bFilewatchModeIsSwitchedOff = True
                    End If
                    ' Par2 files are deleted only after a successful extraction, and rar files
                    ' only in this branch.
                    If ExtractRarFiles(ParFile, ParSet, strTargetRarFolder, ParListViewItem) Then
                        AddLogEntry("Extraction process for: " & ParSet & " successfully ended at: " & TimeString, "EXTRACTSUCCESEND", ParSet)
                        ParListViewItem.ImageKey = "TotalOK"
                        If My.Settings.DeletePar2Files Then
                            AddLogEntry("Par2 files for: " & ParSet & " deleted!", "DELETEPAR2FILES", ParSet)
                            DeletePar2Files(ParSet, GetFolderNameFromFile(ParFile))
                        End If
                        If My.Settings.DeleteRarFiles Then
                            AddLogEntry("Rar files for: " & ParSet & " deleted!", "DELETERARFILES", ParSet)
                            DeleteRarFiles(ParSet, GetFolderNameFromFile(ParFile))
                        End If
                    Else
                        AddLogEntry("Extraction process for: " & ParSet & " did not finished succesfully", "EXTRACTNOTSUCCES", ParSet)
                        ParListViewItem.ImageKey = "TotalNOK"
                    End If
                Else
                    AddLogEntry("Extraction for: " & ParSet & " is not needed", "EXTRACTNOTNEEDED", ParSet)
                    ' No extraction: each file listed in the set's rar group is moved into the
                    ' target folder, overwriting any file of the same name.
                    Dim SourceFolder As String = GetFolderNameFromFile(ParFile)
                    Dim ParGroup As ListViewGroup = frmMain.ListViewRarFiles.Groups(ParSet)
                    If ParGroup IsNot Nothing Then
                        For Each item As ListViewItem In ParGroup.Items
                            AddLogEntry("Moving file: " & item.Text & " to: " & strTargetRarFolder, "FILEMOVE", ParSet)
                            My.Computer.FileSystem.MoveFile(SourceFolder & "\" & item.Text, strTargetRarFolder & "\" & item.Text, True)
                        Next
                    End If

                    If My.Settings.DeletePar2Files Then
                        AddLogEntry("Par2 files for: " & ParSet & " deleted!", "DELETEPAR2FILES", ParSet)
                        DeletePar2Files(ParSet, GetFolderNameFromFile(ParFile))
                    End If
                    ParListViewItem.ImageKey = "TotalOK"
                End If
                ' Restarts watching and the next processing pass; the Finally block also toggles
                ' watching on if this call switched it off.
                If bFileWatchMode Then
                    frmMain.ToggleFileWatchSystem(True)
                    frmMain.StartProcessingParList("")
                End If
                ParListViewItem.Checked = False
                frmMain.ResetProgressBarsAndStatusLabel()
            End If
        Catch ex As Exception
            ' A failure is logged and shown in the status bar.
            AddLogEntry("Processing of: " & ParSet & " failed: " & ex.Message, "ERROR", ParSet)
            frmMain.ToolStripStatusLabel.Text = "Processing of: " & ParSet & " failed: " & ex.Message
            frmMain.Cursor = Cursors.Default
        Finally
            ' In watch mode the Go button stays disabled; otherwise it and its timer are
            ' re-enabled.
            If bFilewatchModeIsSwitchedOff Then
                ' Dont enable Go button because we'are in filewatchmode
                frmMain.ToggleFileWatchSystem(True)
            Else
                frmMain.btnGo.Enabled = True
                frmMain.tmrActivateGoButton.Enabled = True
            End If
            frmMain.btnProcessManipulation.Visible = False
            frmMain.btnAutoSense.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Returns the default False without running Par2 when the item's icon is already TotalOK or
    ''' ParOK.
    ''' </summary>
    Private Function VerifyAndRepairRarFiles(ByVal ParFile As String, ByVal ParSet As String, ByVal ParListViewItem As ListViewItem) As Boolean
        ' DESC: Function to verify and/or Repair damaged Rar files
        '

        frmMain.Cursor = Cursors.WaitCursor

        Dim strLine As String

        If ParListViewItem.ImageKey <> "TotalOK" And ParListViewItem.ImageKey <> "ParOK" Then

            ' Cleared first, so a set whose run is skipped (Par2.exe already running) or prints no
            ' verdict does not take the result of an earlier set.
            bRepairSucceeded = False
            If Not CheckIfPar2ExeIsRunning(False) Then
                ' Standard output is redirected so it can be read line by line; the process runs
                ' without a window.
                Par2Process.StartInfo.FileName = Application.StartupPath & "\Par2.exe"
                Par2Process.StartInfo.CreateNoWindow = True
                Par2Process.StartInfo.UseShellExecute = False
                Par2Process.StartInfo.RedirectStandardError = False
                Par2Process.StartInfo.RedirectStandardOutput = True
                ' Par2 is run with "v" to verify only, or with "r" to repair when needed.
                If bVerifyOnly = True Then
                    Par2Process.StartInfo.Arguments = "v " & Chr(34) & ParFile & Chr(34)
                Else
                    Par2Process.StartInfo.Arguments = "r " & Chr(34) & ParFile & Chr(34)
                End If
                Par2Process.Start()
                ' Reads until the stream ends (Nothing). A vbCr is appended to each line so
                ' ParAnalyzer splits it into pieces, the last one empty.
                strLine = Par2Process.StandardOutput.ReadLine
                Do Until strLine Is Nothing
                    ParAnalyzer(strLine & vbCr, ParSet, ParListViewItem)
                    strLine = Par2Process.StandardOutput.ReadLine
                Loop

                ' Waits only after output is drained, so the child cannot block on a full output
                ' pipe.
                Par2Process.WaitForExit()

            End If

            If bRepairSucceeded Then
                VerifyAndRepairRarFiles = True
            Else
                VerifyAndRepairRarFiles = False
            End If
        End If
        frmMain.Cursor = Cursors.Default
    End Function

    ''' <summary>
    ''' Cycles the status column through "X", "X.", "X..", "X..." and back to "X"; any other current
    ''' text restarts at "X", e.g. "Verifying.." becomes "Verifying...".
    ''' </summary>
    Sub ChangeParStatusSubItem(ByVal ParListViewItem As ListViewItem, ByVal strStatus As String)
        ' DESC: Creates a rotating status in the par listview
        '
        Dim strCurState As String = ParListViewItem.SubItems(1).Text
        Select Case strCurState
            Case strStatus : ParListViewItem.SubItems(1).Text = strStatus & "."
            Case strStatus & "." : ParListViewItem.SubItems(1).Text = strStatus & ".."
            Case strStatus & ".." : ParListViewItem.SubItems(1).Text = strStatus & "..."
            Case strStatus & "..." : ParListViewItem.SubItems(1).Text = strStatus
            Case Else : ParListViewItem.SubItems(1).Text = strStatus
        End Select
    End Sub

    ''' <summary>
    ''' Returns its input unchanged; every status-text update goes through it, so the shown text can
    ''' be changed in one place.
    ''' </summary>
    Public Function LineParser(ByVal Line As String) As String
        ' DESC: Returns the line to show as status text
        '

        Return Line
    End Function

    ''' <summary>
    ''' The set's ParSetInfo entry is created on first use and written back after each block-count
    ''' change.
    ''' </summary>
    Public Sub ParAnalyzer(ByVal strLine As String, ByVal ParSet As String, ByVal ParListViewItem As ListViewItem)
        ' DESC: Analyzes a line of Par2.exe output and updates the parset status
        '

        If Not dicSetInfo.ContainsKey(ParSet) Then
            dicSetInfo.Add(ParSet, New ParSetInfo)
        End If
        Dim pSetInfo As ParSetInfo
        pSetInfo = dicSetInfo.Item(ParSet)

        Dim lngStartPos As Integer, lngEndPos As Integer
        Dim strLines(0) As String
        Dim strItem As String
        ' Reset per line, so these only describe the line now being analyzed.
        bRepairPossible = False
        bRepairNotNeeded = False

        ' strLines stays a single empty element when the line has no vbCr.
        If strLine.Contains(vbCr) Then
            strLines = Split(strLine, vbCr, Compare:=CompareMethod.Text)
        End If

        Dim ParItem As ListViewItem = frmMain.GetListItemByNameFromPars(ParSet)

        ' Position 11 follows "There are ". For "There are 12 recoverable files and 0 other
        ' files." the text runs from 11 up to position 14, giving "12", and the total bar maximum
        ' becomes 14.
        If strLine.Contains("There are") And strLine.Contains("other files.") Then
            lngStartPos = 11
            lngEndPos = InStr(strLine, "recoverable files", CompareMethod.Text)
            TotalStatus.Text = Trim(Mid(strLine, lngStartPos, lngEndPos - lngStartPos))
            frmMain.ProgressBarTotal.Maximum = CInt(TotalStatus.Text) + 2
            ParItem.SubItems(7).Text = TotalStatus.Text
        End If

        ' Phase markers: verification begins at these lines and ends when extra files are scanned;
        ' "Repair is required." starts the status phase.
        If strLine.Contains("Verifying source files:") Or strLine.Contains("Verifying repaired files:") Then
            bVerifyBegin = True
        End If
        If strLine.Contains("Scanning extra files:") Then
            bVerifyBegin = False
            bVerifyEnd = True
        End If
        If strLine.Contains("Repair is required.") Then
            bVerifyEnd = False
            bStatusBegin = True
        End If
        If strLine.Contains("Repair is possible.") Then
            bRepairPossible = True
        ElseIf strLine.Contains("Repair is not possible.") Then
            bRepairPossible = False
        End If

        ' For "You have 30 recovery blocks available." the text from 9 up to position 13 is " 30
        ' ", trimmed to 30; this is added to the data blocks already counted.
        If strLine.Contains("recovery blocks available.") Then
            lngStartPos = 9
            lngEndPos = InStr(strLine, "recovery blocks available.", CompareMethod.Text)
            pSetInfo.RepairBlocksAvailable = Trim(Mid(strLine, lngStartPos, lngEndPos - lngStartPos))
            pSetInfo.DataBlocksAvailable = pSetInfo.DataBlocksAvailable + pSetInfo.RepairBlocksAvailable
            ' Update the pset 
            dicSetInfo.Item(ParSet) = pSetInfo
        End If

        ' For "You have 90 out of 100 data blocks available." the first value is taken from 9 up
        ' to "out of" at 13, giving 90. The second starts at 13+7=20 and runs up to "data" at 24,
        ' giving 100.
        If strLine.Contains("out of") And strLine.Contains("data blocks available.") Then
            lngStartPos = 9
            'Get the first value
            lngEndPos = InStr(strLine, "out of", CompareMethod.Text)
            pSetInfo.DataBlocksAvailable = Trim(Mid(strLine, lngStartPos, lngEndPos - lngStartPos))
            lngStartPos = lngEndPos + 7
            'Get the second value
            lngEndPos = InStr(strLine, "data blocks available", CompareMethod.Text)
            pSetInfo.DataBlocksTotal = Trim(Mid(strLine, lngStartPos, lngEndPos - lngStartPos))
            frmMain.lblTotalBlocks.Text = pSetInfo.DataBlocksTotal
            frmMain.lblBlocksFound.Text = pSetInfo.DataBlocksAvailable + pSetInfo.RepairBlocksAvailable
            ' Update the pset 
            dicSetInfo.Item(ParSet) = pSetInfo
        End If

        ' For "You need 10 more recovery blocks to be able to repair." the value between 9 and
        ' "more" at 13 is 10; it is shown in the label and the message column.
        If strLine.Contains("You need ") And strLine.Contains(" more recovery blocks to be able to repair.") Then
            lngStartPos = 9
            'Get the first value
            lngEndPos = InStr(strLine, "more recovery blocks to be able to repair.", CompareMethod.Text)
            pSetInfo.BlocksNeededToRepair = Trim(Mid(strLine, lngStartPos, lngEndPos - lngStartPos))
            frmMain.lblBlocksNeeded.Text = pSetInfo.BlocksNeededToRepair
            ParListViewItem.SubItems(3).Text = "You need " & Trim(Mid(strLine, lngStartPos, lngEndPos - lngStartPos)) & " more recovery blocks to be able to repair."
            dicSetInfo.Item(ParSet) = pSetInfo
        End If

        ' The matrix computation marks the start of the repair phase.
        If strLine.Contains("Computing Reed Solomon matrix.") Then
            bStatusBegin = False
            bStatusEnd = True
            bRepairBegin = True
        End If

        ' Outside verification, each piece updates the progress bar and status text, and lines
        ' starting with "Loading" rotate the status column.
        If bVerifyBegin = False Then
            For Each strItem In strLines
                Application.DoEvents()
                If strItem.StartsWith("Loading") Then
                    ChangeParStatusSubItem(ParListViewItem, "Loading par2 files")
                End If
                ChangeProgress(strItem, strLine)
                frmMain.txtStatusText.Text = LineParser(strItem)
            Next
        End If

        ' During verification each piece is passed to AddRarAndCheckStatus as well as the progress
        ' bar.
        If bVerifyBegin And bVerifyEnd = False Then
            frmMain.ToolStripStatusLabel.Text = "Verifying parset..."
            ChangeParStatusSubItem(ParListViewItem, "Verifying")

            ' UBound is 0 only when the line had no vbCr; lines from VerifyAndRepairRarFiles
            ' always have one, so they take the loop.
            If UBound(strLines) = 0 Then
                frmMain.txtStatusText.Text = strLine
                AddRarAndCheckStatus(strLine, ParSet)
            Else
                For Each strItem In strLines
                    Application.DoEvents()
                    AddRarAndCheckStatus(strItem, ParSet)
                    ChangeProgress(strItem, strLine)
                    frmMain.txtStatusText.Text = LineParser(strItem)
                Next
            End If
        End If

        Dim ParGroup As ListViewGroup = frmMain.GetRarGroupByName(ParSet)

        ' The count is everything before the phrase, untrimmed: "3 file(s) are missing." gives "3
        ' ".
        If strLine.Contains("file(s) are missing.") Then
            lngEndPos = InStr(strLine, "file(s) are missing.", CompareMethod.Text)
            MissingStatus.Text = Mid(strLine, 1, lngEndPos - 1)
            ParItem.SubItems(4).Text = MissingStatus.Text
        End If
        If strLine.Contains("file(s) exist but are damaged.") Then
            lngEndPos = InStr(strLine, "file(s) exist but are damaged.", CompareMethod.Text)
            DamageStatus.Text = Mid(strLine, 1, lngEndPos - 1)
            ParItem.SubItems(5).Text = DamageStatus.Text
        End If
        If strLine.Contains("file(s) are ok.") Then
            lngEndPos = InStr(strLine, "file(s) are ok.", CompareMethod.Text)
            OkStatus.Text = Mid(strLine, 1, lngEndPos - 1)
            ParItem.SubItems(6).Text = OkStatus.Text
        End If

        If strLine.Contains("All files are correct, repair is not required.") Then
            bRepairNotNeeded = True
        End If

        If strLine.Contains("Repair complete.") Then
            bRepairPossible = True
            bRepairNotNeeded = True
        End If

        ' During repair, pieces only drive the progress bar and status text.
        If bRepairBegin And bRepairEnd = False Then
            frmMain.ToolStripStatusLabel.Text = "Repairing parset..."
            ChangeParStatusSubItem(ParListViewItem, "Repairing")
            bStatusEnd = False

            If UBound(strLines) = 0 Then
                frmMain.txtStatusText.Text = strLine
            Else
                For Each strItem In strLines
                    Application.DoEvents()
                    ChangeProgress(strItem, strLine)
                    frmMain.txtStatusText.Text = LineParser(strItem)
                Next
            End If
        End If

        ' Runs last, so a verdict line clears the phase flags after this line's own updates.
        CheckParSetStatus(strLine, ParSet, ParListViewItem)

    End Sub

    ''' <summary>
    ''' Handles the two verdict lines: success sets bRepairSucceeded and the ParOk icon, "Repair is
    ''' required." clears it and sets ParNok; both zero the bars and clear every phase flag.
    ''' </summary>
    Sub CheckParSetStatus(ByVal AnalyzeLine As String, ByVal ParSet As String, ByVal ParListViewItem As ListViewItem)
        ' DESC: Checks and updates all the filesets status
        '

        Dim ParItem As ListViewItem

        If AnalyzeLine.Contains("Repair complete.") Or AnalyzeLine.Contains("All files are correct, repair is not required.") Then
            AddLogEntry("Repair of parset: " & ParSet & " completed succesfully...", "REPAIROK", ParSet)
            ParItem = frmMain.GetListItemByNameFromPars(ParSet)
            bRepairSucceeded = True
            frmMain.ProgressBar.Value = 0
            frmMain.ProgressBarTotal.Value = 0
            ' Copies whatever the status bar currently shows into the message column.
            ParListViewItem.SubItems(3).Text = frmMain.ToolStripStatusLabel.Text
            frmMain.ToolStripStatusLabel.Visible = True
            bVerifyBegin = False
            bVerifyEnd = False
            bStatusBegin = False
            bStatusEnd = False
            bRepairBegin = False
            bRepairEnd = False
            ParItem.ImageKey = "ParOk"
            ParListViewItem.SubItems(1).Text = "Finished"

        End If
        If AnalyzeLine.Contains("Repair is required.") Then
            AddLogEntry("Repair of parset: " & ParSet & " is needed...", "REPAIRNEEDED", ParSet)
            ParItem = frmMain.GetListItemByNameFromPars(ParSet)
            bRepairSucceeded = False
            frmMain.ProgressBar.Value = 0
            frmMain.ProgressBarTotal.Value = 0
            ParListViewItem.SubItems(3).Text = frmMain.ToolStripStatusLabel.Text
            frmMain.ToolStripStatusLabel.Visible = True
            bVerifyBegin = False
            bVerifyEnd = False
            bStatusBegin = False
            bStatusEnd = False
            bRepairBegin = False
            bRepairEnd = False
            ParItem.ImageKey = "ParNok"
            ParListViewItem.SubItems(1).Text = "Repair needed"
        End If

    End Sub

    ''' <summary>
    ''' The bar is scaled to 1000 so tenths of a percent can be shown.
    ''' </summary>
    Public Sub ChangeProgress(ByVal Line As String, ByVal AnalyzeLine As String)
        ' DESC: Updates the progress bar with the percentage found in a line
        '

        frmMain.ProgressBar.Maximum = 1000
        ' Lines passed from ParAnalyzer keep their trailing vbCr, so they never end with "%" and
        ' always reach this branch.
        If Not AnalyzeLine.EndsWith("%") Then
            ' A full bar is reset so the next file's progress starts at zero.
            If frmMain.ProgressBar.Value = frmMain.ProgressBar.Maximum Then
                frmMain.ProgressBar.Value = 0
            End If
            Dim lngStartPos As Integer = InStrRev(Line, ":", -1, CompareMethod.Text)
            Dim strPercent As String, lngEndPos As Integer, intPercent As Int32
            lngEndPos = InStrRev(Line, "%", -1, CompareMethod.Text)
            ' Lines without a '%' leave the bar unchanged.
            If lngEndPos <> 0 Then
                ' Takes the text after the last ':' to the end of the line and drops the '%'. For
                ' example, "Loading: 42.5%" gives " 42.5%", then 425 on the bar of 1000.
                strPercent = Trim(Mid(Line, lngStartPos + 1, lngEndPos - 1))
                strPercent = Replace(strPercent, "%", "", Compare:=CompareMethod.Text)
                ' Val reads the leading number, so 100% gives 1000, the bar's maximum.
                intPercent = Val(strPercent) * 10
                frmMain.ProgressBar.Value = intPercent
            End If
        End If
    End Sub

End Module
