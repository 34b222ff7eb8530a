''' <summary>
''' Unpacks a par set's RAR volumes into a folder with progress shown on frmMain, and tells whether
''' a set's listed files include archive volumes. ExtractRarFiles builds the first volume's path and
''' creates the shared objRAR decompressor. It hooks Unpacked to that instance's per-entry event and
''' InProgress to the shared Unpacking event, then runs UnPackAll between the "Extracting" and
''' "Finished" statuses.
''' </summary>
Module modExtractRarActions
    Public Function ExtractRarFiles(ByVal ParFile As String, ByVal ParSet As String, ByVal ExtractFolder As String, ByVal ParListViewItem As System.Windows.Forms.ListViewItem) As Boolean
        Dim FirstRarFile As System.Windows.Forms.ListViewItem
        Dim strFirstRarFile As String

        FirstRarFile = frmMain.GetFirstItemFromGroupByName(ParSet, "Good")

        ' The first good item's name loses its last four characters and gets ".rar" (e.g.
        ' "show.r00" becomes "show.rar"), placed in the folder that holds ParFile.
        strFirstRarFile = GetFolderNameFromFile(ParFile) & "\" & Mid(FirstRarFile.Text, 1, Len(FirstRarFile.Text) - 4) & ".rar"

        objRAR = New Decompressor(strFirstRarFile)

        AddHandler objRAR.OnUnpack, AddressOf Unpacked
        AddHandler Decompressor.Unpacking, AddressOf InProgress

        Call ChangeParStatusSubItem(ParListViewItem, "Extracting")

        If objRAR.UnPackAll(ExtractFolder, ParSet) Then
            ExtractRarFiles = True
        Else
            ExtractRarFiles = False
        End If

        ' Detached again, so the next extraction does not raise it twice.
        RemoveHandler Decompressor.Unpacking, AddressOf InProgress

        Call ChangeParStatusSubItem(ParListViewItem, "Finished")
    End Function

    Public Sub Unpacked(ByVal r As Decompressor.RAREntry)
        Application.DoEvents()
        frmMain.txtStatusText.Text = r.FileName & " (" & modFileAndFolderActions.GetSizeOfFile(r.UnpSize) & ") extracted."
        ' Moves the total bar one step per extracted entry and stops at Maximum, so Value never
        ' goes past it.
        If frmMain.ProgressBarTotal.Value <> frmMain.ProgressBarTotal.Maximum Then frmMain.ProgressBarTotal.Value += 1
    End Sub

    Public Sub InProgress(ByVal TotalFileSize As Long, ByVal CurrentFileSize As Long)
        Application.DoEvents()

        If TotalFileSize = 0 Then Exit Sub

        frmMain.ProgressBar.Maximum = 100
        ' The fraction is formatted as a percent and the sign is dropped before it becomes the
        ' Value, e.g. 450 of 1000 gives "45.00%", then 45.00, on the 0 to 100 scale.
        frmMain.ProgressBar.Value = Replace(Format(CurrentFileSize / TotalFileSize, "Percent"), "%", "", 1, , vbTextCompare)

    End Sub

    Public Function ExtractionNeeded(ByVal ParSet As String) As Boolean
        Dim blnReturn As Boolean = False
        Dim FileData As IO.FileInfo
        Dim ItemListViewRarFiles As ListViewItem
        ' Only the files listed in the set's own group decide.
        Dim ParGroup As ListViewGroup = frmMain.ListViewRarFiles.Groups(ParSet)
        If ParGroup Is Nothing Then Return False

        For Each ItemListViewRarFiles In ParGroup.Items
            FileData = My.Computer.FileSystem.GetFileInfo(ItemListViewRarFiles.Text)

            ' The extension's first three characters pick out archive volumes, so ".rar" and
            ' ".r01" both count; one match anywhere in the group makes the result True.
            Select Case Left(UCase(FileData.Extension), 3)
                Case ".RA" : blnReturn = True
                Case ".R0" : blnReturn = True
                Case ".P0" : blnReturn = True
                Case ".00" : blnReturn = True
            End Select
        Next
        Return blnReturn
    End Function
End Module
