<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Było Form overrides dispose, aby wyczyścić listę składników.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wymagane przez Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'UWAGA: następująca procedura jest wymagana przez Windows Form Designer
    'Możesz to zmodyfikować w programie Windows Form Designer. 
    'Nie należy tego modyfikować w programie Code Editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.imgListListView = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.BestandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MapKiezenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AfsluitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InstellingenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AlgemeenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GotoTheMELDETRASiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DonateToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.tmrActivateGoButton = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripDiskSpace = New System.Windows.Forms.ToolStripStatusLabel
        Me.StripMailCheckStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.SetName = New System.Windows.Forms.ColumnHeader
        Me.Status = New System.Windows.Forms.ColumnHeader
        Me.FileName = New System.Windows.Forms.ColumnHeader
        Me.btnGo = New System.Windows.Forms.Button
        Me.lblDamaged = New System.Windows.Forms.Label
        Me.GroupBoxSetInfo = New System.Windows.Forms.GroupBox
        Me.txtStatusText = New System.Windows.Forms.TextBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.lblBlocksNeeded = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblBlocksFound = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblTotalBlocks = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ProgressBarTotal = New System.Windows.Forms.ProgressBar
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.lblOk = New System.Windows.Forms.Label
        Me.lblMissing = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.RepairStatus = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ListViewPar2Files = New System.Windows.Forms.ListView
        Me.MissingBlocks = New System.Windows.Forms.ColumnHeader
        Me.Missing = New System.Windows.Forms.ColumnHeader
        Me.Damaged = New System.Windows.Forms.ColumnHeader
        Me.Good = New System.Windows.Forms.ColumnHeader
        Me.Total = New System.Windows.Forms.ColumnHeader
        Me.ContextMenuPar2ListView = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDeletePar2Set = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuManualyRepairSet = New System.Windows.Forms.ToolStripMenuItem
        Me.ListViewRarFiles = New System.Windows.Forms.ListView
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.tmrShowSplash = New System.Windows.Forms.Timer(Me.components)
        Me.FileSystemWatcher = New System.IO.FileSystemWatcher
        Me.btnAutoSense = New System.Windows.Forms.Button
        Me.ErrorProviderMain = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblErrorText = New System.Windows.Forms.Label
        Me.picActivity = New System.Windows.Forms.PictureBox
        Me.tmrActivity = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TrayIconMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NormalWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStartFileWatch = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrTray = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblFileWatchRunning = New System.Windows.Forms.Label
        Me.tmrFileWatch = New System.Windows.Forms.Timer(Me.components)
        Me.picActivityGrayed = New System.Windows.Forms.PictureBox
        Me.ContextMenuPriority = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PriorityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RealtimeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HighToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.NormalToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.IdleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrDiskSpace = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTipReceived = New System.Windows.Forms.ToolTip(Me.components)
        Me.picFileWatchInActive = New System.Windows.Forms.PictureBox
        Me.picFileWatchActive = New System.Windows.Forms.PictureBox
        Me.btnProcessManipulation = New System.Windows.Forms.Button
        Me.tmrKeepFileWatchAlive = New System.Windows.Forms.Timer(Me.components)
        Me.tmrMailChecker = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBoxSetInfo.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuPar2ListView.SuspendLayout()
        CType(Me.FileSystemWatcher, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProviderMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TrayIconMenu.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picActivityGrayed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuPriority.SuspendLayout()
        CType(Me.picFileWatchInActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFileWatchActive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imgListListView
        '
        Me.imgListListView.ImageStream = CType(resources.GetObject("imgListListView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListListView.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListListView.Images.SetKeyName(0, "Good-OLD")
        Me.imgListListView.Images.SetKeyName(1, "Bad-OLD")
        Me.imgListListView.Images.SetKeyName(2, "Busy-OLD")
        Me.imgListListView.Images.SetKeyName(3, "ReceivedFile")
        Me.imgListListView.Images.SetKeyName(4, "Rar")
        Me.imgListListView.Images.SetKeyName(5, "FileWatchInactive")
        Me.imgListListView.Images.SetKeyName(6, "FileWatchActive")
        Me.imgListListView.Images.SetKeyName(7, "ContinueProcess")
        Me.imgListListView.Images.SetKeyName(8, "ParAlert")
        Me.imgListListView.Images.SetKeyName(9, "ParOk")
        Me.imgListListView.Images.SetKeyName(10, "ParNok")
        Me.imgListListView.Images.SetKeyName(11, "Good")
        Me.imgListListView.Images.SetKeyName(12, "PauseProcess")
        Me.imgListListView.Images.SetKeyName(13, "TotalNOK")
        Me.imgListListView.Images.SetKeyName(14, "TotalOK")
        Me.imgListListView.Images.SetKeyName(15, "Bad")
        Me.imgListListView.Images.SetKeyName(16, "Busy")
        Me.imgListListView.Images.SetKeyName(17, "CLOCK-HIGHLIGHT")
        Me.imgListListView.Images.SetKeyName(18, "CLOCK")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BestandToolStripMenuItem, Me.InstellingenToolStripMenuItem, Me.HelpToolStripMenuItem, Me.DonateToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(818, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'BestandToolStripMenuItem
        '
        Me.BestandToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MapKiezenToolStripMenuItem, Me.AfsluitenToolStripMenuItem})
        Me.BestandToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BestandToolStripMenuItem.Name = "BestandToolStripMenuItem"
        Me.BestandToolStripMenuItem.Size = New System.Drawing.Size(38, 20)
        Me.BestandToolStripMenuItem.Tag = "HEADMENU_FILE"
        Me.BestandToolStripMenuItem.Text = "File"
        '
        'MapKiezenToolStripMenuItem
        '
        Me.MapKiezenToolStripMenuItem.Image = CType(resources.GetObject("MapKiezenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MapKiezenToolStripMenuItem.Name = "MapKiezenToolStripMenuItem"
        Me.MapKiezenToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.MapKiezenToolStripMenuItem.Tag = "SUBMENU_FILE_CHOOSEFOLDER"
        Me.MapKiezenToolStripMenuItem.Text = "Choose folder..."
        '
        'AfsluitenToolStripMenuItem
        '
        Me.AfsluitenToolStripMenuItem.Image = CType(resources.GetObject("AfsluitenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AfsluitenToolStripMenuItem.Name = "AfsluitenToolStripMenuItem"
        Me.AfsluitenToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.AfsluitenToolStripMenuItem.Tag = "SUBMENU_FILE_EXIT"
        Me.AfsluitenToolStripMenuItem.Text = "Exit"
        '
        'InstellingenToolStripMenuItem
        '
        Me.InstellingenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlgemeenToolStripMenuItem})
        Me.InstellingenToolStripMenuItem.Name = "InstellingenToolStripMenuItem"
        Me.InstellingenToolStripMenuItem.Size = New System.Drawing.Size(58, 20)
        Me.InstellingenToolStripMenuItem.Tag = "HEADMENU_SETTINGS"
        Me.InstellingenToolStripMenuItem.Text = "Settings"
        '
        'AlgemeenToolStripMenuItem
        '
        Me.AlgemeenToolStripMenuItem.Image = CType(resources.GetObject("AlgemeenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AlgemeenToolStripMenuItem.Name = "AlgemeenToolStripMenuItem"
        Me.AlgemeenToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.AlgemeenToolStripMenuItem.Tag = "SUBMENU_SETTINGS_GENERAL"
        Me.AlgemeenToolStripMenuItem.Text = "General..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InfoToolStripMenuItem, Me.CheckForUpdatesToolStripMenuItem, Me.GotoTheMELDETRASiteToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Tag = "HEADMENU_HELP"
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'InfoToolStripMenuItem
        '
        Me.InfoToolStripMenuItem.Image = CType(resources.GetObject("InfoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        Me.InfoToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.InfoToolStripMenuItem.Text = "About..."
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Image = CType(resources.GetObject("CheckForUpdatesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check for updates..."
        Me.CheckForUpdatesToolStripMenuItem.Visible = False
        '
        'GotoTheMELDETRASiteToolStripMenuItem
        '
        Me.GotoTheMELDETRASiteToolStripMenuItem.Image = CType(resources.GetObject("GotoTheMELDETRASiteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GotoTheMELDETRASiteToolStripMenuItem.Name = "GotoTheMELDETRASiteToolStripMenuItem"
        Me.GotoTheMELDETRASiteToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.GotoTheMELDETRASiteToolStripMenuItem.Text = "Goto the MELDETRA Site"
        '
        'DonateToolStripMenuItem1
        '
        Me.DonateToolStripMenuItem1.Image = CType(resources.GetObject("DonateToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.DonateToolStripMenuItem1.Name = "DonateToolStripMenuItem1"
        Me.DonateToolStripMenuItem1.Size = New System.Drawing.Size(70, 20)
        Me.DonateToolStripMenuItem1.Text = "Donate"
        '
        'tmrActivateGoButton
        '
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel, Me.ToolStripDiskSpace, Me.StripMailCheckStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 556)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(818, 25)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 17
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(93, 20)
        Me.ToolStripStatusLabel.Text = "Ready to start..."
        '
        'ToolStripDiskSpace
        '
        Me.ToolStripDiskSpace.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripDiskSpace.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.ToolStripDiskSpace.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripDiskSpace.Image = CType(resources.GetObject("ToolStripDiskSpace.Image"), System.Drawing.Image)
        Me.ToolStripDiskSpace.Margin = New System.Windows.Forms.Padding(0, 3, 3, 2)
        Me.ToolStripDiskSpace.Name = "ToolStripDiskSpace"
        Me.ToolStripDiskSpace.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.ToolStripDiskSpace.Size = New System.Drawing.Size(56, 20)
        Me.ToolStripDiskSpace.Text = "..."
        '
        'StripMailCheckStatus
        '
        Me.StripMailCheckStatus.Image = CType(resources.GetObject("StripMailCheckStatus.Image"), System.Drawing.Image)
        Me.StripMailCheckStatus.Name = "StripMailCheckStatus"
        Me.StripMailCheckStatus.Size = New System.Drawing.Size(36, 20)
        Me.StripMailCheckStatus.Text = "..."
        Me.StripMailCheckStatus.ToolTipText = "Click here to enable/disable the Mail Checker"
        '
        'SetName
        '
        Me.SetName.Text = "Parset Name"
        Me.SetName.Width = 213
        '
        'Status
        '
        Me.Status.Text = "Status"
        Me.Status.Width = 160
        '
        'FileName
        '
        Me.FileName.Text = "Filename"
        Me.FileName.Width = 0
        '
        'btnGo
        '
        Me.btnGo.Enabled = False
        Me.btnGo.Location = New System.Drawing.Point(17, 523)
        Me.btnGo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(90, 28)
        Me.btnGo.TabIndex = 29
        Me.btnGo.Text = "Start!"
        '
        'lblDamaged
        '
        Me.lblDamaged.AutoSize = True
        Me.lblDamaged.Location = New System.Drawing.Point(158, 21)
        Me.lblDamaged.Name = "lblDamaged"
        Me.lblDamaged.Size = New System.Drawing.Size(14, 16)
        Me.lblDamaged.TabIndex = 35
        Me.lblDamaged.Text = "0"
        '
        'GroupBoxSetInfo
        '
        Me.GroupBoxSetInfo.Controls.Add(Me.txtStatusText)
        Me.GroupBoxSetInfo.Controls.Add(Me.PictureBox4)
        Me.GroupBoxSetInfo.Controls.Add(Me.PictureBox3)
        Me.GroupBoxSetInfo.Controls.Add(Me.PictureBox2)
        Me.GroupBoxSetInfo.Controls.Add(Me.lblBlocksNeeded)
        Me.GroupBoxSetInfo.Controls.Add(Me.Label10)
        Me.GroupBoxSetInfo.Controls.Add(Me.lblBlocksFound)
        Me.GroupBoxSetInfo.Controls.Add(Me.Label8)
        Me.GroupBoxSetInfo.Controls.Add(Me.lblTotalBlocks)
        Me.GroupBoxSetInfo.Controls.Add(Me.Label5)
        Me.GroupBoxSetInfo.Controls.Add(Me.lblTotal)
        Me.GroupBoxSetInfo.Controls.Add(Me.Label6)
        Me.GroupBoxSetInfo.Controls.Add(Me.ProgressBarTotal)
        Me.GroupBoxSetInfo.Controls.Add(Me.ProgressBar)
        Me.GroupBoxSetInfo.Controls.Add(Me.lblOk)
        Me.GroupBoxSetInfo.Controls.Add(Me.lblMissing)
        Me.GroupBoxSetInfo.Controls.Add(Me.Label4)
        Me.GroupBoxSetInfo.Controls.Add(Me.Label3)
        Me.GroupBoxSetInfo.Controls.Add(Me.Label2)
        Me.GroupBoxSetInfo.Controls.Add(Me.Label1)
        Me.GroupBoxSetInfo.Controls.Add(Me.lblDamaged)
        Me.GroupBoxSetInfo.Location = New System.Drawing.Point(5, 420)
        Me.GroupBoxSetInfo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBoxSetInfo.Name = "GroupBoxSetInfo"
        Me.GroupBoxSetInfo.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBoxSetInfo.Size = New System.Drawing.Size(808, 100)
        Me.GroupBoxSetInfo.TabIndex = 36
        Me.GroupBoxSetInfo.TabStop = False
        '
        'txtStatusText
        '
        Me.txtStatusText.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtStatusText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStatusText.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtStatusText.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtStatusText.ForeColor = System.Drawing.Color.Navy
        Me.txtStatusText.Location = New System.Drawing.Point(56, 75)
        Me.txtStatusText.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtStatusText.Multiline = True
        Me.txtStatusText.Name = "txtStatusText"
        Me.txtStatusText.ReadOnly = True
        Me.txtStatusText.Size = New System.Drawing.Size(743, 20)
        Me.txtStatusText.TabIndex = 43
        Me.txtStatusText.WordWrap = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(86, 21)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 56
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(12, 21)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 55
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(185, 21)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 54
        Me.PictureBox2.TabStop = False
        '
        'lblBlocksNeeded
        '
        Me.lblBlocksNeeded.AutoSize = True
        Me.lblBlocksNeeded.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblBlocksNeeded.Location = New System.Drawing.Point(736, 21)
        Me.lblBlocksNeeded.Name = "lblBlocksNeeded"
        Me.lblBlocksNeeded.Size = New System.Drawing.Size(14, 16)
        Me.lblBlocksNeeded.TabIndex = 53
        Me.lblBlocksNeeded.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(657, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(82, 16)
        Me.Label10.TabIndex = 52
        Me.Label10.Text = "Blocks needed:"
        '
        'lblBlocksFound
        '
        Me.lblBlocksFound.AutoSize = True
        Me.lblBlocksFound.Location = New System.Drawing.Point(611, 21)
        Me.lblBlocksFound.Name = "lblBlocksFound"
        Me.lblBlocksFound.Size = New System.Drawing.Size(14, 16)
        Me.lblBlocksFound.TabIndex = 51
        Me.lblBlocksFound.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(540, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 16)
        Me.Label8.TabIndex = 50
        Me.Label8.Text = "Blocks found:"
        '
        'lblTotalBlocks
        '
        Me.lblTotalBlocks.AutoSize = True
        Me.lblTotalBlocks.Location = New System.Drawing.Point(484, 21)
        Me.lblTotalBlocks.Name = "lblTotalBlocks"
        Me.lblTotalBlocks.Size = New System.Drawing.Size(14, 16)
        Me.lblTotalBlocks.TabIndex = 49
        Me.lblTotalBlocks.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(416, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 16)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Total blocks:"
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(331, 21)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(14, 16)
        Me.lblTotal.TabIndex = 47
        Me.lblTotal.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(294, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 16)
        Me.Label6.TabIndex = 46
        Me.Label6.Text = "Total:"
        '
        'ProgressBarTotal
        '
        Me.ProgressBarTotal.Location = New System.Drawing.Point(12, 59)
        Me.ProgressBarTotal.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ProgressBarTotal.Name = "ProgressBarTotal"
        Me.ProgressBarTotal.Size = New System.Drawing.Size(778, 14)
        Me.ProgressBarTotal.TabIndex = 45
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(12, 39)
        Me.ProgressBar.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(778, 14)
        Me.ProgressBar.TabIndex = 44
        '
        'lblOk
        '
        Me.lblOk.AutoSize = True
        Me.lblOk.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.lblOk.Location = New System.Drawing.Point(61, 21)
        Me.lblOk.Name = "lblOk"
        Me.lblOk.Size = New System.Drawing.Size(14, 16)
        Me.lblOk.TabIndex = 42
        Me.lblOk.Text = "0"
        '
        'lblMissing
        '
        Me.lblMissing.AutoSize = True
        Me.lblMissing.Location = New System.Drawing.Point(252, 21)
        Me.lblMissing.Name = "lblMissing"
        Me.lblMissing.Size = New System.Drawing.Size(14, 16)
        Me.lblMissing.TabIndex = 41
        Me.lblMissing.Text = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(103, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 16)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "Damaged:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(204, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Missing:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "Good:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Status:"
        '
        'RepairStatus
        '
        Me.RepairStatus.Text = "Repair Status"
        Me.RepairStatus.Width = 100
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Par Set Naam"
        Me.ColumnHeader8.Width = 213
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Status"
        Me.ColumnHeader9.Width = 160
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Par2 Bestand"
        Me.ColumnHeader10.Width = 324
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Repair Status"
        Me.ColumnHeader11.Width = 100
        '
        'ListViewPar2Files
        '
        Me.ListViewPar2Files.CheckBoxes = True
        Me.ListViewPar2Files.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SetName, Me.Status, Me.FileName, Me.MissingBlocks, Me.Missing, Me.Damaged, Me.Good, Me.Total})
        Me.ListViewPar2Files.ContextMenuStrip = Me.ContextMenuPar2ListView
        Me.ListViewPar2Files.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ListViewPar2Files.FullRowSelect = True
        Me.ListViewPar2Files.GridLines = True
        Me.ListViewPar2Files.Location = New System.Drawing.Point(5, 82)
        Me.ListViewPar2Files.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListViewPar2Files.Name = "ListViewPar2Files"
        Me.ListViewPar2Files.Size = New System.Drawing.Size(402, 334)
        Me.ListViewPar2Files.SmallImageList = Me.imgListListView
        Me.ListViewPar2Files.TabIndex = 11
        Me.ListViewPar2Files.UseCompatibleStateImageBehavior = False
        Me.ListViewPar2Files.View = System.Windows.Forms.View.Details
        '
        'MissingBlocks
        '
        Me.MissingBlocks.Text = "MissingBlocks"
        Me.MissingBlocks.Width = 0
        '
        'Missing
        '
        Me.Missing.Text = "Missing"
        Me.Missing.Width = 0
        '
        'Damaged
        '
        Me.Damaged.Text = "Damaged"
        Me.Damaged.Width = 0
        '
        'Good
        '
        Me.Good.Text = "Good"
        Me.Good.Width = 0
        '
        'Total
        '
        Me.Total.Text = "Total"
        Me.Total.Width = 0
        '
        'ContextMenuPar2ListView
        '
        Me.ContextMenuPar2ListView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDeletePar2Set, Me.ClearListToolStripMenuItem, Me.mnuManualyRepairSet})
        Me.ContextMenuPar2ListView.Name = "ContextMenuPar2ListView"
        Me.ContextMenuPar2ListView.Size = New System.Drawing.Size(188, 70)
        '
        'mnuDeletePar2Set
        '
        Me.mnuDeletePar2Set.Image = CType(resources.GetObject("mnuDeletePar2Set.Image"), System.Drawing.Image)
        Me.mnuDeletePar2Set.Name = "mnuDeletePar2Set"
        Me.mnuDeletePar2Set.Size = New System.Drawing.Size(187, 22)
        Me.mnuDeletePar2Set.Text = "Delete set from list..."
        '
        'ClearListToolStripMenuItem
        '
        Me.ClearListToolStripMenuItem.Image = CType(resources.GetObject("ClearListToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClearListToolStripMenuItem.Name = "ClearListToolStripMenuItem"
        Me.ClearListToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ClearListToolStripMenuItem.Text = "Clear list"
        '
        'mnuManualyRepairSet
        '
        Me.mnuManualyRepairSet.Image = CType(resources.GetObject("mnuManualyRepairSet.Image"), System.Drawing.Image)
        Me.mnuManualyRepairSet.Name = "mnuManualyRepairSet"
        Me.mnuManualyRepairSet.Size = New System.Drawing.Size(187, 22)
        Me.mnuManualyRepairSet.Text = "Manualy repair set"
        '
        'ListViewRarFiles
        '
        Me.ListViewRarFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7})
        Me.ListViewRarFiles.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewRarFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewRarFiles.Location = New System.Drawing.Point(413, 82)
        Me.ListViewRarFiles.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListViewRarFiles.Name = "ListViewRarFiles"
        Me.ListViewRarFiles.Size = New System.Drawing.Size(400, 334)
        Me.ListViewRarFiles.SmallImageList = Me.imgListListView
        Me.ListViewRarFiles.TabIndex = 37
        Me.ListViewRarFiles.UseCompatibleStateImageBehavior = False
        Me.ListViewRarFiles.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = ""
        Me.ColumnHeader7.Width = 324
        '
        'tmrShowSplash
        '
        Me.tmrShowSplash.Interval = 2500
        '
        'FileSystemWatcher
        '
        Me.FileSystemWatcher.EnableRaisingEvents = True
        Me.FileSystemWatcher.Filter = "*.par2"
        Me.FileSystemWatcher.NotifyFilter = System.IO.NotifyFilters.FileName
        Me.FileSystemWatcher.SynchronizingObject = Me
        '
        'btnAutoSense
        '
        Me.btnAutoSense.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAutoSense.ImageKey = "FileWatchInactive"
        Me.btnAutoSense.ImageList = Me.imgListListView
        Me.btnAutoSense.Location = New System.Drawing.Point(111, 523)
        Me.btnAutoSense.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAutoSense.Name = "btnAutoSense"
        Me.btnAutoSense.Size = New System.Drawing.Size(118, 28)
        Me.btnAutoSense.TabIndex = 38
        Me.btnAutoSense.Text = "Start FileWatch"
        Me.btnAutoSense.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'ErrorProviderMain
        '
        Me.ErrorProviderMain.ContainerControl = Me
        '
        'lblErrorText
        '
        Me.lblErrorText.AutoSize = True
        Me.lblErrorText.BackColor = System.Drawing.Color.Red
        Me.lblErrorText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblErrorText.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrorText.ForeColor = System.Drawing.Color.White
        Me.lblErrorText.Location = New System.Drawing.Point(235, 531)
        Me.lblErrorText.Name = "lblErrorText"
        Me.lblErrorText.Size = New System.Drawing.Size(501, 14)
        Me.lblErrorText.TabIndex = 39
        Me.lblErrorText.Text = "WARNING! some settings are still empty. Please goto Settings -> General to correc" & _
            "t this."
        Me.lblErrorText.Visible = False
        '
        'picActivity
        '
        Me.picActivity.Image = CType(resources.GetObject("picActivity.Image"), System.Drawing.Image)
        Me.picActivity.Location = New System.Drawing.Point(763, 523)
        Me.picActivity.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.picActivity.Name = "picActivity"
        Me.picActivity.Size = New System.Drawing.Size(32, 32)
        Me.picActivity.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picActivity.TabIndex = 40
        Me.picActivity.TabStop = False
        Me.picActivity.Visible = False
        '
        'tmrActivity
        '
        '
        'NotifyIcon
        '
        Me.NotifyIcon.ContextMenuStrip = Me.TrayIconMenu
        Me.NotifyIcon.Icon = CType(resources.GetObject("NotifyIcon.Icon"), System.Drawing.Icon)
        Me.NotifyIcon.Text = "Usenet Automation Running..."
        Me.NotifyIcon.Visible = True
        '
        'TrayIconMenu
        '
        Me.TrayIconMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NormalWindowToolStripMenuItem, Me.mnuStartFileWatch, Me.ExitToolStripMenuItem})
        Me.TrayIconMenu.Name = "TrayIconMenu"
        Me.TrayIconMenu.Size = New System.Drawing.Size(160, 70)
        '
        'NormalWindowToolStripMenuItem
        '
        Me.NormalWindowToolStripMenuItem.Image = CType(resources.GetObject("NormalWindowToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NormalWindowToolStripMenuItem.Name = "NormalWindowToolStripMenuItem"
        Me.NormalWindowToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.NormalWindowToolStripMenuItem.Text = "Activate MELDETRA"
        '
        'mnuStartFileWatch
        '
        Me.mnuStartFileWatch.Image = CType(resources.GetObject("mnuStartFileWatch.Image"), System.Drawing.Image)
        Me.mnuStartFileWatch.Name = "mnuStartFileWatch"
        Me.mnuStartFileWatch.Size = New System.Drawing.Size(159, 22)
        Me.mnuStartFileWatch.Text = "Start FileWatch"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'tmrTray
        '
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 24)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(818, 62)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 41
        Me.PictureBox1.TabStop = False
        '
        'lblFileWatchRunning
        '
        Me.lblFileWatchRunning.AutoSize = True
        Me.lblFileWatchRunning.Location = New System.Drawing.Point(272, 530)
        Me.lblFileWatchRunning.Name = "lblFileWatchRunning"
        Me.lblFileWatchRunning.Size = New System.Drawing.Size(0, 16)
        Me.lblFileWatchRunning.TabIndex = 47
        Me.lblFileWatchRunning.Visible = False
        '
        'tmrFileWatch
        '
        Me.tmrFileWatch.Interval = 1000
        '
        'picActivityGrayed
        '
        Me.picActivityGrayed.Image = CType(resources.GetObject("picActivityGrayed.Image"), System.Drawing.Image)
        Me.picActivityGrayed.Location = New System.Drawing.Point(763, 523)
        Me.picActivityGrayed.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.picActivityGrayed.Name = "picActivityGrayed"
        Me.picActivityGrayed.Size = New System.Drawing.Size(32, 32)
        Me.picActivityGrayed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picActivityGrayed.TabIndex = 49
        Me.picActivityGrayed.TabStop = False
        '
        'ContextMenuPriority
        '
        Me.ContextMenuPriority.AllowDrop = True
        Me.ContextMenuPriority.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PriorityToolStripMenuItem})
        Me.ContextMenuPriority.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.ContextMenuPriority.Name = "ContextMenuPriority"
        Me.ContextMenuPriority.Size = New System.Drawing.Size(120, 26)
        '
        'PriorityToolStripMenuItem
        '
        Me.PriorityToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RealtimeToolStripMenuItem1, Me.HighToolStripMenuItem1, Me.NormalToolStripMenuItem1, Me.IdleToolStripMenuItem})
        Me.PriorityToolStripMenuItem.Image = CType(resources.GetObject("PriorityToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PriorityToolStripMenuItem.Name = "PriorityToolStripMenuItem"
        Me.PriorityToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.PriorityToolStripMenuItem.Text = "Priority"
        '
        'RealtimeToolStripMenuItem1
        '
        Me.RealtimeToolStripMenuItem1.Image = CType(resources.GetObject("RealtimeToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RealtimeToolStripMenuItem1.Name = "RealtimeToolStripMenuItem1"
        Me.RealtimeToolStripMenuItem1.Size = New System.Drawing.Size(126, 22)
        Me.RealtimeToolStripMenuItem1.Text = "Realtime"
        '
        'HighToolStripMenuItem1
        '
        Me.HighToolStripMenuItem1.Image = CType(resources.GetObject("HighToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.HighToolStripMenuItem1.Name = "HighToolStripMenuItem1"
        Me.HighToolStripMenuItem1.Size = New System.Drawing.Size(126, 22)
        Me.HighToolStripMenuItem1.Text = "High"
        '
        'NormalToolStripMenuItem1
        '
        Me.NormalToolStripMenuItem1.Image = CType(resources.GetObject("NormalToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.NormalToolStripMenuItem1.Name = "NormalToolStripMenuItem1"
        Me.NormalToolStripMenuItem1.Size = New System.Drawing.Size(126, 22)
        Me.NormalToolStripMenuItem1.Text = "Normal"
        '
        'IdleToolStripMenuItem
        '
        Me.IdleToolStripMenuItem.Image = CType(resources.GetObject("IdleToolStripMenuItem.Image"), System.Drawing.Image)
        Me.IdleToolStripMenuItem.Name = "IdleToolStripMenuItem"
        Me.IdleToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.IdleToolStripMenuItem.Text = "Idle"
        '
        'tmrDiskSpace
        '
        Me.tmrDiskSpace.Enabled = True
        Me.tmrDiskSpace.Interval = 500
        '
        'ToolTipReceived
        '
        Me.ToolTipReceived.IsBalloon = True
        Me.ToolTipReceived.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'picFileWatchInActive
        '
        Me.picFileWatchInActive.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.picFileWatchInActive.Image = CType(resources.GetObject("picFileWatchInActive.Image"), System.Drawing.Image)
        Me.picFileWatchInActive.Location = New System.Drawing.Point(797, 530)
        Me.picFileWatchInActive.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.picFileWatchInActive.Name = "picFileWatchInActive"
        Me.picFileWatchInActive.Size = New System.Drawing.Size(16, 16)
        Me.picFileWatchInActive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picFileWatchInActive.TabIndex = 50
        Me.picFileWatchInActive.TabStop = False
        Me.ToolTipReceived.SetToolTip(Me.picFileWatchInActive, "FileWatch is NOT active!")
        Me.picFileWatchInActive.Visible = False
        '
        'picFileWatchActive
        '
        Me.picFileWatchActive.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.picFileWatchActive.Image = CType(resources.GetObject("picFileWatchActive.Image"), System.Drawing.Image)
        Me.picFileWatchActive.Location = New System.Drawing.Point(797, 530)
        Me.picFileWatchActive.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.picFileWatchActive.Name = "picFileWatchActive"
        Me.picFileWatchActive.Size = New System.Drawing.Size(16, 16)
        Me.picFileWatchActive.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picFileWatchActive.TabIndex = 51
        Me.picFileWatchActive.TabStop = False
        Me.ToolTipReceived.SetToolTip(Me.picFileWatchActive, "FileWatch is active!")
        Me.picFileWatchActive.Visible = False
        '
        'btnProcessManipulation
        '
        Me.btnProcessManipulation.ImageList = Me.imgListListView
        Me.btnProcessManipulation.Location = New System.Drawing.Point(235, 523)
        Me.btnProcessManipulation.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnProcessManipulation.Name = "btnProcessManipulation"
        Me.btnProcessManipulation.Size = New System.Drawing.Size(31, 28)
        Me.btnProcessManipulation.TabIndex = 52
        Me.btnProcessManipulation.Tag = "NORMAL"
        Me.ToolTipReceived.SetToolTip(Me.btnProcessManipulation, "Pause current job...")
        Me.btnProcessManipulation.UseVisualStyleBackColor = True
        Me.btnProcessManipulation.Visible = False
        '
        'tmrKeepFileWatchAlive
        '
        Me.tmrKeepFileWatchAlive.Interval = 2000
        '
        'tmrMailChecker
        '
        Me.tmrMailChecker.Interval = 1000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(818, 581)
        Me.Controls.Add(Me.picFileWatchActive)
        Me.Controls.Add(Me.picFileWatchInActive)
        Me.Controls.Add(Me.lblFileWatchRunning)
        Me.Controls.Add(Me.GroupBoxSetInfo)
        Me.Controls.Add(Me.picActivity)
        Me.Controls.Add(Me.ListViewRarFiles)
        Me.Controls.Add(Me.btnProcessManipulation)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnAutoSense)
        Me.Controls.Add(Me.btnGo)
        Me.Controls.Add(Me.ListViewPar2Files)
        Me.Controls.Add(Me.lblErrorText)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.picActivityGrayed)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "UseNet Automation"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBoxSetInfo.ResumeLayout(False)
        Me.GroupBoxSetInfo.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuPar2ListView.ResumeLayout(False)
        CType(Me.FileSystemWatcher, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProviderMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picActivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TrayIconMenu.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picActivityGrayed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuPriority.ResumeLayout(False)
        CType(Me.picFileWatchInActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFileWatchActive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents BestandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MapKiezenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AfsluitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents imgListListView As System.Windows.Forms.ImageList
    Friend WithEvents tmrActivateGoButton As System.Windows.Forms.Timer
    Friend WithEvents InstellingenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlgemeenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ListViewPar2Files As System.Windows.Forms.ListView
    Friend WithEvents SetName As System.Windows.Forms.ColumnHeader
    Friend WithEvents Status As System.Windows.Forms.ColumnHeader
    Friend WithEvents FileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnGo As System.Windows.Forms.Button
    Friend WithEvents lblDamaged As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSetInfo As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBarTotal As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblOk As System.Windows.Forms.Label
    Friend WithEvents lblMissing As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RepairStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListViewParFiles As System.Windows.Forms.ListView
    Friend WithEvents ListViewRarFiles As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtStatusText As System.Windows.Forms.TextBox
    Friend WithEvents tmrShowSplash As System.Windows.Forms.Timer
    Friend WithEvents FileSystemWatcher As System.IO.FileSystemWatcher
    Friend WithEvents btnAutoSense As System.Windows.Forms.Button
    Friend WithEvents ErrorProviderMain As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblErrorText As System.Windows.Forms.Label
    Friend WithEvents ContextMenuPar2ListView As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDeletePar2Set As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picActivity As System.Windows.Forms.PictureBox
    Friend WithEvents tmrActivity As System.Windows.Forms.Timer
    Friend WithEvents mnuManualyRepairSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents tmrTray As System.Windows.Forms.Timer
    Friend WithEvents Missing As System.Windows.Forms.ColumnHeader
    Friend WithEvents Damaged As System.Windows.Forms.ColumnHeader
    Friend WithEvents Good As System.Windows.Forms.ColumnHeader
    Friend WithEvents MissingBlocks As System.Windows.Forms.ColumnHeader
    Friend WithEvents Total As System.Windows.Forms.ColumnHeader
    Friend WithEvents DonateToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblBlocksNeeded As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblBlocksFound As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblTotalBlocks As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents ClearListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFileWatchRunning As System.Windows.Forms.Label
    Friend WithEvents tmrFileWatch As System.Windows.Forms.Timer
    Friend WithEvents picActivityGrayed As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripDiskSpace As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ContextMenuPriority As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PriorityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RealtimeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HighToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NormalToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IdleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrDiskSpace As System.Windows.Forms.Timer
    Friend WithEvents ToolTipReceived As System.Windows.Forms.ToolTip
    Friend WithEvents picFileWatchActive As System.Windows.Forms.PictureBox
    Friend WithEvents picFileWatchInActive As System.Windows.Forms.PictureBox
    Friend WithEvents TrayIconMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NormalWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStartFileWatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrKeepFileWatchAlive As System.Windows.Forms.Timer
    Friend WithEvents btnProcessManipulation As System.Windows.Forms.Button
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrMailChecker As System.Windows.Forms.Timer
    Friend WithEvents StripMailCheckStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GotoTheMELDETRASiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
