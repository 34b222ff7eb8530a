<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNzbEmail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNzbEmail))
        Me.lsvMessages = New System.Windows.Forms.ListView()
        Me.ColumnOnderwerp = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnPoster = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnPostDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colImages = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lsvAttachements = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lsvMessages
        '
        Me.lsvMessages.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lsvMessages.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnOnderwerp, Me.ColumnName, Me.ColumnPoster, Me.ColumnPostDate})
        Me.lsvMessages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvMessages.GridLines = True
        Me.lsvMessages.Location = New System.Drawing.Point(3, 4)
        Me.lsvMessages.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lsvMessages.Name = "lsvMessages"
        Me.lsvMessages.Size = New System.Drawing.Size(835, 306)
        Me.lsvMessages.SmallImageList = Me.colImages
        Me.lsvMessages.TabIndex = 8
        Me.lsvMessages.UseCompatibleStateImageBehavior = False
        Me.lsvMessages.View = System.Windows.Forms.View.Details
        '
        'ColumnOnderwerp
        '
        Me.ColumnOnderwerp.Text = "Message ID"
        Me.ColumnOnderwerp.Width = 72
        '
        'ColumnName
        '
        Me.ColumnName.Text = "MELDETRA Action"
        Me.ColumnName.Width = 83
        '
        'ColumnPoster
        '
        Me.ColumnPoster.Text = "From"
        Me.ColumnPoster.Width = 342
        '
        'ColumnPostDate
        '
        Me.ColumnPostDate.Text = "Mail Size"
        '
        'colImages
        '
        Me.colImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.colImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.colImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lsvAttachements, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lsvMessages, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 314.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(841, 468)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'lsvAttachements
        '
        Me.lsvAttachements.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lsvAttachements.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lsvAttachements.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvAttachements.GridLines = True
        Me.lsvAttachements.Location = New System.Drawing.Point(3, 318)
        Me.lsvAttachements.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lsvAttachements.Name = "lsvAttachements"
        Me.lsvAttachements.Size = New System.Drawing.Size(835, 146)
        Me.lsvAttachements.SmallImageList = Me.colImages
        Me.lsvAttachements.TabIndex = 9
        Me.lsvAttachements.UseCompatibleStateImageBehavior = False
        Me.lsvAttachements.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Onderwerp"
        Me.ColumnHeader1.Width = 418
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Name"
        Me.ColumnHeader2.Width = 111
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Poster"
        Me.ColumnHeader3.Width = 122
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Post Date"
        Me.ColumnHeader4.Width = 88
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "NZB File Count"
        Me.ColumnHeader5.Width = 90
        '
        'frmNzbEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(841, 468)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmNzbEmail"
        Me.Text = "MELDETRA Automatic NZB by Mail"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lsvMessages As System.Windows.Forms.ListView
    Friend WithEvents ColumnOnderwerp As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnPoster As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnPostDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents colImages As System.Windows.Forms.ImageList
    Friend WithEvents lsvAttachements As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
End Class
