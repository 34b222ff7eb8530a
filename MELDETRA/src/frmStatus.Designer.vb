<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatus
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatus))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureAnimate = New System.Windows.Forms.PictureBox()
        Me.lblStatusTitle = New System.Windows.Forms.Label()
        Me.ProgressBarStatus = New System.Windows.Forms.ProgressBar()
        Me.tmrAnimate = New System.Windows.Forms.Timer(Me.components)
        Me.ImageListAnimate = New System.Windows.Forms.ImageList(Me.components)
        Me.lblStatusSubTitle = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureAnimate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblStatusSubTitle)
        Me.GroupBox1.Controls.Add(Me.PictureAnimate)
        Me.GroupBox1.Controls.Add(Me.lblStatusTitle)
        Me.GroupBox1.Controls.Add(Me.ProgressBarStatus)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(435, 76)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'PictureAnimate
        '
        Me.PictureAnimate.Image = CType(resources.GetObject("PictureAnimate.Image"), System.Drawing.Image)
        Me.PictureAnimate.Location = New System.Drawing.Point(8, 13)
        Me.PictureAnimate.Name = "PictureAnimate"
        Me.PictureAnimate.Size = New System.Drawing.Size(32, 32)
        Me.PictureAnimate.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureAnimate.TabIndex = 3
        Me.PictureAnimate.TabStop = False
        '
        'lblStatusTitle
        '
        Me.lblStatusTitle.AutoSize = True
        Me.lblStatusTitle.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusTitle.Location = New System.Drawing.Point(46, 13)
        Me.lblStatusTitle.Name = "lblStatusTitle"
        Me.lblStatusTitle.Size = New System.Drawing.Size(84, 18)
        Me.lblStatusTitle.TabIndex = 2
        Me.lblStatusTitle.Text = "lblStatusTitle"
        '
        'ProgressBarStatus
        '
        Me.ProgressBarStatus.Location = New System.Drawing.Point(8, 49)
        Me.ProgressBarStatus.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ProgressBarStatus.Name = "ProgressBarStatus"
        Me.ProgressBarStatus.Size = New System.Drawing.Size(418, 13)
        Me.ProgressBarStatus.TabIndex = 1
        '
        'tmrAnimate
        '
        Me.tmrAnimate.Interval = 300
        '
        'ImageListAnimate
        '
        Me.ImageListAnimate.ImageStream = CType(resources.GetObject("ImageListAnimate.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListAnimate.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListAnimate.Images.SetKeyName(0, "AniAdd")
        Me.ImageListAnimate.Images.SetKeyName(1, "Ani1")
        Me.ImageListAnimate.Images.SetKeyName(2, "Ani2")
        Me.ImageListAnimate.Images.SetKeyName(3, "Ani3")
        '
        'lblStatusSubTitle
        '
        Me.lblStatusSubTitle.AutoSize = True
        Me.lblStatusSubTitle.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusSubTitle.Location = New System.Drawing.Point(46, 29)
        Me.lblStatusSubTitle.Name = "lblStatusSubTitle"
        Me.lblStatusSubTitle.Size = New System.Drawing.Size(89, 16)
        Me.lblStatusSubTitle.TabIndex = 4
        Me.lblStatusSubTitle.Text = "lblStatusSubTitle"
        '
        'frmStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(446, 90)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStatus"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Status"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureAnimate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureAnimate As System.Windows.Forms.PictureBox
    Friend WithEvents lblStatusTitle As System.Windows.Forms.Label
    Friend WithEvents ProgressBarStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents tmrAnimate As System.Windows.Forms.Timer
    Friend WithEvents ImageListAnimate As System.Windows.Forms.ImageList
    Friend WithEvents lblStatusSubTitle As System.Windows.Forms.Label
End Class
