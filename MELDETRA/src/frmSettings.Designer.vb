<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ExtractPathBrowseDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.SettingsErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkDeleteToTrashBin = New System.Windows.Forms.CheckBox()
        Me.cmbDelayShutdown = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkKeepNFO = New System.Windows.Forms.CheckBox()
        Me.chkShutdown = New System.Windows.Forms.CheckBox()
        Me.chkUpdates = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkDeleteRarFiles = New System.Windows.Forms.CheckBox()
        Me.btnBrowseExtractFolder = New System.Windows.Forms.Button()
        Me.txtExtractPath = New System.Windows.Forms.TextBox()
        Me.chkExtractInDifferentPath = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkFileWatchSubFolders = New System.Windows.Forms.CheckBox()
        Me.chkParsetSubfolders = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnBrowseFileWatchPath = New System.Windows.Forms.Button()
        Me.chkDeletePar2Files = New System.Windows.Forms.CheckBox()
        Me.txtFileWatchPath = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblRestartWarning = New System.Windows.Forms.Label()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tabNzbMail = New System.Windows.Forms.TabPage()
        Me.chkMailChecker = New System.Windows.Forms.CheckBox()
        Me.MailCheckerGroup = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtSMTPServer = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblConnectionTest = New System.Windows.Forms.Label()
        Me.txtPOP3Server = New System.Windows.Forms.TextBox()
        Me.cmbPOP3CheckInterval = New System.Windows.Forms.ComboBox()
        Me.txtPOP3UserName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnTestConnection = New System.Windows.Forms.Button()
        Me.txtPOP3Password = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkVerifyOnly = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.SettingsErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tabNzbMail.SuspendLayout()
        Me.MailCheckerGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 439)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 35)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 29)
        Me.OK_Button.TabIndex = 8
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 29)
        Me.Cancel_Button.TabIndex = 9
        Me.Cancel_Button.Text = "Cancel"
        '
        'SettingsErrorProvider
        '
        Me.SettingsErrorProvider.ContainerControl = Me
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.tabNzbMail)
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(429, 430)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(421, 401)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General settings"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkDeleteToTrashBin)
        Me.GroupBox5.Controls.Add(Me.cmbDelayShutdown)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.chkKeepNFO)
        Me.GroupBox5.Controls.Add(Me.chkShutdown)
        Me.GroupBox5.Controls.Add(Me.chkUpdates)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(408, 136)
        Me.GroupBox5.TabIndex = 7
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "General"
        '
        'chkDeleteToTrashBin
        '
        Me.chkDeleteToTrashBin.AutoSize = True
        Me.chkDeleteToTrashBin.Location = New System.Drawing.Point(7, 36)
        Me.chkDeleteToTrashBin.Name = "chkDeleteToTrashBin"
        Me.chkDeleteToTrashBin.Size = New System.Drawing.Size(376, 20)
        Me.chkDeleteToTrashBin.TabIndex = 8
        Me.chkDeleteToTrashBin.Text = "Move files to delete to Recyclebin (Overrides Par/Rar delete settings)"
        Me.chkDeleteToTrashBin.UseVisualStyleBackColor = True
        '
        'cmbDelayShutdown
        '
        Me.cmbDelayShutdown.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDelayShutdown.FormattingEnabled = True
        Me.cmbDelayShutdown.Items.AddRange(New Object() {"1 Min", "2 Min", "3 Min", "4 Min", "5 Min"})
        Me.cmbDelayShutdown.Location = New System.Drawing.Point(115, 74)
        Me.cmbDelayShutdown.Name = "cmbDelayShutdown"
        Me.cmbDelayShutdown.Size = New System.Drawing.Size(50, 24)
        Me.cmbDelayShutdown.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(23, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Shutdown delay:"
        '
        'chkKeepNFO
        '
        Me.chkKeepNFO.AutoSize = True
        Me.chkKeepNFO.Location = New System.Drawing.Point(7, 110)
        Me.chkKeepNFO.Name = "chkKeepNFO"
        Me.chkKeepNFO.Size = New System.Drawing.Size(141, 20)
        Me.chkKeepNFO.TabIndex = 5
        Me.chkKeepNFO.Text = "Do not delete NFO files"
        Me.chkKeepNFO.UseVisualStyleBackColor = True
        '
        'chkShutdown
        '
        Me.chkShutdown.AutoSize = True
        Me.chkShutdown.Location = New System.Drawing.Point(7, 54)
        Me.chkShutdown.Name = "chkShutdown"
        Me.chkShutdown.Size = New System.Drawing.Size(233, 20)
        Me.chkShutdown.TabIndex = 4
        Me.chkShutdown.Text = "Shutdown computer after que completion"
        Me.chkShutdown.UseVisualStyleBackColor = True
        '
        'chkUpdates
        '
        Me.chkUpdates.AutoSize = True
        Me.chkUpdates.Enabled = False
        Me.chkUpdates.Location = New System.Drawing.Point(7, 18)
        Me.chkUpdates.Name = "chkUpdates"
        Me.chkUpdates.Size = New System.Drawing.Size(212, 20)
        Me.chkUpdates.TabIndex = 2
        Me.chkUpdates.Text = "Check for MELDETRA updates automatically"
        Me.chkUpdates.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkDeleteRarFiles)
        Me.GroupBox2.Controls.Add(Me.btnBrowseExtractFolder)
        Me.GroupBox2.Controls.Add(Me.txtExtractPath)
        Me.GroupBox2.Controls.Add(Me.chkExtractInDifferentPath)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 292)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(408, 88)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Rar Settings"
        '
        'chkDeleteRarFiles
        '
        Me.chkDeleteRarFiles.AutoSize = True
        Me.chkDeleteRarFiles.Location = New System.Drawing.Point(7, 62)
        Me.chkDeleteRarFiles.Name = "chkDeleteRarFiles"
        Me.chkDeleteRarFiles.Size = New System.Drawing.Size(187, 20)
        Me.chkDeleteRarFiles.TabIndex = 9
        Me.chkDeleteRarFiles.Text = "Delete rar files after extraction"
        Me.chkDeleteRarFiles.UseVisualStyleBackColor = True
        '
        'btnBrowseExtractFolder
        '
        Me.btnBrowseExtractFolder.BackColor = System.Drawing.Color.Transparent
        Me.btnBrowseExtractFolder.Enabled = False
        Me.btnBrowseExtractFolder.Location = New System.Drawing.Point(367, 39)
        Me.btnBrowseExtractFolder.Name = "btnBrowseExtractFolder"
        Me.btnBrowseExtractFolder.Size = New System.Drawing.Size(28, 20)
        Me.btnBrowseExtractFolder.TabIndex = 8
        Me.btnBrowseExtractFolder.Text = "..."
        Me.btnBrowseExtractFolder.UseVisualStyleBackColor = False
        '
        'txtExtractPath
        '
        Me.txtExtractPath.Enabled = False
        Me.txtExtractPath.Location = New System.Drawing.Point(24, 39)
        Me.txtExtractPath.Name = "txtExtractPath"
        Me.txtExtractPath.Size = New System.Drawing.Size(337, 20)
        Me.txtExtractPath.TabIndex = 7
        '
        'chkExtractInDifferentPath
        '
        Me.chkExtractInDifferentPath.AutoSize = True
        Me.chkExtractInDifferentPath.Location = New System.Drawing.Point(6, 19)
        Me.chkExtractInDifferentPath.Name = "chkExtractInDifferentPath"
        Me.chkExtractInDifferentPath.Size = New System.Drawing.Size(201, 20)
        Me.chkExtractInDifferentPath.TabIndex = 6
        Me.chkExtractInDifferentPath.Text = "Extract files to the following folder"
        Me.chkExtractInDifferentPath.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkFileWatchSubFolders)
        Me.GroupBox1.Controls.Add(Me.chkParsetSubfolders)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnBrowseFileWatchPath)
        Me.GroupBox1.Controls.Add(Me.chkDeletePar2Files)
        Me.GroupBox1.Controls.Add(Me.txtFileWatchPath)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 148)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(408, 138)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Par2 Settings"
        '
        'chkFileWatchSubFolders
        '
        Me.chkFileWatchSubFolders.AutoSize = True
        Me.chkFileWatchSubFolders.Checked = True
        Me.chkFileWatchSubFolders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFileWatchSubFolders.Location = New System.Drawing.Point(24, 105)
        Me.chkFileWatchSubFolders.Name = "chkFileWatchSubFolders"
        Me.chkFileWatchSubFolders.Size = New System.Drawing.Size(134, 20)
        Me.chkFileWatchSubFolders.TabIndex = 5
        Me.chkFileWatchSubFolders.Text = "Also watch subfolders"
        Me.chkFileWatchSubFolders.UseVisualStyleBackColor = True
        '
        'chkParsetSubfolders
        '
        Me.chkParsetSubfolders.AutoSize = True
        Me.chkParsetSubfolders.Location = New System.Drawing.Point(6, 37)
        Me.chkParsetSubfolders.Name = "chkParsetSubfolders"
        Me.chkParsetSubfolders.Size = New System.Drawing.Size(174, 20)
        Me.chkParsetSubfolders.TabIndex = 2
        Me.chkParsetSubfolders.Text = "Search subfolders for parsets"
        Me.chkParsetSubfolders.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Tag = "SETTINGS_LABEL_FILEWATCH"
        Me.Label1.Text = "Par watch path"
        '
        'btnBrowseFileWatchPath
        '
        Me.btnBrowseFileWatchPath.Location = New System.Drawing.Point(368, 85)
        Me.btnBrowseFileWatchPath.Name = "btnBrowseFileWatchPath"
        Me.btnBrowseFileWatchPath.Size = New System.Drawing.Size(28, 20)
        Me.btnBrowseFileWatchPath.TabIndex = 4
        Me.btnBrowseFileWatchPath.Text = "..."
        Me.btnBrowseFileWatchPath.UseVisualStyleBackColor = True
        '
        'chkDeletePar2Files
        '
        Me.chkDeletePar2Files.AutoSize = True
        Me.chkDeletePar2Files.Location = New System.Drawing.Point(6, 19)
        Me.chkDeletePar2Files.Name = "chkDeletePar2Files"
        Me.chkDeletePar2Files.Size = New System.Drawing.Size(171, 20)
        Me.chkDeletePar2Files.TabIndex = 1
        Me.chkDeletePar2Files.Text = "Delete Par2 files after repair"
        Me.chkDeletePar2Files.UseVisualStyleBackColor = True
        '
        'txtFileWatchPath
        '
        Me.txtFileWatchPath.Location = New System.Drawing.Point(24, 84)
        Me.txtFileWatchPath.Name = "txtFileWatchPath"
        Me.txtFileWatchPath.Size = New System.Drawing.Size(337, 20)
        Me.txtFileWatchPath.TabIndex = 3
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(421, 401)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Language"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblRestartWarning)
        Me.GroupBox4.Controls.Add(Me.cmbLanguage)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Enabled = False
        Me.GroupBox4.Location = New System.Drawing.Point(8, 11)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(404, 92)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Language (Not implemented yet)"
        '
        'lblRestartWarning
        '
        Me.lblRestartWarning.AutoSize = True
        Me.lblRestartWarning.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRestartWarning.ForeColor = System.Drawing.Color.Red
        Me.lblRestartWarning.Location = New System.Drawing.Point(16, 66)
        Me.lblRestartWarning.Name = "lblRestartWarning"
        Me.lblRestartWarning.Size = New System.Drawing.Size(354, 16)
        Me.lblRestartWarning.TabIndex = 1
        Me.lblRestartWarning.Text = "Let op! voor deze wijziging moet de applicatie opnieuw starten!"
        Me.lblRestartWarning.Visible = False
        '
        'cmbLanguage
        '
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.Enabled = False
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Items.AddRange(New Object() {"Nederlands (NL)", "English (EN)"})
        Me.cmbLanguage.Location = New System.Drawing.Point(19, 36)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(364, 24)
        Me.cmbLanguage.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Select language:"
        '
        'tabNzbMail
        '
        Me.tabNzbMail.Controls.Add(Me.chkMailChecker)
        Me.tabNzbMail.Controls.Add(Me.MailCheckerGroup)
        Me.tabNzbMail.Controls.Add(Me.Label4)
        Me.tabNzbMail.Location = New System.Drawing.Point(4, 25)
        Me.tabNzbMail.Name = "tabNzbMail"
        Me.tabNzbMail.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNzbMail.Size = New System.Drawing.Size(421, 401)
        Me.tabNzbMail.TabIndex = 2
        Me.tabNzbMail.Text = "NZB Mail settings"
        Me.tabNzbMail.UseVisualStyleBackColor = True
        '
        'chkMailChecker
        '
        Me.chkMailChecker.AutoSize = True
        Me.chkMailChecker.Location = New System.Drawing.Point(16, 344)
        Me.chkMailChecker.Name = "chkMailChecker"
        Me.chkMailChecker.Size = New System.Drawing.Size(193, 20)
        Me.chkMailChecker.TabIndex = 7
        Me.chkMailChecker.Text = "Enable MELDETRA mail checker function"
        Me.chkMailChecker.UseVisualStyleBackColor = True
        '
        'MailCheckerGroup
        '
        Me.MailCheckerGroup.Controls.Add(Me.Label9)
        Me.MailCheckerGroup.Controls.Add(Me.txtSMTPServer)
        Me.MailCheckerGroup.Controls.Add(Me.Label5)
        Me.MailCheckerGroup.Controls.Add(Me.Label8)
        Me.MailCheckerGroup.Controls.Add(Me.lblConnectionTest)
        Me.MailCheckerGroup.Controls.Add(Me.txtPOP3Server)
        Me.MailCheckerGroup.Controls.Add(Me.cmbPOP3CheckInterval)
        Me.MailCheckerGroup.Controls.Add(Me.txtPOP3UserName)
        Me.MailCheckerGroup.Controls.Add(Me.Label6)
        Me.MailCheckerGroup.Controls.Add(Me.btnTestConnection)
        Me.MailCheckerGroup.Controls.Add(Me.txtPOP3Password)
        Me.MailCheckerGroup.Controls.Add(Me.Label7)
        Me.MailCheckerGroup.Enabled = False
        Me.MailCheckerGroup.Location = New System.Drawing.Point(8, 51)
        Me.MailCheckerGroup.Name = "MailCheckerGroup"
        Me.MailCheckerGroup.Size = New System.Drawing.Size(405, 287)
        Me.MailCheckerGroup.TabIndex = 11
        Me.MailCheckerGroup.TabStop = False
        Me.MailCheckerGroup.Text = "Mail settings"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 73)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(109, 16)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "SMTP Server adress:"
        '
        'txtSMTPServer
        '
        Me.txtSMTPServer.Location = New System.Drawing.Point(19, 92)
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.Size = New System.Drawing.Size(370, 20)
        Me.txtSMTPServer.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "POP3 Server adress:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 207)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 16)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Mail Check interval:"
        '
        'lblConnectionTest
        '
        Me.lblConnectionTest.AutoSize = True
        Me.lblConnectionTest.ForeColor = System.Drawing.Color.Green
        Me.lblConnectionTest.Location = New System.Drawing.Point(163, 262)
        Me.lblConnectionTest.Name = "lblConnectionTest"
        Me.lblConnectionTest.Size = New System.Drawing.Size(0, 16)
        Me.lblConnectionTest.TabIndex = 8
        '
        'txtPOP3Server
        '
        Me.txtPOP3Server.Location = New System.Drawing.Point(19, 44)
        Me.txtPOP3Server.Name = "txtPOP3Server"
        Me.txtPOP3Server.Size = New System.Drawing.Size(370, 20)
        Me.txtPOP3Server.TabIndex = 1
        '
        'cmbPOP3CheckInterval
        '
        Me.cmbPOP3CheckInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPOP3CheckInterval.FormattingEnabled = True
        Me.cmbPOP3CheckInterval.Items.AddRange(New Object() {"5 Minutes", "10 Minutes", "15 Minutes", "20 Minutes", "25 Minutes", "30 Minutes", "35 Minutes", "40 Minutes", "45 Minutes", "50 Minutes", "55 Minutes", "1 Hour", "2 Hour", "3 Hour", "4 Hour", "5 Hour"})
        Me.cmbPOP3CheckInterval.Location = New System.Drawing.Point(19, 226)
        Me.cmbPOP3CheckInterval.Name = "cmbPOP3CheckInterval"
        Me.cmbPOP3CheckInterval.Size = New System.Drawing.Size(370, 24)
        Me.cmbPOP3CheckInterval.TabIndex = 5
        '
        'txtPOP3UserName
        '
        Me.txtPOP3UserName.Location = New System.Drawing.Point(19, 138)
        Me.txtPOP3UserName.Name = "txtPOP3UserName"
        Me.txtPOP3UserName.Size = New System.Drawing.Size(370, 20)
        Me.txtPOP3UserName.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 119)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Username:"
        '
        'btnTestConnection
        '
        Me.btnTestConnection.Location = New System.Drawing.Point(19, 259)
        Me.btnTestConnection.Name = "btnTestConnection"
        Me.btnTestConnection.Size = New System.Drawing.Size(138, 22)
        Me.btnTestConnection.TabIndex = 6
        Me.btnTestConnection.Text = "Test connection..."
        Me.btnTestConnection.UseVisualStyleBackColor = True
        '
        'txtPOP3Password
        '
        Me.txtPOP3Password.Location = New System.Drawing.Point(19, 180)
        Me.txtPOP3Password.Name = "txtPOP3Password"
        Me.txtPOP3Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPOP3Password.Size = New System.Drawing.Size(370, 20)
        Me.txtPOP3Password.TabIndex = 4
        Me.txtPOP3Password.UseSystemPasswordChar = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 161)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Password:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(409, 47)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "If you provide MELDETRA with the following data, MELDETRA can check an email account to see" & _
            " if it contains any mails containing an .nzb file. "
        '
        'chkVerifyOnly
        '
        Me.chkVerifyOnly.AutoSize = True
        Me.chkVerifyOnly.Location = New System.Drawing.Point(250, 480)
        Me.chkVerifyOnly.Name = "chkVerifyOnly"
        Me.chkVerifyOnly.Size = New System.Drawing.Size(178, 20)
        Me.chkVerifyOnly.TabIndex = 0
        Me.chkVerifyOnly.Text = "Only verify files, do not repair"
        Me.chkVerifyOnly.UseVisualStyleBackColor = True
        Me.chkVerifyOnly.Visible = False
        '
        'frmSettings
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 489)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.chkVerifyOnly)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings panel"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.SettingsErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.tabNzbMail.ResumeLayout(False)
        Me.tabNzbMail.PerformLayout()
        Me.MailCheckerGroup.ResumeLayout(False)
        Me.MailCheckerGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ExtractPathBrowseDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SettingsErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowseExtractFolder As System.Windows.Forms.Button
    Friend WithEvents txtExtractPath As System.Windows.Forms.TextBox
    Friend WithEvents chkExtractInDifferentPath As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkVerifyOnly As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents chkDeleteRarFiles As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeletePar2Files As System.Windows.Forms.CheckBox
    Friend WithEvents lblRestartWarning As System.Windows.Forms.Label
    Friend WithEvents chkParsetSubfolders As System.Windows.Forms.CheckBox
    Friend WithEvents chkFileWatchSubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBrowseFileWatchPath As System.Windows.Forms.Button
    Friend WithEvents txtFileWatchPath As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents chkShutdown As System.Windows.Forms.CheckBox
    Friend WithEvents chkKeepNFO As System.Windows.Forms.CheckBox
    Friend WithEvents cmbDelayShutdown As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkDeleteToTrashBin As System.Windows.Forms.CheckBox
    Friend WithEvents tabNzbMail As System.Windows.Forms.TabPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPOP3Password As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPOP3UserName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPOP3Server As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblConnectionTest As System.Windows.Forms.Label
    Friend WithEvents btnTestConnection As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbPOP3CheckInterval As System.Windows.Forms.ComboBox
    Friend WithEvents MailCheckerGroup As System.Windows.Forms.GroupBox
    Friend WithEvents chkMailChecker As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSMTPServer As System.Windows.Forms.TextBox
End Class
