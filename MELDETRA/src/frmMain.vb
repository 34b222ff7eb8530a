' Drives a window that finds par2 sets, lists them with their rar volumes and has them verified
' and repaired, either in batches the user picks or as files arrive in a watched folder. A folder
' search or the file watcher adds one checked row per set to the par2 list. StartProcessingParList
' hands checked rows to StartCheckedPar2Sets, and helper functions update the icons and groups of
' the rar list. In FileWatch mode OnChanged feeds FileWatchAddFile, which queues each new file
' name once and lets HandleFilesFromQueue check it against its set, starting the set when
' CheckTotalStatusIfReady agrees. The ParSet field, FileQueue and FileCollection are shared by
' these paths, several timers poll state, and Option Strict Off lets Tag objects compare with
' strings.
Option Strict Off
Option Explicit On
Imports System.Collections.ObjectModel
Public Class frmMain
    ''' <summary>
    ''' Set name last worked out by the folder search or the watcher path, which overwrite it for
    ''' each file; methods that take a ParSet parameter shadow it and leave it alone.
    ''' </summary>
    Dim ParSet As String
    Dim ListViewGroup As ListViewGroup
    ''' <summary>
    ''' Files reported by the watcher and not yet handled; HandleFilesFromQueue takes them from the
    ''' end and removes each one. Each start of FileWatch makes a new, empty queue.
    ''' </summary>
    Dim FileQueue As Collection(Of IO.FileInfo)
    ''' <summary>
    ''' Names of files already queued, used as keys so that a name is queued only once; Go and
    ''' FileWatch start replace it with an empty collection, after which names can be seen again.
    ''' </summary>
    Dim FileCollection As Collection
    Dim ProcessId As Integer
    ''' <summary>
    ''' iCurrentTicks and TickerTimes drive the mail-check countdown in tmrMailChecker_Tick: the
    ''' first counts ticks and the second is the count to reach.
    ''' </summary>
    Dim iCurrentTicks As Integer
    Dim TickerTimes As Integer

    ''' <summary>
    ''' Adds a row only when FileData is a par2 file whose set is not listed yet; any other file, or
    ''' a second par2 of a listed set, changes only the column widths. By subitem index a new row
    ''' holds: 1 the status text, 2 the par2 path later used to find the set's files, 3 the status
    ''' text shown in the status bar, and 4 to 7 the missing, damaged, good and total counts read by
    ''' UpdateStatusLabels.
    ''' </summary>
    Public Sub AddListViewItemToParListView(ByVal ParSet As String, ByVal FileData As IO.FileInfo)
        Dim ListViewItemPar As ListViewItem
        If StrComp(FileData.Extension, ".par2", CompareMethod.Text) = 0 Then
            ' Each row is keyed by its set's name, so the lookup finds that set alone, ignoring
            ' case, and not a set whose name begins with ParSet.
            ListViewItemPar = GetListItemByNameFromPars(ParSet)
            If ListViewItemPar Is Nothing Then
                ' ParAlert is the starting icon; StartProcessingParList skips only rows whose icon
                ' is ParOK or TotalOK, so a new row is picked up on the next run.
                ListViewItemPar = New ListViewItem(ParSet, "ParAlert")
                ListViewItemPar.Name = ParSet
                ListViewItemPar.SubItems.Add("Unknown      ")
                ListViewItemPar.SubItems.Add(FileData.FullName)
                ListViewItemPar.SubItems.Add("")
                ListViewItemPar.SubItems.Add("0")
                ListViewItemPar.SubItems.Add("0")
                ListViewItemPar.SubItems.Add("0")
                ListViewItemPar.SubItems.Add("0")
                ListViewItemPar.Checked = True
                ListViewPar2Files.Items.Add(ListViewItemPar)
                ' Windows raises ItemChecked for an item added checked, which starts this timer; Mono does not.
                tmrActivateGoButton.Enabled = True

            End If
        End If
        ' A width of -1 sizes each column to its longest entry; this runs on every call, also when
        ' nothing was added.
        ListViewPar2Files.Columns(0).Width = -1
        ListViewPar2Files.Columns(1).Width = -1

    End Sub
    ''' <summary>
    ''' Lists every par2 set in SearchFolder, and below it when ParsetSubFolders is set, while
    ''' frmStatus shows progress. A failing search, such as a missing folder, is only logged and
    ''' leaves FilLines Nothing, so no rows are added and the status window still closes. Each file
    ''' found goes through AddListViewItemToParListView, so files whose DeterminParSetName result is
    ''' the same end up in one row.
    ''' </summary>
    Public Sub SearchForPar2SetsInFolder(ByVal SearchFolder As String)
        Dim Par2Set As ParSetInfo
        Dim FilLines As ReadOnlyCollection(Of String)
        Dim FilFileName As IO.FileInfo
        Dim strFileName As String
        Dim FileExtensionArray(0) As String
        Me.Cursor = Cursors.WaitCursor
        frmStatus.Cursor = Cursors.WaitCursor
        Dim iCount As Integer = 0

        FileExtensionArray(0) = "*.par2"
        frmStatus.TopMost = True
        frmStatus.Show()
        frmStatus.SetStatus("Searching for par2 sets", "One moment please...", 0)
        ' Lets the status window paint before the search blocks the thread.
        Application.DoEvents()
        Try
            If My.Settings.ParsetSubFolders Then
                FilLines = My.Computer.FileSystem.GetFiles(SearchFolder, FileIO.SearchOption.SearchAllSubDirectories, FileExtensionArray)

            Else
                FilLines = My.Computer.FileSystem.GetFiles(SearchFolder, FileIO.SearchOption.SearchTopLevelOnly, FileExtensionArray)

            End If
        Catch exc As Exception
            AddLogEntry(exc.Message, "PARSETADDED", ParSet)
        End Try

        If Not FilLines Is Nothing Then
            ' The maximum counts par2 files, not sets, and iCount advances per file: three files
            ' of one set take the bar to 3 while adding a single row.
            frmStatus.ProgressBarStatus.Maximum = FilLines.Count
            For Each strFileName In FilLines
                Application.DoEvents()
                iCount = iCount + 1
                FilFileName = My.Computer.FileSystem.GetFileInfo(strFileName)
                ParSet = DeterminParSetName(FilFileName.Name)

                ' The ContainsKey guard keeps one entry per set name when several files of the set
                ' are found.
                If Not dicSetInfo.ContainsKey(ParSet) Then dicSetInfo.Add(ParSet, Par2Set)
                frmStatus.SetStatus("Adding Par2 sets", "Adding: " & ParSet, iCount)
                AddLogEntry("Parset added: " & ParSet & " at: " & TimeString, "PARSETADDED", ParSet)
                Call AddListViewItemToParListView(ParSet, FilFileName)

            Next
        End If
        frmStatus.Close()
        Me.Cursor = Cursors.Default
        frmStatus.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Manual mode clears both lists and stops FileWatch before the dialog opens, so a cancelled
    ''' dialog still leaves the lists empty. The chosen folder is saved as LastPath and becomes the
    ''' dialog's starting folder next time.
    ''' </summary>
    Private Sub MapKiezenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MapKiezenToolStripMenuItem.Click
        AddLogEntry("Manual check for parset started by user", "INFO", "")
        ListViewPar2Files.Items.Clear()
        ListViewRarFiles.Items.Clear()
        If bFileWatchMode Then
            ToggleFileWatchSystem(False)
        End If
        FolderBrowserDialog.ShowNewFolderButton = False
        FolderBrowserDialog.Description = "Browse to the folder where the par2 files are."
        FolderBrowserDialog.SelectedPath = My.Settings.LastPath
        ' Sorting is set before the search adds rows.
        ListViewPar2Files.Sorting = SortOrder.Ascending
        Dim BrowseResult As DialogResult = FolderBrowserDialog.ShowDialog()
        If BrowseResult = Windows.Forms.DialogResult.OK Then
            My.Settings.LastPath = FolderBrowserDialog.SelectedPath
            SearchForPar2SetsInFolder(FolderBrowserDialog.SelectedPath)

        End If


    End Sub
    ''' <summary>
    ''' Polled while the timer runs. Go is enabled when at least one row is checked and the watcher
    ''' is not raising events, is left alone while the watcher runs, and is disabled when no row is
    ''' checked. The timer does not stop itself: StartProcessingParList stops it, and ItemChecked or
    ''' a new row starts it again.
    ''' </summary>
    Private Sub tmrActivateGoButton_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrActivateGoButton.Tick

        Dim bEnableGoButton As Boolean
        For Each lvItem As ListViewItem In ListViewPar2Files.Items
            If lvItem.Checked Then
                bEnableGoButton = True
            End If
        Next

        If bEnableGoButton Then
            If Not FileSystemWatcher.EnableRaisingEvents Then btnGo.Enabled = True

        Else
            btnGo.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Returns the rar group whose key is the set name, or Nothing when there is none; errors are
    ''' swallowed and give Nothing too.
    ''' </summary>
    Public Function GetRarGroupByName(ByVal ParSet As String) As ListViewGroup
        On Error Resume Next

        Return ListViewRarFiles.Groups(ParSet)

    End Function
    ''' <summary>
    ''' Returns Nothing for an unknown set, with errors swallowed, so callers must test the result
    ''' before use.
    ''' </summary>
    Public Function GetListItemByNameFromPars(ByVal strSearchName As String) As ListViewItem
        On Error Resume Next
        GetListItemByNameFromPars = ListViewPar2Files.Items(strSearchName)

    End Function
    ''' <summary>
    ''' Has no error handling, so the group must exist or reading Items fails. It counts every item
    ''' of the group whatever its icon, unlike CountFilesReceived.
    ''' </summary>
    Public Function GetNumberOfItemsPerGroup(ByVal GroupName As String) As Integer
        Dim iNumberOfItemsPerGroup As Integer
        iNumberOfItemsPerGroup = ListViewRarFiles.Groups(GroupName).Items.Count
        Return iNumberOfItemsPerGroup
    End Function
    ''' <summary>
    ''' Finds the first rar row, from index 0, whose text starts with strSearchName, since
    ''' FindItemWithText searches by prefix. If there is none and the name is neither empty nor a
    ''' par2 file, a row is added with strStatus as its icon and the total progress bar moves one
    ''' step, stopping at its maximum. A row that already exists only gets the new icon. Errors are
    ''' swallowed.
    ''' </summary>
    Public Function GetListItemByNameFromRars(ByVal strSearchName As String, ByVal strStatus As String) As ListViewItem
        On Error Resume Next
        Dim FilFileName As IO.FileInfo

        GetListItemByNameFromRars = ListViewRarFiles.FindItemWithText(strSearchName, False, 0)

        If GetListItemByNameFromRars Is Nothing Then
            If strSearchName <> "" Then
                FilFileName = My.Computer.FileSystem.GetFileInfo(strSearchName)
                If StrComp(FilFileName.Extension, ".par2", CompareMethod.Text) <> 0 Then
                    GetListItemByNameFromRars = ListViewRarFiles.Items.Add(strSearchName, strStatus)

                    If ProgressBarTotal.Value <> ProgressBarTotal.Maximum Then
                        ProgressBarTotal.Value = ProgressBarTotal.Value + 1
                    End If
                End If
            End If

        Else
            GetListItemByNameFromRars.ImageKey = strStatus
        End If

        ' Once more than 6 rows exist, the list scrolls to the next-to-last row; with 10 rows that
        ' is index 8.
        If ListViewRarFiles.Items.Count > 6 Then
            ListViewRarFiles.EnsureVisible(ListViewRarFiles.Items.Count - 2)
        End If
    End Function
    ''' <summary>
    ''' Walks the set's rar group from its first item to one whose text passes CheckIfRarExtension,
    ''' testing the three characters Mid takes from position Len-3. It gives that item strStatus as
    ''' its icon and returns it. The walk ends at the group's end: reading past the last item fails
    ''' silently, so the last item read is the one marked. Because all errors are swallowed, an
    ''' unknown group yields Nothing.
    ''' </summary>
    Public Function GetFirstItemFromGroupByName(ByVal strSearchName As String, ByVal strStatus As String) As ListViewItem
        On Error Resume Next
        Dim currentGroup As ListViewGroup
        Dim iCount As Integer = 0
        currentGroup = ListViewRarFiles.Groups(strSearchName)
        GetFirstItemFromGroupByName = currentGroup.Items(iCount)
        Dim Fileext As String = Mid(GetFirstItemFromGroupByName.Text, Len(GetFirstItemFromGroupByName.Text) - 3, 3)

        ' DoEvents keeps the window responsive while a large group is walked.
        Do Until CheckIfRarExtension(Fileext)
            Application.DoEvents()

            iCount = iCount + 1
            GetFirstItemFromGroupByName = currentGroup.Items(iCount)
            If GetFirstItemFromGroupByName Is Nothing Or iCount >= currentGroup.Items.Count Then
                Exit Do
            End If
            Fileext = Mid(GetFirstItemFromGroupByName.Text, Len(GetFirstItemFromGroupByName.Text) - 3, 3)
        Loop
        GetFirstItemFromGroupByName.ImageKey = strStatus

    End Function
    ''' <summary>
    ''' Unchecking takes the set out of later batch runs, which process only checked rows, and the
    ''' icon records its outcome. The set must be listed: an unknown name gives Nothing, and setting
    ''' Checked on it then throws.
    ''' </summary>
    Public Sub ChangeParSetStatus(ByVal strStatus As String, ByVal ParSet As String)
        Dim lvi As ListViewItem
        lvi = Me.GetListItemByNameFromPars(ParSet)
        lvi.Checked = False
        lvi.ImageKey = strStatus
    End Sub

    ''' <summary>
    ''' A row whose icon is TotalOK cannot stay checked. The check is undone at once, which raises
    ''' this event again with the row already unchecked. Any change restarts tmrActivateGoButton so
    ''' that Go follows the checked rows.
    ''' </summary>
    Private Sub ListViewPar2Files_ItemChecked(ByVal sender As Object, ByVal e As ItemCheckedEventArgs) Handles ListViewPar2Files.ItemChecked
        On Error Resume Next
        Dim lvi As ListViewItem = e.Item
        If lvi.ImageKey.ToString = "TotalOK" Then lvi.Checked = False

        tmrActivateGoButton.Enabled = True
    End Sub
    ''' <summary>
    ''' Returns the bars and status boxes to their idle state, reports every listed set to
    ''' frmResults and enables the par2 list again, which StartProcessingParList disables.
    ''' </summary>
    Public Sub ResetProgressBarsAndStatusLabel()
        ProgressBar.Value = 0
        ProgressBarTotal.Value = 0
        OkStatus.Clear()
        DamageStatus.Clear()
        MissingStatus.Clear()
        TotalStatus.Clear()
        txtStatusText.Text = "Ready..."
        ToolStripStatusLabel.Text = "Ready..."
        For Each ParSetItem As ListViewItem In ListViewPar2Files.Items
            frmResults.AddResultToListView(ParSetItem.Text, ParSetItem)
        Next
        ListViewPar2Files.Enabled = True
    End Sub

    ''' <summary>
    ''' Every route to closing, TerminateMELDETRA included, calls KillAllPar2Instances before the
    ''' form goes.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        KillAllPar2Instances()
    End Sub

    ''' <summary>
    ''' The splash is closed by the first tick of tmrShowSplash, which cannot arrive before Load
    ''' returns, so the splash stays up while GetTempFolder and InitializeApplication run. For
    ''' btnProcessManipulation_Click to act, that button's Tag must already hold NORMAL or IDLE.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Text = "MELDETRA - Usenet Automation (BETA) - " & My.Application.Info.Version.ToString
        tmrShowSplash.Enabled = True
        SplashScreen.TopMost = True
        SplashScreen.Show()

        btnProcessManipulation.ImageKey = "PauseProcess"
        GetTempFolder()
        InitializeApplication()

        If My.Settings.EnableMailChecker Then
            tmrMailChecker.Enabled = True
        End If

        Call ClearAllXmlEntrys()
        AddLogEntry("Program started... @: " & TimeString, "INFO", "")

    End Sub
    ''' <summary>
    ''' Launches the updater by its bare file name with no folder, and only when AutoUpdate is set,
    ''' so with the setting off the menu item does nothing. A failure to start is shown in a message
    ''' box.
    ''' </summary>
    Private Sub CheckForUpdates()
        Dim UpdaterProcess As New Process
        UpdaterProcess.StartInfo.FileName = "MELDETRA Updater.exe"
        If My.Settings.AutoUpdate Then
            Try
                UpdaterProcess.Start()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' The watcher is turned off before the settings are read. When GetSettings leaves bError set,
    ''' folder search and FileWatch are blocked and the error label shows; otherwise both are
    ''' offered. With mail checking on, an Attachments folder is created beside the program if it is
    ''' missing.
    ''' </summary>
    Public Sub InitializeApplication()
        FileSystemWatcher.EnableRaisingEvents = False
        frmSettings.GetSettings()
        If bError Then
            MapKiezenToolStripMenuItem.Enabled = False
            btnAutoSense.Enabled = False
            lblErrorText.Visible = True
        Else
            lblErrorText.Visible = False
            MapKiezenToolStripMenuItem.Enabled = True
            btnAutoSense.Enabled = True

        End If
        If My.Settings.EnableMailChecker Then
            Dim AttachmentFolderExists As Boolean = My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "\Attachments")
            If AttachmentFolderExists = False Then
                My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Attachments")
            End If
        End If

    End Sub

    Private Sub AlgemeenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AlgemeenToolStripMenuItem.Click
        frmSettings.Show()
    End Sub
    ''' <summary>
    ''' Shows a set's figures only when a row is given and dicSetInfo has the set; otherwise the
    ''' labels keep their old text. Blocks found is the sum of data and repair blocks, so 40 and 6
    ''' give 46. The status bar line joins subitem 3 with counts 4 to 7, such as the status text
    ''' followed by "(Missing: 2 Damaged: 1 Good: 37 Total: 40)".
    ''' </summary>
    Public Sub UpdateStatusLabels(ByVal ParSet As String, ByVal ListViewItem As ListViewItem)

        If ListViewItem Is Nothing Then Exit Sub
        If dicSetInfo.ContainsKey(ParSet) Then
            Dim Par2Set As ParSetInfo = dicSetInfo(ParSet)
            GroupBoxSetInfo.Text = "Parset: " & ParSet & " information"
            lblBlocksFound.Text = Par2Set.DataBlocksAvailable + Par2Set.RepairBlocksAvailable
            lblBlocksNeeded.Text = Par2Set.BlocksNeededToRepair
            MissingStatus.Text = ListViewItem.SubItems(4).Text
            DamageStatus.Text = ListViewItem.SubItems(5).Text
            OkStatus.Text = ListViewItem.SubItems(6).Text
            TotalStatus.Text = ListViewItem.SubItems(7).Text
            ToolStripStatusLabel.Text = ListViewItem.SubItems(3).Text & "  (Missing: " & ListViewItem.SubItems(4).Text & " Damaged: " & ListViewItem.SubItems(5).Text & " Good: " & ListViewItem.SubItems(6).Text & " Total: " & ListViewItem.SubItems(7).Text & ")"
        End If

    End Sub

    ''' <summary>
    ''' FocusedItem is Nothing while the selection clears. The swallowed error then reaches
    ''' UpdateStatusLabels with no row, and it returns at its guard.
    ''' </summary>
    Private Sub ListViewPar2Files_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListViewPar2Files.SelectedIndexChanged
        On Error Resume Next

        Dim ItemSelection As ListViewItem
        Dim ParSet As String
        ItemSelection = ListViewPar2Files.FocusedItem
        ParSet = ItemSelection.Text
        UpdateStatusLabels(ParSet, ItemSelection)

    End Sub
    ''' <summary>
    ''' Without ProcessItem, it sends every checked row not yet ParOK or TotalOK to
    ''' StartCheckedPar2Sets and leaves the par2 list and Go disabled for the caller to restore.
    ''' With a set name, as the watcher path passes, it runs that one set only when no par2 process
    ''' is running. It then enables the list again, enables Go outside FileWatch mode and reports
    ''' all rows to frmResults. Any exception is shown as full text, and a missing par2 program
    ''' stops everything with a message.
    ''' </summary>
    Public Sub StartProcessingParList(Optional ByVal ProcessItem As String = "")
        Dim ListViewItemPar2Checked As ListViewItem
        Try
            If CheckIfPar2ExeIsAvailable() Then
                Call CheckIfPar2ExeIsRunning(True)
                ' The timer is stopped so that its polling cannot enable Go while sets run.
                tmrActivateGoButton.Enabled = False
                ListViewPar2Files.Enabled = False
                btnGo.Enabled = False
                If ProcessItem = "" Then
                    For Each ListViewItemPar2Checked In ListViewPar2Files.Items
                        If ListViewItemPar2Checked.Checked Then
                            If ListViewItemPar2Checked.ImageKey <> "TotalOK" Then
                                If ListViewItemPar2Checked.ImageKey <> "ParOK" Then
                                    Call StartCheckedPar2Sets(ListViewItemPar2Checked)

                                End If
                            End If
                        End If
                        ' Cleared after each row, so the boxes are empty when the loop ends.
                        OkStatus.Clear()
                        DamageStatus.Clear()
                        MissingStatus.Clear()
                        TotalStatus.Clear()
                    Next
                Else
                    ListViewItemPar2Checked = GetListItemByNameFromPars(ProcessItem)
                    If ListViewItemPar2Checked IsNot Nothing Then
                        If ListViewItemPar2Checked.ImageKey <> "TotalOK" Then
                            If ListViewItemPar2Checked.ImageKey <> "ParOK" Then
                                If Not CheckIfPar2ExeIsRunning(False) Then
                                    Call StartCheckedPar2Sets(ListViewItemPar2Checked)
                                End If
                            End If
                        End If
                    End If
                    ListViewPar2Files.Enabled = True
                    If Not bFileWatchMode Then
                        btnGo.Enabled = True
                        For Each ListViewItemPar As ListViewItem In ListViewPar2Files.Items
                            frmResults.AddResultToListView(ListViewItemPar.Text, ListViewItemPar)
                        Next
                    End If
                End If
            Else
                MsgBox("The Par2.exe file was not found in the application folder! The application cannot continiue!", MsgBoxStyle.Critical)
            End If
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A new FileCollection and an emptied rar list mean each Go run builds the rar groups from
    ''' scratch. After the batch the list is enabled again, every row is reported and the results
    ''' window is shown; with ShutdownComputer set, frmShutdown is brought up.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGo.Click
        FileCollection = New Collection
        ListViewRarFiles.Groups.Clear()
        ListViewRarFiles.Items.Clear()
        ListViewPar2Files.CheckBoxes = True
        Call StartProcessingParList()

        ListViewPar2Files.Enabled = True
        ' Sets that failed were not reported yet.
        For Each ListViewItemPar As ListViewItem In ListViewPar2Files.Items
            frmResults.AddResultToListView(ListViewItemPar.Text, ListViewItemPar)
        Next
        frmResults.Show()

        If My.Settings.ShutdownComputer Then
            frmShutdown.Visible = True
            frmShutdown.Activate()
        End If

    End Sub

    ''' <summary>
    ''' One-shot: the timer stops itself before closing the splash.
    ''' </summary>
    Private Sub tmrShowSplash_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrShowSplash.Tick
        tmrShowSplash.Enabled = False
        SplashScreen.Close()
    End Sub
    ''' <summary>
    ''' With Activate, it lists the par2 sets already in the watch path and then watches every file
    ''' created there. Without it, only the labels, the folder menu and the watcher flag change, and
    ''' the lists stay. An empty watch path first offers the settings dialog, and the path is read
    ''' again afterwards, in the activating branch only.
    ''' </summary>
    Public Sub ToggleFileWatchSystem(ByVal Activate As Boolean)
        Dim strFilePath As String = My.Settings.FileWatchPath
        Dim FileWatchPathResult As MsgBoxResult
        Dim strSubFolders As String
        If strFilePath = "" Then
            FileWatchPathResult = MsgBox("The FileWatchpath is still empty... do you want to choose a FileWatchpath now?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "No FileWatchpath")
            If FileWatchPathResult = MsgBoxResult.Yes Then
                frmSettings.TopMost = True
                frmSettings.ShowDialog()

            End If
        End If
        If Activate Then
            btnAutoSense.Text = "Stop FileWatch"
            mnuStartFileWatch.Text = btnAutoSense.Text
            ToolStripStatusLabel.Text = "FileWatch started..."
            btnGo.Enabled = False
            strFilePath = My.Settings.FileWatchPath
            SearchForPar2SetsInFolder(strFilePath)
            MapKiezenToolStripMenuItem.Enabled = False
            FileSystemWatcher.Filter = "*.*"
            FileSystemWatcher.Path = strFilePath
            ' The setting is text; empty counts as "True", and Option Strict Off converts the
            ' string when it is assigned to the Boolean IncludeSubdirectories.
            strSubFolders = My.Settings.FileWatchSubFolders
            If strSubFolders = "" Then strSubFolders = "True"
            FileSystemWatcher.IncludeSubdirectories = strSubFolders
            ' With FileName alone, events come only from creating, renaming or deleting files, not
            ' from content changes, and only Created is handled.
            FileSystemWatcher.NotifyFilter = IO.NotifyFilters.FileName
            ' Removed first, so each start leaves one handler attached.
            RemoveHandler FileSystemWatcher.Created, AddressOf OnChanged
            AddHandler FileSystemWatcher.Created, AddressOf OnChanged
            FileSystemWatcher.EnableRaisingEvents = True

        ElseIf Not Activate Then
            ToolStripStatusLabel.Text = "FileWatch stopped..."
            btnAutoSense.Text = "Start FileWatch"
            mnuStartFileWatch.Text = btnAutoSense.Text
            MapKiezenToolStripMenuItem.Enabled = True
            FileSystemWatcher.EnableRaisingEvents = False
        End If

    End Sub

    ''' <summary>
    ''' The button's caption doubles as the FileWatch state. Starting makes a fresh FileCollection
    ''' and FileQueue, hides the check boxes, locks folder search and settings, clears earlier
    ''' results and starts the keep-alive and icon timers before turning the watcher on and running
    ''' a batch. A par2 list that is not empty is cleared first, and only after the user agrees.
    ''' Stopping restores the check boxes and menus and offers Go only when rows remain.
    ''' </summary>
    Private Sub btnAutoSense_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAutoSense.Click
        Dim ConfirmAutoSensing As MsgBoxResult
        FileCollection = New Collection
        FileQueue = New Collection(Of IO.FileInfo)
        If btnAutoSense.Text = "Start FileWatch" Then
            If ListViewPar2Files.Items.Count <> 0 Then
                ConfirmAutoSensing = MsgBox("By turning on the FileWatch system, your current list of Parsets will be deleted!" & vbCrLf & vbCrLf & "Do you want to turn on FileWatch?", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Turn on FileWatch?")
                If ConfirmAutoSensing = MsgBoxResult.Yes Then
                    ListViewPar2Files.CheckBoxes = False
                    ListViewPar2Files.Items.Clear()
                    ListViewRarFiles.Items.Clear()
                    tmrKeepFileWatchAlive.Enabled = True
                    MapKiezenToolStripMenuItem.Enabled = False
                    AlgemeenToolStripMenuItem.Enabled = False
                    AddLogEntry("FileWatch started by user...", "INFO", "")
                    If frmResults.ListViewResults.Items.Count <> 0 Then
                        frmResults.ListViewResults.Items.Clear()
                    End If
                    bFileWatchMode = True
                    btnGo.Enabled = False
                    tmrFileWatch.Enabled = True
                    ToggleFileWatchSystem(True)
                    Call StartProcessingParList()

                End If
            Else
                ListViewPar2Files.CheckBoxes = False
                tmrKeepFileWatchAlive.Enabled = True
                MapKiezenToolStripMenuItem.Enabled = False
                AlgemeenToolStripMenuItem.Enabled = False
                AddLogEntry("FileWatch started by user...", "INFO", "")
                If frmResults.ListViewResults.Items.Count <> 0 Then
                    frmResults.ListViewResults.Items.Clear()
                End If
                bFileWatchMode = True
                btnGo.Enabled = False
                tmrFileWatch.Enabled = True
                ToggleFileWatchSystem(True)
                Call StartProcessingParList()

            End If
        ElseIf btnAutoSense.Text = "Stop FileWatch" Then
            tmrKeepFileWatchAlive.Enabled = False
            ListViewPar2Files.CheckBoxes = True
            AddLogEntry("FileWatch stopped by user...", "INFO", "")
            bFileWatchMode = False
            MapKiezenToolStripMenuItem.Enabled = True
            AlgemeenToolStripMenuItem.Enabled = True
            ToggleFileWatchSystem(False)
            If ListViewPar2Files.Items.Count <> 0 Then btnGo.Enabled = True
            ListViewPar2Files.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shared, so it reaches the form through the default instance frmMain instead of Me. Each
    ''' Created event restarts the activity blink and passes the path on.
    ''' </summary>
    Private Shared Sub OnChanged(ByVal source As Object, ByVal e As IO.FileSystemEventArgs)

        frmMain.tmrActivity.Enabled = True
        frmMain.FileWatchAddFile(e.FullPath, e.ChangeType)

    End Sub
    ''' <summary>
    ''' Works through the queue from its last file to its first. The set comes from the file name
    ''' for a par2 file, and for any other file from the header of the rar group holding a row that
    ''' starts with its name. A file with no such row is dropped and ends the whole pass, leaving
    ''' the files before it queued. Files with the .nzb extension are only removed. Every other file
    ''' is moved to TempFolder, checked with CheckCurrentFile, moved back with the watcher off, and
    ''' may start its set.
    ''' </summary>
    Public Sub HandleFilesFromQueue(ByVal FileQueue As Collection(Of IO.FileInfo))
        Dim strPath As String
        ' The count is fixed at entry, so files added while the pass runs wait for a later call.
        Dim maxcount As Long = FileQueue.Count
        Dim FileData As IO.FileInfo
        Dim NewFileData As IO.FileInfo
        Dim OriFileLocation As IO.FileInfo
        While maxcount >= 1
            Try
                FileData = FileQueue.Item(maxcount - 1)
                strPath = FileData.Directory.FullName
                If StrComp(FileData.Extension, ".nzb", CompareMethod.Text) <> 0 Then
                    If StrComp(FileData.Extension, ".par2", CompareMethod.Text) = 0 Then
                        ParSet = DeterminParSetName(FileData.Name)

                    Else
                        Try
                            ' ListViewGroup.ToString gives the group header, the same value that
                            ' is read again below as ParSet.
                            ParSet = ListViewRarFiles.FindItemWithText(FileData.Name).Group.ToString

                        Catch ex As Exception
                            FileQueue.Remove(FileData)
                            Exit While
                        End Try
                    End If
                    AddLogEntry("Event trigger: " & FileData.FullName & " detected and ready for processing at: " & TimeString, "FILEDETECTED", ParSet)
                    If StrComp(FileData.Extension, ".par2", CompareMethod.Text) = 0 Then

                        ' NewFileData names the file under TempFolder, which MoveFileFromTemp
                        ' moves back to strPath after the check.
                        NewFileData = My.Computer.FileSystem.GetFileInfo(TempFolder & FileData.Name)
                        Call MoveFileToTemp(FileData)
                        Call CheckCurrentFile(FileData.FullName, ParSet, FileData.Name)
                        ' Events are off while the file goes back, so its return to the watched
                        ' folder is not reported as a new file.
                        FileSystemWatcher.EnableRaisingEvents = False
                        Call MoveFileFromTemp(NewFileData, strPath)
                        FileSystemWatcher.EnableRaisingEvents = True
                        If CheckTotalStatusIfReady(ParSet) Then
                            Call StartProcessingParList(ParSet)
                        End If
                        AddLogEntry("FileWatch detected incomming file: " & FileData.Name, "FILE", ParSet)

                    Else
                        If StrComp(FileData.Extension, ".par2", CompareMethod.Text) <> 0 Then
                            Dim ListViewGroup As ListViewGroup = ListViewRarFiles.FindItemWithText(FileData.Name).Group
                            If Not ListViewGroup Is Nothing Then
                                ParSet = ListViewGroup.Header
                                ' The group's Tag is used as the name of the par2 row. That row's
                                ' subitem 2 holds the par2 path, and only its file name is kept,
                                ' to point at the same name under TempFolder.
                                Dim lvi As ListViewItem = Me.GetListItemByNameFromPars(ListViewGroup.Tag)
                                OriFileLocation = My.Computer.FileSystem.GetFileInfo(lvi.SubItems(2).Text)
                                OriFileLocation = My.Computer.FileSystem.GetFileInfo(TempFolder & OriFileLocation.Name)
                                NewFileData = My.Computer.FileSystem.GetFileInfo(TempFolder & FileData.Name)
                                Call MoveFileToTemp(FileData)
                                Call CheckCurrentFile(OriFileLocation.FullName, ParSet, FileData.Name)
                                FileSystemWatcher.EnableRaisingEvents = False
                                Call MoveFileFromTemp(NewFileData, strPath)
                                FileSystemWatcher.EnableRaisingEvents = True
                                If CheckTotalStatusIfReady(ParSet) Then
                                    Call StartProcessingParList(ParSet)
                                End If
                                AddLogEntry("FileWatch detected incomming file: " & FileData.Name, "FILE", ParSet)

                            End If
                        End If
                    End If

                End If
                ' The file is removed on success, and by the Catch below on failure, so a file
                ' that throws is not retried.
                FileQueue.Remove(FileData)

            Catch ex As Exception
                FileQueue.Remove(FileData)
            End Try
            maxcount = maxcount - 1
        End While
    End Sub

    ''' <summary>
    ''' Each created file is queued once while FileCollection lasts. The key is the file name alone,
    ''' so equal names in different subfolders count as one. A par2 of an unlisted set is copied to
    ''' temp and, when no par2 process runs, is listed and started at once; while one runs, the file
    ''' stays queued and recorded but its set is not listed. A par2 of a listed set, and any other
    ''' file, makes the whole queue be handled. Errors are swallowed.
    ''' </summary>
    Public Sub FileWatchAddFile(ByVal RecievedFile As String, ByVal ChangeType As IO.WatcherChangeTypes)
        On Error Resume Next
        Dim FileData As IO.FileInfo
        Dim strPath As String


        FileData = My.Computer.FileSystem.GetFileInfo(RecievedFile)
        strPath = FileData.Directory.FullName
        ' Deletions are ignored.
        Select Case ChangeType
            Case IO.WatcherChangeTypes.Created
                'a file is created
                Dim strFilename As String = FileData.Name
                ParSet = DeterminParSetName(FileData.Name)

                Dim ListViewItemPar As ListViewItem = GetListItemByNameFromPars(ParSet)
                If Not FileCollection.Contains(FileData.Name) Then
                    FileCollection.Add(FileData.Name, FileData.Name)
                    FileQueue.Add(FileData)
                    If StrComp(FileData.Extension, ".par2", CompareMethod.Text) = 0 Then
                        ParSet = DeterminParSetName(FileData.Name)
                        ListViewItemPar = GetListItemByNameFromPars(ParSet)
                        If ListViewItemPar Is Nothing Then
                            CopyFileToTemp(FileData)
                            If Not CheckIfPar2ExeIsRunning(False) Then
                                AddListViewItemToParListView(ParSet, FileData)
                                Call StartProcessingParList(ParSet)
                                Call UpdateStatusLabels(ParSet, GetListItemByNameFromPars(ParSet))
                                AddLogEntry("FileWatch detected incomming file: " & FileData.Name, "FILE", ParSet)

                            End If


                        Else
                            HandleFilesFromQueue(FileQueue)
                            Call UpdateStatusLabels(ParSet, ListViewItemPar)
                        End If
                    Else
                        HandleFilesFromQueue(FileQueue)
                        Call UpdateStatusLabels(ParSet, ListViewItemPar)
                    End If
                End If

            Case IO.WatcherChangeTypes.Deleted

        End Select
    End Sub
    ''' <summary>
    ''' Marks the rar row that starts with the file name and, when there is one, scrolls the row
    ''' three below it into view; with 10 rows and a match at index 5, row 8 is shown.
    ''' </summary>
    Public Sub SetFileStatusToReceived(ByVal FileData As IO.FileInfo, ByVal Status As String)
        Dim itm As ListViewItem
        itm = ListViewRarFiles.FindItemWithText(FileData.Name)
        If Not itm Is Nothing Then
            itm.ImageKey = Status
            If itm.Index + 3 < ListViewRarFiles.Items.Count Then
                ListViewRarFiles.Items(itm.Index + 3).EnsureVisible()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Counts the rows of the set's rar group whose icon is ReceivedFile or Good, so 3 received and
    ''' 2 good out of 7 give 5. The group must exist.
    ''' </summary>
    Public Function CountFilesReceived(ByVal ParSet As String) As Integer
        Dim lvi As ListViewItem
        Dim iFileCount As Integer
        For Each lvi In ListViewRarFiles.Groups(ParSet).Items
            If lvi.ImageKey = "ReceivedFile" Or lvi.ImageKey = "Good" Then
                iFileCount = iFileCount + 1
            End If
        Next
        Return iFileCount
    End Function
    ''' <summary>
    ''' Close runs FormClosing, which ends the par2 processes; answering No leaves the program
    ''' running.
    ''' </summary>
    Private Sub TerminateMELDETRA()
        Dim TerminateMELDETRAResult As MsgBoxResult
        TerminateMELDETRAResult = MsgBox("You are about to quit MELDETRA, all current actions will be terminated. Are you sure you want to quit?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Quit MELDETRA?")
        If TerminateMELDETRAResult = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub AfsluitenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AfsluitenToolStripMenuItem.Click

        TerminateMELDETRA()

    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize

        ' Minimizing hides the window to the tray and starts tmrTray. Restoring hides the tray
        ' icon and stops the timer.
        ' Mono raises Resize, still minimized, when the window is shown again from the tray; a
        ' window already in the tray is not hidden again.
        If Me.WindowState = FormWindowState.Minimized And Not tmrTray.Enabled Then
            ' Only tmrTray makes the tray icon visible, so the icon appears one timer interval
            ' after the window hides.
            tmrTray.Enabled = True
            NotifyIcon.Text = "MELDETRA Usenet Automation"
            Me.Hide()
        ElseIf Me.WindowState = FormWindowState.Normal Then
            NotifyIcon.Visible = False
            tmrTray.Enabled = False
        End If

    End Sub
    Private Sub InfoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InfoToolStripMenuItem.Click
        frmAboutBox.Show()

    End Sub

    ''' <summary>
    ''' Applies the same -1 autosize used for the par2 list to every column of the list given.
    ''' </summary>
    Public Sub AutosizeColumns(ByVal ListView As ListView)
        For Each lvc As ColumnHeader In ListView.Columns
            lvc.Width = -1
        Next
    End Sub
    ''' <summary>
    ''' Deletes the selected set after confirmation: first its par2 row, then each item of its rar
    ''' group, then the group itself. With nothing selected, or an answer of No, nothing changes.
    ''' </summary>
    Private Sub mnuDeletePar2Set_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDeletePar2Set.Click
        Dim lvi As ListViewItem
        Dim DeleteParsetResult As MsgBoxResult
        If ListViewPar2Files.SelectedItems.Count > 0 Then
            lvi = ListViewPar2Files.SelectedItems.Item(0)
        Else
            lvi = Nothing
        End If
        If lvi Is Nothing Then Exit Sub

        DeleteParsetResult = MsgBox("Are you sure you want to delete the following Parset?" & vbCrLf & vbCrLf & lvi.Text, MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Delete Parset?")
        If DeleteParsetResult = MsgBoxResult.Yes Then
            ListViewPar2Files.Items.Remove(lvi)
            ' A set that was only listed has no rar group yet.
            Dim lvig As ListViewGroup = ListViewRarFiles.Groups(lvi.Text)
            If lvig Is Nothing Then Exit Sub
            ' Counts from Count down to 0, removing item i-1 and skipping 0, so removals run from
            ' the end and the indexes still to come stay put; with 3 items it removes indexes 2, 1
            ' and 0.
            For i = lvig.Items.Count To 0 Step -1
                If i <> 0 Then
                    ListViewRarFiles.Items.Remove(lvig.Items.Item(i - 1))
                End If
            Next
            ListViewRarFiles.Groups.Remove(lvig)
        End If


    End Sub

    ''' <summary>
    ''' Blinks picActivity by stepping the Tag from "" to "12" and toggling visibility on each tick:
    ''' 13 ticks in all with six visible. It then clears the Tag and stops the timer. OnChanged
    ''' starts it again, and a restart in mid-cycle carries on from the current Tag. When
    ''' picActivity.Tag holds a file path, the grayed icon's tooltip shows .nzb details from
    ''' NzbToolTipText or the received file's name.
    ''' </summary>
    Private Sub tmrActivity_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrActivity.Tick
        Dim NewFileData As IO.FileInfo
        If picActivity.Tag <> "" Then
            NewFileData = My.Computer.FileSystem.GetFileInfo(CType(picActivity.Tag, String))
        End If
        Select Case tmrActivity.Tag
            Case ""
                tmrActivity.Tag = "1"
                picActivity.Visible = False
            Case "1"
                tmrActivity.Tag = "2"
                picActivity.Visible = True
            Case "2"
                tmrActivity.Tag = "3"
                picActivity.Visible = False
            Case "3"
                tmrActivity.Tag = "4"
                picActivity.Visible = True
            Case "4"
                tmrActivity.Tag = "5"
                picActivity.Visible = False
            Case "5"
                tmrActivity.Tag = "6"
                picActivity.Visible = True
            Case "6"
                tmrActivity.Tag = "7"
                picActivity.Visible = False
            Case "7"
                tmrActivity.Tag = "8"
                picActivity.Visible = True
            Case "8"
                tmrActivity.Tag = "9"
                picActivity.Visible = False
            Case "9"
                tmrActivity.Tag = "10"
                picActivity.Visible = True
            Case "10"
                tmrActivity.Tag = "11"
                picActivity.Visible = False
            Case "11"
                tmrActivity.Tag = "12"
                picActivity.Visible = True
            Case "12"
                tmrActivity.Tag = ""
                picActivity.Visible = False
                tmrActivity.Enabled = False
        End Select
        If picActivity.Tag <> "" Then
            ' NewFileData is set only when the Tag was not empty at the start of the tick, the
            ' same test as here.
            If StrComp(NewFileData.Extension, ".nzb", CompareMethod.Text) = 0 Then
                ToolTipReceived.ToolTipTitle = "NZB Info:"
                ToolTipReceived.SetToolTip(Me.picActivityGrayed, NzbToolTipText(NewFileData.Name))
            Else
                ToolTipReceived.ToolTipTitle = "Last file recieved..."
                ToolTipReceived.SetToolTip(Me.picActivityGrayed, "File: " & picActivity.Tag & " received.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Manual repair is offered only for sets not marked ParOK or TotalOK; DoParSetActions gets the
    ''' set name, its par2 path from subitem 2 and the row.
    ''' </summary>
    Private Sub mnuManualyRepairSet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuManualyRepairSet.Click
        Dim lvi As ListViewItem
        If ListViewPar2Files.SelectedItems.Count > 0 Then
            lvi = ListViewPar2Files.SelectedItems.Item(0)
        Else
            lvi = Nothing
        End If
        If lvi Is Nothing Then Exit Sub
        If lvi.ImageKey <> "ParOK" And lvi.ImageKey <> "TotalOK" Then
            DoParSetActions(lvi.Text, lvi.SubItems(2).Text, lvi)
        Else
            MsgBox("This set does not need repair...", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Started when the window is minimized and stopped when it is restored. The status text is cut
    ''' to 60 characters plus "...", 63 in all, the most a NotifyIcon's Text accepts. The cut text
    ''' stays as the balloon text, while the icon's own text is then set to the fixed title and the
    ''' icon is made visible.
    ''' </summary>
    Private Sub tmrTray_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrTray.Tick
        Dim lvi As ListViewItem
        Dim TrayMessage As String
        If ListViewPar2Files.SelectedItems.Count > 0 Then
            lvi = ListViewPar2Files.SelectedItems.Item(0)
        Else
            lvi = Nothing
        End If
        TrayMessage = txtStatusText.Text
        If Len(TrayMessage) > 60 Then
            TrayMessage = Mid(TrayMessage, 1, 60) & "..."
        End If

        NotifyIcon.Text = TrayMessage
        NotifyIcon.BalloonTipTitle = "Processing..."
        NotifyIcon.BalloonTipText = TrayMessage
        NotifyIcon.BalloonTipIcon = ToolTipIcon.Info
        If NotifyIcon.BalloonTipText <> "" Then

        End If
        NotifyIcon.Text = "MELDETRA Usenet Automation"
        NotifyIcon.Visible = True
    End Sub

    Private Sub DonateToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DonateToolStripMenuItem1.Click

        frmDonate.ShowDialog()

    End Sub

    Private Sub ClearListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearListToolStripMenuItem.Click
        Dim ClearListResult As MsgBoxResult
        ClearListResult = MsgBox("Are you sure you want to clear all items in the current list?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Clear list?")
        If ClearListResult = MsgBoxResult.Yes Then
            ListViewPar2Files.Items.Clear()
            ListViewRarFiles.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the FileWatch button's icon in step with the watcher, including the switching done by
    ''' HandleFilesFromQueue and the keep-alive timer.
    ''' </summary>
    Private Sub tmrFileWatch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrFileWatch.Tick


        If FileSystemWatcher.EnableRaisingEvents Then
            btnAutoSense.ImageKey = "FileWatchActive"
        Else
            btnAutoSense.ImageKey = "FileWatchInactive"
        End If
    End Sub

    ''' <summary>
    ''' Shows the free space on the drive of ExtractPath, formatted by GetSizeOfFile. A bad path
    ''' shows 0, and an empty path leaves the label unchanged.
    ''' </summary>
    Private Sub tmrDiskSpace_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrDiskSpace.Tick
        Dim DriveSpace As Long
        Dim strFilePath As String = My.Settings.ExtractPath

        If strFilePath <> "" Then
            Try
                DriveSpace = My.Computer.FileSystem.GetDriveInfo(strFilePath).TotalFreeSpace
            Catch ex As Exception
                DriveSpace = 0
            End Try
            Me.ToolStripDiskSpace.Text = GetSizeOfFile(DriveSpace)
        End If
    End Sub


    ''' <summary>
    ''' Restores the tooltip after the pointer leaves: the received file's name, or for .nzb files
    ''' only the title "NZB Info:". A Tag of Nothing exits before the path is read.
    ''' </summary>
    Private Sub picActivityGrayed_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles picActivityGrayed.MouseLeave


        Dim NewFileData As IO.FileInfo
        If picActivity.Tag Is Nothing Then Exit Sub
        NewFileData = My.Computer.FileSystem.GetFileInfo(CType(picActivity.Tag, String))
        If picActivity.Tag <> "" Then
            If StrComp(NewFileData.Extension, ".nzb", CompareMethod.Text) <> 0 Then
                ToolTipReceived.ToolTipTitle = "Last file recieved..."
                ToolTipReceived.SetToolTip(Me.picActivityGrayed, "File: " & picActivity.Tag & " received.")
            Else
                ToolTipReceived.ToolTipIcon = ToolTipIcon.Info
                ToolTipReceived.ToolTipTitle = "NZB Info:"

                ToolTipReceived.SetToolTip(Me.picActivityGrayed, ToolTipReceived.ToolTipTitle)
            End If
        End If
    End Sub

    Private Sub picActivityGrayed_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picActivityGrayed.MouseMove


    End Sub

    ''' <summary>
    ''' Show comes before the state change because the window was hidden; going to Normal runs
    ''' frmMain_Resize, which hides the tray icon and stops tmrTray.
    ''' </summary>
    Private Sub NotifyIcon_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NotifyIcon.MouseDoubleClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.Activate()
    End Sub

    Private Sub NormalWindowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NormalWindowToolStripMenuItem.Click
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.Activate()
    End Sub

    ''' <summary>
    ''' Menu version of the FileWatch button. It acts only while that button is enabled, which
    ''' InitializeApplication denies after a settings error. Stopping from here offers Go whether or
    ''' not rows remain.
    ''' </summary>
    Private Sub StartFileWatchToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuStartFileWatch.Click
        Dim ConfirmAutoSensing As MsgBoxResult
        If btnAutoSense.Enabled Then
            FileCollection = New Collection
            FileQueue = New Collection(Of IO.FileInfo)
            If btnAutoSense.Text = "Start FileWatch" Then
                ' Asked first: answered No, nothing is started.
                If ListViewPar2Files.Items.Count <> 0 Then
                    ConfirmAutoSensing = MsgBox("By turning on the FileWatch system, your current list of Parsets will be deleted!" & vbCrLf & vbCrLf & "Do you want to turn on FileWatch?", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Turn on FileWatch?")
                    If ConfirmAutoSensing <> MsgBoxResult.Yes Then Exit Sub
                End If
                tmrKeepFileWatchAlive.Enabled = True
                MapKiezenToolStripMenuItem.Enabled = False
                AlgemeenToolStripMenuItem.Enabled = False
                AddLogEntry("FileWatch started by user...", "INFO", "")
                If frmResults.ListViewResults.Items.Count <> 0 Then
                    frmResults.ListViewResults.Items.Clear()
                End If
                bFileWatchMode = True
                btnGo.Enabled = False
                tmrFileWatch.Enabled = True
                If ListViewPar2Files.Items.Count <> 0 Then
                    ListViewPar2Files.Items.Clear()
                    ListViewRarFiles.Items.Clear()
                    ToggleFileWatchSystem(True)
                    Call StartProcessingParList()
                Else
                    ListViewPar2Files.CheckBoxes = False
                    ToggleFileWatchSystem(True)
                    Call StartProcessingParList()
                End If
            ElseIf btnAutoSense.Text = "Stop FileWatch" Then
                tmrKeepFileWatchAlive.Enabled = False
                AddLogEntry("FileWatch stopped by user...", "INFO", "")
                bFileWatchMode = False
                MapKiezenToolStripMenuItem.Enabled = True
                AlgemeenToolStripMenuItem.Enabled = True
                ToggleFileWatchSystem(False)
                btnGo.Enabled = True
                ListViewPar2Files.Enabled = True
            End If
        End If

    End Sub


    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        TerminateMELDETRA()
    End Sub


    ''' <summary>
    ''' While FileWatch is on, each tick switches the watcher back on if anything left it off;
    ''' errors, such as an unusable path, are swallowed.
    ''' </summary>
    Private Sub tmrKeepFileWatchAlive_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrKeepFileWatchAlive.Tick
        On Error Resume Next
        If Not FileSystemWatcher.EnableRaisingEvents Then
            FileSystemWatcher.EnableRaisingEvents = True
        End If


    End Sub


    ''' <summary>
    ''' Pausing loops on DoEvents inside this handler until a second click, which runs inside that
    ''' loop, sets the Tag back to NORMAL. Anything lower on the call stack that pumped messages
    ''' through DoEvents cannot resume until this handler returns. Tag values other than NORMAL and
    ''' IDLE do nothing.
    ''' </summary>
    Private Sub btnProcessManipulation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProcessManipulation.Click
        If btnProcessManipulation.Tag = "NORMAL" Then
            btnProcessManipulation.Tag = "IDLE"
            btnProcessManipulation.ImageKey = "ContinueProcess"
            Do While btnProcessManipulation.Tag = "IDLE"
                Application.DoEvents()
                Me.Cursor = Cursors.Default
            Loop

        ElseIf btnProcessManipulation.Tag = "IDLE" Then
            btnProcessManipulation.Tag = "NORMAL"
            btnProcessManipulation.ImageKey = "PauseProcess"
            Me.Cursor = Cursors.WaitCursor
        End If
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        CheckForUpdates()
    End Sub
    ''' <summary>
    ''' Formats seconds as hh:mm:ss from the TimeSpan's hour, minute and second parts, padding each
    ''' to two digits, so 3725 gives "01:02:05". Whole days are dropped, so 90000 gives "01:00:00".
    ''' </summary>
    Private Function ConvertSecsToMinutes(ByVal Time As Integer) As String
        Dim TimeString As String
        Dim strHour As String
        Dim strMin As String
        Dim strSec As String
        Dim tsTime As TimeSpan = TimeSpan.FromSeconds(Time)
        strHour = tsTime.Hours
        strMin = tsTime.Minutes
        strSec = tsTime.Seconds
        If Len(strHour) < 2 Then strHour = "0" & strHour
        If Len(strMin) < 2 Then strMin = "0" & strMin
        If Len(strSec) < 2 Then strSec = "0" & strSec

        TimeString = strHour & ":" & strMin & ":" & strSec

        Return TimeString
    End Function

    ''' <summary>
    ''' Maps the interval setting to a tick count, so "10 Minutes" gives 600, and any other text
    ''' gives 30. The setting is read again on every tick, so a new choice applies at once.
    ''' </summary>
    Private Sub tmrMailChecker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMailChecker.Tick
        Dim CheckInterval As String = My.Settings.POP3CheckInterval

        Select Case CheckInterval
            Case "5 Minutes"
                TickerTimes = 300
            Case "10 Minutes"
                TickerTimes = 600
            Case "15 Minutes"
                TickerTimes = 900
            Case "20 Minutes"
                TickerTimes = 1200
            Case "25 Minutes"
                TickerTimes = 1500
            Case "30 Minutes"
                TickerTimes = 1800
            Case "35 Minutes"
                TickerTimes = 2100
            Case "40 Minutes"
                TickerTimes = 2400
            Case "45 Minutes"
                TickerTimes = 2700
            Case "50 Minutes"
                TickerTimes = 3000
            Case "55 Minutes"
                TickerTimes = 3300
            Case "1 Hour"
                TickerTimes = 3600
            Case "2 Hour"
                TickerTimes = 7200
            Case "3 Hour"
                TickerTimes = 10800
            Case "4 Hour"
                TickerTimes = 14400
            Case "5 Hour"
                TickerTimes = 18000
            Case Else
                TickerTimes = 30
        End Select
        ' The check runs once the tick counter reaches TickerTimes, also after a shorter interval
        ' was chosen. Both are reset, and TickerTimes is worked out again on the next tick.
        If iCurrentTicks >= TickerTimes Then
            TickerTimes = 0
            iCurrentTicks = 0
            frmNzbEmail.CheckMailForNzb()
        End If
        iCurrentTicks = iCurrentTicks + 1
        ' Shows the ticks left as hh:mm:ss: with TickerTimes 600 and the counter at 1, that is
        ' 00:09:59.
        StripMailCheckStatus.Text = "Next NZB Mail Check: (" & ConvertSecsToMinutes(TickerTimes - iCurrentTicks) & " sec.)"
    End Sub

    Private Sub GotoTheMELDETRASiteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GotoTheMELDETRASiteToolStripMenuItem.Click
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' Mono's shell execute does not reach the desktop's opener on Linux.
            System.Diagnostics.Process.Start("xdg-open", "http://meldetra.example/")
        Else
            System.Diagnostics.Process.Start("http://meldetra.example/")
        End If

    End Sub

    ''' <summary>
    ''' When mail checking is on, clicking pauses or resumes the countdown, and the tick counter
    ''' keeps its value across the pause.
    ''' </summary>
    Private Sub StripMailCheckStatus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StripMailCheckStatus.Click
        If My.Settings.EnableMailChecker Then
            tmrMailChecker.Enabled = Not tmrMailChecker.Enabled
        End If
    End Sub

    ''' <summary>
    ''' The highlight image shows while the pointer is over the label, and MouseLeave puts the plain
    ''' image back.
    ''' </summary>
    Private Sub StripMailCheckStatus_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles StripMailCheckStatus.MouseEnter

        StripMailCheckStatus.Image = imgListListView.Images("CLOCK-HIGHLIGHT")

    End Sub

    Private Sub StripMailCheckStatus_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles StripMailCheckStatus.MouseLeave
        StripMailCheckStatus.Image = imgListListView.Images("CLOCK")
    End Sub

    Private Sub lblStatus_ChangeUICues(ByVal sender As System.Object, ByVal e As System.Windows.Forms.UICuesEventArgs)
        Me.txtStatusText.Refresh()
    End Sub
End Class
