Imports MELDETRA

''' <summary>
''' The jobs of MELDETRA, run through its main window as the program itself creates it
''' </summary>
<TestFixture()> _
Public Class MELDETRATests
    ''' <summary>
    ''' Default is the shared instance the program itself reads through My.Settings, so a value
    ''' assigned here takes effect on the program's next read without being saved.
    ''' </summary>
    Private Settings As MELDETRA.My.MySettings = MELDETRA.My.MySettings.Default
    ''' <summary>
    ''' Folder with a.txt and b.txt; the extracted files are compared byte for byte with these.
    ''' </summary>
    Private Source As String

    ''' <summary>
    ''' My.Forms hands out the default frmMain and creates a new one once the previous one was
    ''' disposed, which MinimizingHidesToTrayAndExitAsksFirst relies on.
    ''' </summary>
    Private ReadOnly Property Main() As frmMain
        Get
            Return MELDETRA.My.MyProject.Forms.frmMain
        End Get
    End Property

    ''' <summary>
    ''' Runs once, before SetUp first shows the main window, so the watch folder and the disabled
    ''' shutdown and mail checker are in place when frmMain first loads.
    ''' </summary>
    <OneTimeSetUp()> _
    Public Sub StartProgram()
        Settings.FileWatchPath = TestFiles.NewFolder("watch")
        Settings.ShutdownComputer = False
        Settings.EnableMailChecker = False
        Source = TestFiles.NewFolder("source")
        ' a.txt joins 1 to 3000 with line feeds: 9 + 180 + 2700 + 8004 digits plus 2999 separators
        ' make 13892 bytes; b.txt holds the 4000 four-digit numbers 5000 to 8999 plus 3999
        ' separators, 19999 bytes.
        File.WriteAllText(Path.Combine(Source, "a.txt"), String.Join(vbLf, Enumerable.Range(1, 3000)))
        File.WriteAllText(Path.Combine(Source, "b.txt"), String.Join(vbLf, Enumerable.Range(5000, 4000)))
    End Sub

    <SetUp()> _
    Public Sub ShowMain()
        ' Runs before each test: showing the form brings back a window that an earlier test hid or
        ' replaced, and the results list is emptied so its ResultsOK and ResultsNOK groups hold
        ' only this test's sets.
        Main.Show()
        MELDETRA.My.MyProject.Forms.frmResults.ListViewResults.Items.Clear()
        ' Handles the messages queued by showing the form before the test starts clicking.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A folder with the set "show": show.rar and show.r00 holding a.txt and b.txt, show.nfo and
    ''' par2 files with Redundancy percent recovery data
    ''' </summary>
    Private Function ShowSet(ByVal Name As String, ByVal Redundancy As Integer) As String
        Dim Folder As String = TestFiles.NewFolder(Name)
        ' The par2 data covers only show.rar and show.r00, so show.nfo lies outside the recovery
        ' set; 30 percent repairs one flipped bit, while 5 percent with a zeroed show.r00 leaves
        ' the set beyond repair.
        TestFiles.WriteRar(Folder, "show", Path.Combine(Source, "a.txt"), Path.Combine(Source, "b.txt"))
        File.WriteAllText(Path.Combine(Folder, "show.nfo"), "info")
        TestFiles.CreatePar2(Folder, "show", Redundancy, "show.rar", "show.r00")
        Return Folder
    End Function

    Private Function Row(ByVal ParSet As String) As ListViewItem
        ' Gives Nothing once the set is no longer listed, which the delete checks assert.
        Return Main.GetListItemByNameFromPars(ParSet)
    End Function

    <Test()> _
    Public Sub StartShowsTitleAndLogsStart()
        ' XMLLog.xml lies beside the program, not in the working directory, and already holds the
        ' start entry when the first test runs.
        StringAssert.StartsWith("MELDETRA - Usenet Automation (BETA) - ", Main.Text)
        StringAssert.Contains("Program started...", File.ReadAllText(Path.Combine(Application.StartupPath, "XMLLog.xml")))
    End Sub

    <Test()> _
    Public Sub ChooseFolderListsEachSetOnce()
        Dim Folder As String = ShowSet("choose", 30)
        Directory.CreateDirectory(Path.Combine(Folder, "sub"))
        ' other.par2 in the subfolder is a second set, found only when subfolders are searched.
        File.Copy(Path.Combine(Folder, "show.par2"), Path.Combine(Folder, "sub", "other.par2"))
        Main.ListViewPar2Files.Items.Clear()
        Settings.ParsetSubFolders = False
        ' Started from another folder, the log beside the program keeps its entries.
        Dim StartFolder As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = Folder
        Try
            ' The Try/Finally restores the working directory even when the search throws, since
            ' every later test runs in the same process.
            Main.SearchForPar2SetsInFolder(Folder)
        Finally
            Environment.CurrentDirectory = StartFolder
        End Try
        Dim Log As String = File.ReadAllText(Path.Combine(Application.StartupPath, "XMLLog.xml"))
        StringAssert.Contains("Program started", Log)
        StringAssert.Contains("Parset added: show", Log)
        ' Without subfolders only show is listed.
        Assert.AreEqual(1, Main.ListViewPar2Files.Items.Count)
        Assert.AreEqual("show", Main.ListViewPar2Files.Items(0).Text)
        Settings.ParsetSubFolders = True
        ' The second search finds show again and other in sub; show is not added twice, so the
        ' count is 1 + 1 = 2, not 3.
        Main.SearchForPar2SetsInFolder(Folder)
        Assert.AreEqual(2, Main.ListViewPar2Files.Items.Count)
    End Sub

    ''' <summary>
    ''' Run once deleting for good and once to the trash, which on Linux is the one in XDG_DATA_HOME
    ''' </summary>
    <Test()> _
    Public Sub GoRepairsExtractsAndDeletesTheSet()
        Dim Trash As String = TestFiles.NewFolder("data")
        ' The freedesktop trash lies under $XDG_DATA_HOME/Trash, so deletions to the trash land in
        ' this test's folder.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Trash)
        Try
            ' The same set is run twice, first deleted for good and then moved to the trash; the
            ' trash assertion below expects the trashed copies only on the second pass.
            For Each ToTrash As Boolean In {False, True}
                Dim Folder As String = ShowSet("go", 30)
                ' showcase.rar begins with the set's name but belongs to no par2 set; it must
                ' survive the deletion of the show.r* volumes.
                File.WriteAllText(Path.Combine(Folder, "showcase.rar"), "another set")
                Dim Damaged As Byte() = File.ReadAllBytes(Path.Combine(Folder, "show.r00"))
                ' Flipping one bit at offset 200 damages show.r00 so the set needs repair, which
                ' its 30 percent recovery data can do.
                Damaged(200) = Damaged(200) Xor CByte(1)
                File.WriteAllBytes(Path.Combine(Folder, "show.r00"), Damaged)
                Settings.DeleteToTrashBin = ToTrash
                Settings.DeletePar2Files = True
                Settings.DeleteRarFiles = True
                Settings.KeepNFO = True
                Settings.ExtractInDifferentPathThenSource = False
                Main.ListViewPar2Files.Items.Clear()
                Main.SearchForPar2SetsInFolder(Folder)
                ' PerformClick raises no Click on a disabled button, so btnGo is enabled first.
                Main.btnGo.Enabled = True
                Main.btnGo.PerformClick()

                ' Repaired and extracted, the row shows TotalOK, is unchecked, and btnGo is usable
                ' again for the next run.
                Assert.AreEqual("TotalOK", Row("show").ImageKey)
                Assert.IsFalse(Row("show").Checked)
                Assert.IsTrue(Main.btnGo.Enabled)
                ' With ExtractInDifferentPathThenSource off, the files go into a folder named
                ' after the set inside the set's own folder.
                Assert.AreEqual(File.ReadAllBytes(Path.Combine(Source, "a.txt")), File.ReadAllBytes(Path.Combine(Folder, "show", "a.txt")))
                Assert.AreEqual(File.ReadAllBytes(Path.Combine(Source, "b.txt")), File.ReadAllBytes(Path.Combine(Folder, "show", "b.txt")))
                ' Every par2 file and every show.r* volume is gone; showcase.rar does not match
                ' the pattern show.r*.
                Assert.AreEqual(0, Directory.GetFiles(Folder, "*.par2").Length + Directory.GetFiles(Folder, "show.r*").Length)
                Assert.AreEqual(ToTrash, File.Exists(Path.Combine(Trash, "Trash", "files", "show.r00")) And File.Exists(Path.Combine(Trash, "Trash", "files", "show.par2")))
                ' KeepNFO moves show.nfo into ~SavedNFOs instead of deleting it.
                Assert.IsTrue(File.Exists(Path.Combine(Folder, "~SavedNFOs", "show.nfo")))
                Assert.IsTrue(File.Exists(Path.Combine(Folder, "showcase.rar")))
                ' The RAR list keeps its "show" group with exactly the two volumes, sorted here so
                ' the list's own order does not matter; showcase.rar is not among them.
                Assert.AreEqual({"show.r00", "show.rar"}, Main.ListViewRarFiles.Groups("show").Items.Cast(Of ListViewItem).Select(Function(Item) Item.Text).OrderBy(Function(Name) Name).ToArray)
                Assert.IsNotNull(MELDETRA.My.MyProject.Forms.frmResults.ListViewResults.Groups("ResultsOK").Items.Cast(Of ListViewItem).FirstOrDefault(Function(Item) Item.Text = "show"))
            Next
        Finally
            ' Mono also keeps the settings file under XDG_DATA_HOME.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Nothing)
            ' Reset in Finally, so later tests delete for good even when an assertion above
            ' failed.
            Settings.DeleteToTrashBin = False
        End Try
        StringAssert.Contains("EXTRACTSUCCESEND", File.ReadAllText(Path.Combine(Application.StartupPath, "XMLLog.xml")))

        ' Focusing and selecting the row, then handling messages, fills the counter labels:
        ' show.rar intact and show.r00 with its flipped bit read as 1 ok, 1 damaged, 0 missing of
        ' 2.
        Row("show").Focused = True
        Row("show").Selected = True
        Application.DoEvents()
        Assert.AreEqual({"1", "1", "0", "2"}, {Main.lblOk.Text.Trim, Main.lblDamaged.Text.Trim, Main.lblMissing.Text.Trim, Main.lblTotal.Text.Trim})
    End Sub

    ''' <summary>
    ''' One run of a set without archive whose name begins another's, a set whose par2 file holds
    ''' no verdict, a set beyond repair (with RAR files) and a set whose par2 file is gone
    ''' </summary>
    <Test()> _
    Public Sub GoMarksASetBeyondRepairAndMovesASetWithoutArchive()
        Dim Folder As String = ShowSet("broken", 5)
        ' 100 zero bytes replace show.r00; with only 5 percent recovery data the set cannot be
        ' repaired.
        File.WriteAllBytes(Path.Combine(Folder, "show.r00"), New Byte(99) {})
        Dim Docs As String = TestFiles.NewFolder("docs")
        File.WriteAllText(Path.Combine(Docs, "docs.txt"), New String("d"c, 5000))
        ' showdocs has no archive, and its name begins with "show", the name of another set in the
        ' same run.
        TestFiles.CreatePar2(Docs, "showdocs", 40, "docs.txt")
        Dim Junk As String = TestFiles.NewFolder("junk")
        ' 500 bytes of "j" make a par2 file that yields no verdict.
        File.WriteAllText(Path.Combine(Junk, "junk.par2"), New String("j"c, 500))
        Dim Gone As String = TestFiles.NewFolder("gone")
        ' gone.par2 is listed and then deleted before the run, so its processing fails and is
        ' logged.
        File.WriteAllText(Path.Combine(Gone, "gone.par2"), "")
        Settings.DeletePar2Files = True
        Settings.ExtractInDifferentPathThenSource = True
        Settings.ExtractPath = TestFiles.NewFolder("extracted")
        Main.ListViewPar2Files.Items.Clear()
        ' The four folders are searched into one list, so a single click of btnGo runs all four
        ' sets.
        Main.SearchForPar2SetsInFolder(Docs)
        Main.SearchForPar2SetsInFolder(Junk)
        Main.SearchForPar2SetsInFolder(Folder)
        Main.SearchForPar2SetsInFolder(Gone)
        File.Delete(Path.Combine(Gone, "gone.par2"))
        Main.btnGo.Enabled = True
        Main.btnGo.PerformClick()

        Assert.IsTrue(Main.btnGo.Enabled)
        StringAssert.Contains("Processing of: gone failed", File.ReadAllText(Path.Combine(Application.StartupPath, "XMLLog.xml")))
        ' The junk set is not marked TotalOK, and its par2 file is kept although DeletePar2Files
        ' is on.
        Assert.AreNotEqual("TotalOK", Row("junk").ImageKey)
        Assert.IsTrue(File.Exists(Path.Combine(Junk, "junk.par2")))

        ' The set beyond repair shows the repair status with a block count, and nothing of it is
        ' extracted.
        Assert.AreEqual("Repair needed", Row("show").SubItems(1).Text)
        StringAssert.IsMatch("^You need \d+ more recovery blocks to be able to repair\.$", Row("show").SubItems(3).Text)
        Assert.IsFalse(File.Exists(Path.Combine(Settings.ExtractPath, "show", "a.txt")))
        Assert.AreEqual("TotalOK", Row("showdocs").ImageKey)
        ' With ExtractInDifferentPathThenSource on, the archiveless set's file is moved to
        ' ExtractPath\showdocs and its source folder is left empty, par2 files included.
        Assert.AreEqual(New String("d"c, 5000), File.ReadAllText(Path.Combine(Settings.ExtractPath, "showdocs", "docs.txt")))
        Assert.AreEqual(0, Directory.GetFiles(Docs).Length)
        Dim Results As frmResults = MELDETRA.My.MyProject.Forms.frmResults
        ' The results window lists the failed set with its message in parentheses under ResultsNOK
        ' and the repaired one under ResultsOK.
        StringAssert.IsMatch("^show \(You need \d+ more recovery blocks to be able to repair\.\)$", Results.ListViewResults.Groups("ResultsNOK").Items(0).Text)
        Assert.AreEqual("showdocs", Results.ListViewResults.Groups("ResultsOK").Items(0).Text)
    End Sub

    <Test()> _
    Public Sub FileWatchProcessesASetAsItArrives()
        Dim Folder As String = ShowSet("arriving", 30)
        Dim Watch As String = Settings.FileWatchPath
        Settings.ExtractInDifferentPathThenSource = False
        ' Declined from the menu with sets listed, nothing of FileWatch starts.
        Main.ListViewPar2Files.Items.Clear()
        Main.SearchForPar2SetsInFolder(Folder)
        ' Answer is armed before the click, since the question box is modal and holds PerformClick
        ' until the timer clicks No.
        Answer("Turn on FileWatch?", "No")
        Main.mnuStartFileWatch.PerformClick()
        ' Declined, the folder choice stays enabled and the keep-alive timer stays off.
        Assert.IsTrue(Main.MapKiezenToolStripMenuItem.Enabled)
        Assert.IsFalse(Main.tmrKeepFileWatchAlive.Enabled)
        Main.ListViewPar2Files.Items.Clear()
        ' btnAutoSense turns FileWatch on directly, and its text flips to the stop label.
        Main.btnAutoSense.PerformClick()
        Assert.AreEqual("Stop FileWatch", Main.btnAutoSense.Text)
        For Each Name As String In {"show.par2", "show.rar", "show.r00", "show.vol00+4.par2", "show.vol04+7.par2"}
            ' Files arrive one at a time, with 5 seconds of message handling after each; once the
            ' row reads TotalOK the remaining files are not copied.
            If Row("show") Is Nothing OrElse Row("show").ImageKey <> "TotalOK" Then
                File.Copy(Path.Combine(Folder, Name), Path.Combine(Watch, Name))
                Dim Until As Date = Now.AddSeconds(5)
                Do While Now < Until
                    Application.DoEvents()
                Loop
            End If
        Next
        Assert.AreEqual("TotalOK", Row("show").ImageKey)
        ' The set is extracted inside the watch folder, into a folder named after the set.
        Assert.AreEqual(File.ReadAllBytes(Path.Combine(Source, "b.txt")), File.ReadAllBytes(Path.Combine(Watch, "show", "b.txt")))
        ' A second click stops FileWatch and restores the start label.
        Main.btnAutoSense.PerformClick()
        Assert.AreEqual("Start FileWatch", Main.btnAutoSense.Text)
    End Sub

    <Test()> _
    Public Sub MailCheckSavesListsAnswersAndOpensTheNzb()
        Settings.EnableMailChecker = True
        Settings.POP3Server = "127.0.0.1"
        Settings.POP3UserName = "meldetra"
        Settings.POP3PassWord = "secret"
        Settings.SMTPServer = "127.0.0.1"
        ' InitializeApplication runs after the mail settings change, so it starts with the mail
        ' checker on and the local servers.
        Main.InitializeApplication()
        TestFiles.ClearMailbox()
        ' Two requests with the subject MELDETRA:NZB, carrying NZBs of 3 and 2 file entries, and
        ' one unrelated plain mail.
        TestFiles.AddMail(TestFiles.MultipartMail("MELDETRA:NZB", "test.nzb", TestFiles.NzbFile(3)))
        TestFiles.AddMail(TestFiles.MultipartMail("MELDETRA:NZB", "second.nzb", TestFiles.NzbFile(2)))
        TestFiles.AddMail(TestFiles.PlainMail("Something else"))
        Dim Answers As String = TestFiles.MailFolder & "/smtp/box/new"
        ' Answers already in the SMTP mailbox are counted first, so only this run's new answers
        ' are compared.
        Dim AnswerCount As Integer = If(Directory.Exists(Answers), Directory.GetFiles(Answers).Length, 0)
        Dim StubLog As String = Path.Combine(TestFiles.NewFolder("stubs"), "stubs.log")
        ' The commands the program launches are read back from the file named in
        ' MELDETRA_STUB_LOG.
        Environment.SetEnvironmentVariable("MELDETRA_STUB_LOG", StubLog)

        Dim MailWindow As frmNzbEmail = MELDETRA.My.MyProject.Forms.frmNzbEmail
        MailWindow.CheckMailForNzb()
        Assert.IsTrue(MailWindow.Visible)
        Dim Request As ListViewItem = MailWindow.lsvAttachements.Items.Cast(Of ListViewItem).First(Function(Item) Item.SubItems(1).Text = "test.nzb")
        ' Subject, poster and date come from the NZB's first file entry, and the count column from
        ' the number of entries: 3 for test.nzb.
        Assert.AreEqual({"Holiday show [1/3]", "test.nzb", "poster@example.org"}, {Request.Text, Request.SubItems(1).Text, Request.SubItems(2).Text})
        StringAssert.Contains("2010", Request.SubItems(3).Text)
        Assert.AreEqual("3", Request.SubItems(4).Text)
        ' The two NZB rows share one image in colImages.
        Assert.AreEqual(1, MailWindow.colImages.Images.Count)
        ' Of the three messages, one is left on the server once both requests are handled.
        Assert.AreEqual(1, TestFiles.MailCount(1))
        Dim Answer As String = File.ReadAllText(Directory.GetFiles(Answers).First(Function(Name) File.ReadAllText(Name).Contains("'test.nzb'")))
        ' One answer per request: two files more than before.
        Assert.AreEqual(AnswerCount + 2, Directory.GetFiles(Answers).Length)
        ' The answer goes to the request's sender; its body names the attachment and its file
        ' count.
        StringAssert.Contains("To: requester@example.org", Answer)
        StringAssert.Contains("Subject: Action received: MELDETRA:NZB", Answer)
        StringAssert.Contains("'test.nzb' (Containing: 3 files)", Answer)
        ' Each request's NZB is opened once.
        CollectionAssert.AreEquivalent({"test.nzb", "second.nzb"}.Select(Function(Name) "xdg-open " & Path.Combine(Application.StartupPath, "Attachments", Name)), File.ReadAllLines(StubLog).Select(Function(Line) Line.Trim))

        ' A request whose NZB cannot be read is shown as an error and stays on the server.
        MailWindow.Close()
        ' An attachment of "no xml" cannot be loaded as an NZB.
        TestFiles.AddMail(TestFiles.MultipartMail("MELDETRA:NZB", "bad.nzb", Text.Encoding.ASCII.GetBytes("no xml")))
        ' Me is needed because the local string Answer hides the helper of that name; the error
        ' box titled MELDETRA is dismissed with OK.
        Me.Answer("MELDETRA", "OK")
        ' Closing the window disposed it, so My.Forms gives a new frmNzbEmail here.
        MailWindow = MELDETRA.My.MyProject.Forms.frmNzbEmail
        MailWindow.CheckMailForNzb()
        ' Given 5 seconds for a delete, the server still holds both messages.
        Assert.AreEqual(2, TestFiles.MailCount(1))

        MailWindow.Close()
        TestFiles.ClearMailbox()
        TestFiles.AddMail(TestFiles.PlainMail("Something else"))
        MailWindow = MELDETRA.My.MyProject.Forms.frmNzbEmail
        MailWindow.CheckMailForNzb()
        ' With only an unrelated message in the mailbox, the window is not shown.
        Assert.IsFalse(MailWindow.Visible)

        ' A shorter interval chosen after more ticks than it holds still leads to a check.
        Main.tmrMailChecker.Enabled = False
        ' OnTick is the timer's protected method that raises Tick, reached through reflection so
        ' each call runs the check handler at once; the real timer is switched off first so none
        ' of its own ticks come in between.
        Dim Tick As Reflection.MethodInfo = Main.tmrMailChecker.GetType().GetMethod("OnTick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Settings.POP3CheckInterval = "5 Minutes"
        ' 40 ticks under the five-minute interval, after which the interval is emptied.
        For Count As Integer = 1 To 40
            Tick.Invoke(Main.tmrMailChecker, {EventArgs.Empty})
        Next
        Settings.POP3CheckInterval = ""
        Tick.Invoke(Main.tmrMailChecker, {EventArgs.Empty})
        Tick.Invoke(Main.tmrMailChecker, {EventArgs.Empty})
        ' Two more ticks under the emptied interval leave this countdown in the status line.
        Assert.AreEqual("Next NZB Mail Check: (00:00:28 sec.)", Main.StripMailCheckStatus.Text)
        ' Mail checking is turned off again so later tests do not poll the mail server.
        Settings.EnableMailChecker = False
    End Sub

    Private Sub Pump(ByVal Seconds As Double)
        ' Busy-waits on the wall clock while handling window messages, so the program's timers and
        ' queued UI work run during the wait.
        Dim Until As Date = Now.AddSeconds(Seconds)
        Do While Now < Until
            Application.DoEvents()
        Loop
    End Sub

    <Test()> _
    Public Sub SettingsAreCheckedTestedAndKeptForTheNextStart()
        Dim Window As frmSettings = MELDETRA.My.MyProject.Forms.frmSettings
        Window.Show()
        ' With the mail checker on and no POP3 server, OK is refused: the window stays open and
        ' the field gets the error text.
        Window.chkMailChecker.Checked = True
        Window.txtPOP3Server.Text = ""
        Window.OK_Button.PerformClick()
        Assert.IsTrue(Window.Visible)
        Assert.AreEqual("If mailchecker is enabled, the server cannot be empty...", Window.SettingsErrorProvider.GetError(Window.txtPOP3Server))

        Window.TabControl1.SelectedTab = Window.tabNzbMail
        Window.txtPOP3Server.Text = "127.0.0.1"
        Window.txtPOP3UserName.Text = "meldetra"
        Window.txtPOP3Password.Text = "wrong"
        ' The connection test colours lblConnectionTest red for a refused login and green for an
        ' accepted one.
        Window.btnTestConnection.PerformClick()
        Assert.AreEqual(Drawing.Color.Red, Window.lblConnectionTest.BackColor)
        Window.txtPOP3Password.Text = "secret"
        Window.btnTestConnection.PerformClick()
        Assert.AreEqual(Drawing.Color.Green, Window.lblConnectionTest.BackColor)

        Window.txtSMTPServer.Text = ""
        ' An empty SMTP server is refused the same way.
        Window.OK_Button.PerformClick()
        Assert.AreEqual("If mailchecker is enabled, the SMTP server cannot be empty...", Window.SettingsErrorProvider.GetError(Window.txtSMTPServer))
        Window.txtSMTPServer.Text = "127.0.0.1"
        Window.cmbDelayShutdown.SelectedItem = "3 Min"
        Window.chkKeepNFO.Checked = True
        Window.OK_Button.PerformClick()
        Assert.IsFalse(Window.Visible)
        ' A new MySettings instance loads what was saved, so matching values show that OK stored
        ' them rather than only setting them in memory.
        Dim Stored As New MELDETRA.My.MySettings
        Assert.AreEqual({"127.0.0.1", "secret", "3 Min", "True", "True"}, {Stored.POP3Server, Stored.POP3PassWord, Stored.ShutdownDelay, CStr(Stored.KeepNFO), CStr(Stored.EnableMailChecker)})
        ' The checker and its timer are switched off again for the tests that follow.
        Settings.EnableMailChecker = False
        Main.tmrMailChecker.Enabled = False
    End Sub

    <Test()> _
    Public Sub ShutdownAfterTheQueueCountsDownOrShutsDownAtOnce()
        Dim StubLog As String = Path.Combine(TestFiles.NewFolder("shutdown"), "stubs.log")
        Environment.SetEnvironmentVariable("MELDETRA_STUB_LOG", StubLog)
        Settings.ShutdownComputer = True
        Settings.ShutdownDelay = "1 Min"
        Settings.DoNotAskShutdown = False
        Main.ListViewPar2Files.Items.Clear()
        Main.btnGo.Enabled = True
        ' With no sets listed the queue ends at once and the shutdown window counts down from one
        ' minute.
        Main.btnGo.PerformClick()
        Dim Shutdown As frmShutdown = MELDETRA.My.MyProject.Forms.frmShutdown
        Pump(1.5)
        ' After 1.5 seconds the countdown reads between 0:50 and 0:59, so the text begins
        ' "Shutdown (0:5".
        StringAssert.StartsWith("Shutdown (0:5", Shutdown.btnShutdown.Text)
        Shutdown.chkDoNotPromptAgain.Checked = True
        ' Cancelling with the prompt box checked launches no command and saves DoNotAskShutdown.
        Shutdown.btnCancelShutdown.PerformClick()
        Assert.IsFalse(File.Exists(StubLog))
        Assert.IsTrue(Settings.DoNotAskShutdown)

        ' Main is shown again, as SetUp would, before the second run.
        ShowMain()
        Main.btnGo.Enabled = True
        Main.btnGo.PerformClick()
        Pump(0.5)
        ' Without the prompt, the shutdown command runs at once, forced and with a zero delay.
        Assert.AreEqual("shutdown -s -f -t 0", File.ReadAllText(StubLog).Trim)
        ' Off again and the main window shown, so the remaining tests start without a pending
        ' shutdown.
        Settings.ShutdownComputer = False
        ShowMain()
    End Sub

    ''' <summary>
    ''' Clicks the button Choice of the next window titled Caption, such as a message box, once shown
    ''' </summary>
    Private Sub Answer(ByVal Caption As String, ByVal Choice As String)
        ' The timer ticks on the UI thread every 200 ms, also inside a modal box's message loop,
        ' so it can click a button while the caller's PerformClick is still held by that box.
        Dim Clicker As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler Clicker.Tick, Sub()
                                     For Each Dialog As Form In Application.OpenForms
                                         If Dialog.Text = Caption Then
                                             ' Disabled before the click, so a later box with the
                                             ' same caption is not answered by this timer.
                                             Clicker.Enabled = False
                                             FindButton(Dialog, Choice).PerformClick()
                                             Exit For
                                         End If
                                     Next
                                 End Sub
    End Sub

    ''' <summary>
    ''' Searches all nested controls depth first; "&amp;" is removed so a caption with an access key
    ''' such as "&amp;Yes" matches "Yes".
    ''' </summary>
    Private Function FindButton(ByVal Parent As Control, ByVal Text As String) As Button
        For Each Child As Control In Parent.Controls
            If TypeOf Child Is Button AndAlso Child.Text.Replace("&", "") = Text Then Return CType(Child, Button)
            ' The recursive call's result goes into the function's return variable, and Exit
            ' Function returns it as soon as a button is found.
            FindButton = FindButton(Child, Text)
            If FindButton IsNot Nothing Then Exit Function
        Next
        ' Nothing when no button has that text.
        Return Nothing
    End Function

    <Test()> _
    Public Sub SetMenuRepairsDeletesAndClears()
        Dim Folder As String = ShowSet("menu", 30)
        Main.ListViewPar2Files.Items.Clear()
        Main.SearchForPar2SetsInFolder(Folder)
        Row("show").Selected = True
        ' Answers the confirmation so the delete goes ahead and the row disappears.
        Answer("Delete Parset?", "Yes")
        Main.mnuDeletePar2Set.PerformClick()
        Assert.IsNull(Row("show"))

        Main.SearchForPar2SetsInFolder(Folder)
        Row("show").Selected = True
        ' A manual repair of the selected set repairs it and extracts it into Folder\show.
        Main.mnuManualyRepairSet.PerformClick()
        Assert.AreEqual("TotalOK", Row("show").ImageKey)
        Assert.IsTrue(File.Exists(Path.Combine(Folder, "show", "a.txt")))
        Row("show").Selected = True
        Answer("Delete Parset?", "Yes")
        ' Deleting the set after its extraction also empties the RAR list.
        Main.mnuDeletePar2Set.PerformClick()
        Assert.AreEqual(0, Main.ListViewRarFiles.Items.Count)

        Main.SearchForPar2SetsInFolder(Folder)
        Answer("Clear list?", "Yes")
        ' Clear list empties the par2 list after its confirmation.
        Main.ClearListToolStripMenuItem.PerformClick()
        Assert.AreEqual(0, Main.ListViewPar2Files.Items.Count)
    End Sub

    <Test()> _
    Public Sub MinimizingHidesToTrayAndExitAsksFirst()
        Main.WindowState = FormWindowState.Minimized
        ' A second of message handling lets the minimized window hide to the tray and start
        ' tmrTray.
        Pump(1)
        Assert.IsFalse(Main.Visible)
        Assert.IsTrue(Main.tmrTray.Enabled)
        ' The disposed main window is replaced by a new default instance when ShowMain reads Main.
        Main.Dispose()
        ShowMain()
        Answer("Quit MELDETRA?", "No")
        ' Answering No to the quit question keeps the program running and the window shown.
        Main.ExitToolStripMenuItem.PerformClick()
        Assert.IsTrue(Main.Visible)
    End Sub

    <Test()> _
    Public Sub HelpMenuOpensAboutDonateUpdaterAndSite()
        Dim StubLog As String = Path.Combine(TestFiles.NewFolder("help"), "stubs.log")
        Environment.SetEnvironmentVariable("MELDETRA_STUB_LOG", StubLog)
        Main.InfoToolStripMenuItem.PerformClick()
        Assert.IsTrue(MELDETRA.My.MyProject.Forms.frmAboutBox.Visible)
        ' The About box is closed with its own OK button.
        MELDETRA.My.MyProject.Forms.frmAboutBox.OK_Button.PerformClick()
        ' The Donate window is closed through its Close button.
        Answer("Donate", "Close")
        Main.DonateToolStripMenuItem1.PerformClick()

        Settings.AutoUpdate = False
        ' Only the click with AutoUpdate on launches the updater, so the log holds it exactly
        ' once, beside the site opened with xdg-open.
        Main.CheckForUpdatesToolStripMenuItem.PerformClick()
        Settings.AutoUpdate = True
        Main.CheckForUpdatesToolStripMenuItem.PerformClick()
        Main.GotoTheMELDETRASiteToolStripMenuItem.PerformClick()
        Pump(1)
        CollectionAssert.AreEquivalent({"MELDETRA Updater.exe", "xdg-open http://meldetra.example/"}, File.ReadAllLines(StubLog).Select(Function(Line) Line.Trim))
        ' AutoUpdate is switched off again for the tests that follow.
        Settings.AutoUpdate = False
    End Sub
End Class
