''' <summary>
''' A settings dialog that loads stored application settings into its controls, checks them, and
''' writes them back. GetSettings runs when the form loads and fills the controls. SaveSettings
''' validates the mail fields, saves, and then calls GetSettings again so the controls, the flags
''' and the main form's mail timer reflect what was stored. Both methods report problems through the
''' shared modGlobals.bError flag. OK_Button_Click reads that flag right after saving to decide
''' whether to reinitialise the main form and close, and then clears it. The dialog also drives the
''' main form's error marker, status text and mail timer.
''' </summary>
Public Class frmSettings

    Private bLanguageChanged As Boolean

    Public Sub SaveSettings()
        ' The flag is reset first because it is shared global state. A failure left from an
        ' earlier call would otherwise block this save.
        modGlobals.bError = False
        ' Marks of an earlier attempt are cleared, so only the fields still wrong are marked.
        Me.SettingsErrorProvider.Clear()

        ' Mail fields are checked only when the mail checker is on. The ElseIf chain stops at the
        ' first empty field, so each attempt marks at most one control. For example, with both
        ' server and username empty, only the server is marked; the username is marked on the next
        ' attempt once the server is filled in.
        If Me.chkMailChecker.Checked Then
            If Me.txtPOP3Server.Text = "" Then
                Me.SettingsErrorProvider.SetIconAlignment(Me.txtPOP3Server, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
                Me.SettingsErrorProvider.SetError(Me.txtPOP3Server, "If mailchecker is enabled, the server cannot be empty...")
                modGlobals.bError = True
            ElseIf (Me.txtPOP3UserName.Text = "") Then
                Me.SettingsErrorProvider.SetIconAlignment(Me.txtPOP3UserName, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
                Me.SettingsErrorProvider.SetError(Me.txtPOP3UserName, "If mailchecker is enabled, the username cannot be empty...")
                modGlobals.bError = True
            ElseIf (Me.txtPOP3Password.Text = "") Then
                Me.SettingsErrorProvider.SetIconAlignment(Me.txtPOP3Password, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
                Me.SettingsErrorProvider.SetError(Me.txtPOP3Password, "If mailchecker is enabled, the password cannot be empty...")
                modGlobals.bError = True
            ElseIf (Me.txtSMTPServer.Text = "") Then
                Me.SettingsErrorProvider.SetIconAlignment(Me.txtSMTPServer, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
                Me.SettingsErrorProvider.SetError(Me.txtSMTPServer, "If mailchecker is enabled, the SMTP server cannot be empty...")
                modGlobals.bError = True
            End If
        End If

        ' Nothing is written unless validation passed, so a failed attempt leaves every stored
        ' setting unchanged.
        If Not modGlobals.bError Then
            My.Settings.ExtractInDifferentPathThenSource = chkExtractInDifferentPath.Checked
            My.Settings.DeletePar2Files = Me.chkDeletePar2Files.Checked
            My.Settings.DeleteRarFiles = Me.chkDeleteRarFiles.Checked
            My.Settings.ExtractPath = Me.txtExtractPath.Text
            My.Settings.FileWatchPath = Me.txtFileWatchPath.Text
            My.Settings.FileWatchSubFolders = Me.chkFileWatchSubFolders.Checked
            My.Settings.ParsetSubFolders = Me.chkParsetSubfolders.Checked
            My.Settings.AutoUpdate = Me.chkUpdates.Checked
            My.Settings.ShutdownComputer = Me.chkShutdown.Checked
            ' Combo box values are stored as the text of the selected item. GetSettings restores
            ' them by selecting the item equal to that text.
            My.Settings.ShutdownDelay = CStr(Me.cmbDelayShutdown.SelectedItem)
            My.Settings.KeepNFO = Me.chkKeepNFO.Checked
            My.Settings.DeleteToTrashBin = Me.chkDeleteToTrashBin.Checked
            My.Settings.POP3Server = Me.txtPOP3Server.Text
            My.Settings.POP3UserName = Me.txtPOP3UserName.Text
            My.Settings.POP3PassWord = Me.txtPOP3Password.Text
            My.Settings.POP3CheckInterval = CStr(Me.cmbPOP3CheckInterval.SelectedItem)
            My.Settings.EnableMailChecker = Me.chkMailChecker.Checked
            My.Settings.SMTPServer = Me.txtSMTPServer.Text
            My.Settings.Save()
            ' Reloading after the save re-runs GetSettings' checks and may set bError again. An
            ' empty file watch path therefore still counts as an error after a successful save,
            ' and OK_Button_Click then keeps the dialog open.
            GetSettings()
        End If
    End Sub

    ''' <summary>
    ''' Each empty required value sets bError rather than stopping the load, so every control is
    ''' still filled from the stored settings.
    ''' </summary>
    Public Sub GetSettings()
        modGlobals.bError = False

        Me.chkDeleteToTrashBin.Checked = My.Settings.DeleteToTrashBin
        Me.chkParsetSubfolders.Checked = My.Settings.ParsetSubFolders
        Me.chkKeepNFO.Checked = My.Settings.KeepNFO
        Me.chkShutdown.Checked = My.Settings.ShutdownComputer
        Me.cmbDelayShutdown.SelectedItem = My.Settings.ShutdownDelay
        Me.chkUpdates.Checked = My.Settings.AutoUpdate
        ' An empty watch path is not copied into the text box. The missing value is reported on
        ' the main form instead, because this method also runs from the load handler.
        If My.Settings.FileWatchPath <> "" Then
            Me.txtFileWatchPath.Text = My.Settings.FileWatchPath
        Else
            frmMain.ErrorProviderMain.SetIconAlignment(frmMain.btnGo, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
            frmMain.ErrorProviderMain.SetError(frmMain.lblErrorText, "Some settings aren't filled out yet. Please do this now!")
            modGlobals.bError = True
        End If
        Me.chkDeletePar2Files.Checked = My.Settings.DeletePar2Files
        Me.chkFileWatchSubFolders.Checked = My.Settings.FileWatchSubFolders
        Me.chkDeleteRarFiles.Checked = My.Settings.DeleteRarFiles
        Me.chkExtractInDifferentPath.Checked = My.Settings.ExtractInDifferentPathThenSource
        Me.txtExtractPath.Text = My.Settings.ExtractPath

        ' Setting Checked can raise chkMailChecker_CheckedChanged, which enables or disables the
        ' mail group to match.
        Me.chkMailChecker.Checked = My.Settings.EnableMailChecker
        If Me.chkMailChecker.Checked Then
            Me.txtPOP3Server.Text = My.Settings.POP3Server
            If Me.txtPOP3Server.Text = "" Then
                modGlobals.bError = True
            End If
            Me.txtPOP3UserName.Text = My.Settings.POP3UserName
            If Me.txtPOP3UserName.Text = "" Then
                modGlobals.bError = True
            End If
            Me.txtPOP3Password.Text = My.Settings.POP3PassWord
            If Me.txtPOP3Password.Text = "" Then
                modGlobals.bError = True
            End If
            Me.txtSMTPServer.Text = My.Settings.SMTPServer
            ' A missing SMTP server counts as an error here, as it does in SaveSettings.
            If Me.txtSMTPServer.Text = "" Then
                modGlobals.bError = True
            End If
            Me.cmbPOP3CheckInterval.SelectedItem = My.Settings.POP3CheckInterval
            ' bError here also includes an empty file watch path from earlier in this method. Any
            ' missing value leaves the mail timer in its prior state instead of starting it.
            If Not bError Then
                frmMain.tmrMailChecker.Enabled = Me.chkMailChecker.Checked
            End If
        End If
        ' A disabled mail checker stops the mail timer.
        If Me.chkMailChecker.Checked = False Then
            frmMain.StripMailCheckStatus.Text = "Mail checker disabled..."
            frmMain.tmrMailChecker.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' SaveSettings sets bError, and that result decides whether the application is reinitialised
    ''' with the new settings and the dialog closed.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SaveSettings()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        If Not (bError) Then
            frmMain.InitializeApplication()
            Me.Close()
        End If
        ' The flag is cleared after it has been read, so the next click or load starts without a
        ' stale error.
        modGlobals.bError = False
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetSettings()
    End Sub

    ''' <summary>
    ''' The extract path and its browse button can be used only while extracting to a different
    ''' folder is selected.
    ''' </summary>
    Private Sub chkExtractInDifferentPath_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExtractInDifferentPath.CheckedChanged
        Me.txtExtractPath.Enabled = Me.chkExtractInDifferentPath.Checked
        Me.btnBrowseExtractFolder.Enabled = Me.chkExtractInDifferentPath.Checked
    End Sub

    Private Sub btnBrowseExtractFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseExtractFolder.Click
        ' The browser opens at the stored LastPath, not at the path already in the text box. The
        ' same dialog object serves both browse buttons.
        Me.ExtractPathBrowseDialog.SelectedPath = My.Settings.LastPath
        Me.ExtractPathBrowseDialog.ShowNewFolderButton = True
        ' Cancel leaves the path as it was.
        If Me.ExtractPathBrowseDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Me.txtExtractPath.Text = ExtractPathBrowseDialog.SelectedPath()
        End If
    End Sub

    Private Sub btnBrowseFileWatchPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseFileWatchPath.Click
        ' Cancel leaves the watch path unchanged here as well.
        Me.ExtractPathBrowseDialog.SelectedPath = My.Settings.LastPath
        Me.ExtractPathBrowseDialog.ShowNewFolderButton = True
        If Me.ExtractPathBrowseDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Me.txtFileWatchPath.Text = ExtractPathBrowseDialog.SelectedPath()
        End If
    End Sub

    ''' <summary>
    ''' This runs on a mouse click on the combo box, not on a change of selection. Just opening the
    ''' list therefore raises the restart notice on lblRestartWarning and makes the label visible.
    ''' </summary>
    Private Sub cmbLanguage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbLanguage.MouseClick
        bLanguageChanged = True
        SettingsErrorProvider.SetIconAlignment(lblRestartWarning, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        SettingsErrorProvider.SetError(lblRestartWarning, "Wijzigingen worden pas van kracht nadat de applicatie opnieuw is gestart!")
        lblRestartWarning.Visible = True
    End Sub

    Private Sub txtExtractPath_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExtractPath.LostFocus
        ' An empty path is allowed. A path that does not exist, or is no valid path, is cleared and
        ' focus is returned so it can be re-entered.
        If Not Me.txtExtractPath.Text = "" Then
            If Not My.Computer.FileSystem.DirectoryExists(Me.txtExtractPath.Text) Then
                MsgBox("The path you entered: " & Me.txtExtractPath.Text & " could not be found, please try again!", MsgBoxStyle.Critical, "Invalid path")
                Me.txtExtractPath.Clear()
                Me.txtExtractPath.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The test uses the values currently typed in, not the stored settings, so a connection can be
    ''' checked before saving.
    ''' </summary>
    Private Sub btnTestConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestConnection.Click
        Me.lblConnectionTest.BackColor = Drawing.Color.Transparent
        Me.lblConnectionTest.ForeColor = Drawing.Color.Black
        Me.lblConnectionTest.Text = "Testing connection..."
        ' DoEvents lets the label repaint with the testing text before the connection attempt,
        ' which runs on the UI thread.
        System.Windows.Forms.Application.DoEvents()
        ' Port 110 is the standard plain POP3 port and is fixed here regardless of the server
        ' entered.
        Dim POP3Test As New POP3Connector.POP3Connector(Me.txtPOP3Server.Text, 110)
        ' The label turns green on success and red on failure. The colours are reset at the start
        ' of each test so the previous outcome does not linger.
        If POP3Test.Connect(Me.txtPOP3UserName.Text, Me.txtPOP3Password.Text, True) Then
            Me.lblConnectionTest.ForeColor = Drawing.Color.White
            Me.lblConnectionTest.BackColor = Drawing.Color.Green
            Me.lblConnectionTest.Text = "Connected succesfully..."
        Else
            Me.lblConnectionTest.ForeColor = Drawing.Color.White
            Me.lblConnectionTest.BackColor = Drawing.Color.Red
            Me.lblConnectionTest.Text = "Connection could not be made..."
        End If
    End Sub

    Private Sub chkMailChecker_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMailChecker.CheckedChanged
        ' The whole mail group follows the checkbox. This runs whenever the checkbox changes,
        ' including when GetSettings sets it from the stored value.
        Me.MailCheckerGroup.Enabled = Me.chkMailChecker.Checked
    End Sub
End Class
