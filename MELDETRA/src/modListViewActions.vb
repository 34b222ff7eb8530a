''' <summary>
''' Places rar files in list-view groups named after their par set and turns verifier lines into
''' file statuses and status counts. StartCheckedPar2Sets runs the actions for a checked set and
''' refreshes the labels. AddRarAndCheckStatus reads one verifier line and files the named rar under
''' its set, creating the group through AddMemberToGroup and MakeNewGroup when needed.
''' </summary>
Module modListViewActions
    Public Sub StartCheckedPar2Sets(ByVal ListViewItem As ListViewItem)
        Dim ParSet As String
        ParSet = DeterminParSetName(ListViewItem.Text)
        DoParSetActions(ParSet, ListViewItem.SubItems(2).Text, ListViewItem)
        frmMain.UpdateStatusLabels(ParSet, ListViewItem)
    End Sub

    Public Function MakeNewGroup(ByVal ListView As ListView, ByVal GroupName As String) As ListViewGroup

        Dim Group As ListViewGroup
        ' Looking up a group by key gives Nothing when it is absent. The new group uses the name
        ' as key, header and Tag, so a second call returns the same group.
        Group = ListView.Groups.Item(GroupName)
        If Group Is Nothing Then
            Group = ListView.Groups.Add(GroupName, GroupName)
            Group.Tag = GroupName
        End If
        MakeNewGroup = Group
    End Function

    Public Sub AddMemberToGroup(ByVal ListView As ListView, ByVal ListViewItem As ListViewItem, ByVal ParSet As String)
        Dim group As ListViewGroup
        group = ListView.Groups.Item(ParSet)
        If group IsNot Nothing Then
            'add item to group in listview
            ListViewItem.Group = group
        Else
            ' A missing group is created in frmMain.ListViewRarFiles.
            group = MakeNewGroup(frmMain.ListViewRarFiles, ParSet)
            ListViewItem.Group = group

        End If

    End Sub

    Public Sub AddRarAndCheckStatus(ByVal Line As String, ByVal ParSet As String)
        Dim intBeginPos As Integer
        Dim intEndPos As Integer
        Dim Rarfilename As String
        Dim RarItem As ListViewItem
        intBeginPos = InStr(Line, """", CompareMethod.Text)
        intEndPos = InStrRev(Line, """", -1, CompareMethod.Text)
        ' For Target: "a.rar" - found. the quotes sit at 9 and 15, so Mid takes six characters
        ' from 10, which gives a.rar" before the Replace drops the closing quote.
        Rarfilename = Mid(Line, intBeginPos + 1, intEndPos - intBeginPos)
        Rarfilename = Replace(Rarfilename, """", "", 1, , CompareMethod.Text)
        ' A Target line that matches none of the endings below stays Busy without changing any
        ' count; lines that do not start with Target: are ignored.
        Dim strFilestatus As String = "Busy"
        If Line.StartsWith("Target:") Then
            If Line.EndsWith(" - found.") Then
                strFilestatus = "Good"
                OkStatus.Text = CStr(OkStatus.Count + 1)
                AddLogEntry("File found: " & Rarfilename & " status is: 'good'", "FILE", ParSet)
            End If
            If Line.EndsWith("missing.") Then
                strFilestatus = "Bad"
                MissingStatus.Text = CStr(MissingStatus.Count + 1)
            End If
            ' A line ending "no data found." is not taken for " - found." and finishes as Busy.
            If Line.EndsWith("damaged.") Or Line.EndsWith("no data found.") Then
                strFilestatus = "Busy"
                DamageStatus.Text = CStr(DamageStatus.Count + 1)
                AddLogEntry("File found: " & Rarfilename & " status is: 'damaged'", "FILE", ParSet)
            End If
            RarItem = frmMain.GetListItemByNameFromRars(Rarfilename, strFilestatus)
            If RarItem IsNot Nothing Then
                AddMemberToGroup(frmMain.ListViewRarFiles, RarItem, ParSet)
            End If
        End If
    End Sub

End Module
