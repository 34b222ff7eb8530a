<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShutdown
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShutdown))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkDoNotPromptAgain = New System.Windows.Forms.CheckBox()
        Me.btnShutdown = New System.Windows.Forms.Button()
        Me.btnCancelShutdown = New System.Windows.Forms.Button()
        Me.tmrShutdownTimer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(7, 10)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(74, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(344, 44)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "The computer is set to shutdown after the que is complete. Do you really want the " & _
            "shudown to continue?"
        '
        'chkDoNotPromptAgain
        '
        Me.chkDoNotPromptAgain.AutoSize = True
        Me.chkDoNotPromptAgain.Location = New System.Drawing.Point(77, 54)
        Me.chkDoNotPromptAgain.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkDoNotPromptAgain.Name = "chkDoNotPromptAgain"
        Me.chkDoNotPromptAgain.Size = New System.Drawing.Size(118, 20)
        Me.chkDoNotPromptAgain.TabIndex = 2
        Me.chkDoNotPromptAgain.Text = "Do not show again"
        Me.chkDoNotPromptAgain.UseVisualStyleBackColor = True
        '
        'btnShutdown
        '
        Me.btnShutdown.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnShutdown.Location = New System.Drawing.Point(192, 51)
        Me.btnShutdown.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnShutdown.Name = "btnShutdown"
        Me.btnShutdown.Size = New System.Drawing.Size(128, 25)
        Me.btnShutdown.TabIndex = 3
        Me.btnShutdown.Text = "Shutdown"
        Me.btnShutdown.UseVisualStyleBackColor = True
        '
        'btnCancelShutdown
        '
        Me.btnCancelShutdown.Location = New System.Drawing.Point(326, 51)
        Me.btnCancelShutdown.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancelShutdown.Name = "btnCancelShutdown"
        Me.btnCancelShutdown.Size = New System.Drawing.Size(107, 25)
        Me.btnCancelShutdown.TabIndex = 4
        Me.btnCancelShutdown.Text = "Cancel Shutdown"
        Me.btnCancelShutdown.UseVisualStyleBackColor = True
        '
        'tmrShutdownTimer
        '
        Me.tmrShutdownTimer.Interval = 1000
        '
        'frmShutdown
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(443, 86)
        Me.Controls.Add(Me.btnCancelShutdown)
        Me.Controls.Add(Me.btnShutdown)
        Me.Controls.Add(Me.chkDoNotPromptAgain)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmShutdown"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Shutdown sequence started..."
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkDoNotPromptAgain As System.Windows.Forms.CheckBox
    Friend WithEvents btnShutdown As System.Windows.Forms.Button
    Friend WithEvents btnCancelShutdown As System.Windows.Forms.Button
    Friend WithEvents tmrShutdownTimer As System.Windows.Forms.Timer
End Class
