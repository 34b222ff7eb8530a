''' <summary>
''' Shows a status window with a title, a subtitle and a progress bar, which callers fill in through
''' SetStatus. A timer cycles an icon through four images from an image list, and the picture box
''' Tag holds the name of the image being shown so that each tick can pick the next one.
''' </summary>
Public Class frmStatus

    Private Sub frmStatus_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        tmrAnimate.Enabled = False
    End Sub

    Public Sub SetStatus(ByVal Title As String, ByVal SubTitle As String, ByVal Progress As Integer)
        lblStatusTitle.Text = Title
        lblStatusSubTitle.Text = SubTitle
        ' Setting a Value outside the progress bar's Minimum to Maximum range throws an exception,
        ' so callers must pass a Progress inside that range.
        ProgressBarStatus.Value = Progress
    End Sub

    Private Sub frmStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PictureAnimate.Image = ImageListAnimate.Images.Item("Ani1")
        PictureAnimate.Tag = "Ani1"
        lblStatusTitle.Text = ""
        lblStatusSubTitle.Text = ""
        tmrAnimate.Enabled = True
    End Sub

    Private Sub tmrAnimate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAnimate.Tick
        ' Frames run Ani1, Ani2, Ani3, AniAdd and then back to Ani1. A Tag that matches none of
        ' these leaves the image the same on every later tick.
        Select Case PictureAnimate.Tag
            Case "Ani1"
                PictureAnimate.Image = ImageListAnimate.Images.Item("Ani2")
                PictureAnimate.Tag = "Ani2"
            Case "Ani2"
                PictureAnimate.Image = ImageListAnimate.Images.Item("Ani3")
                PictureAnimate.Tag = "Ani3"
            Case "Ani3"
                PictureAnimate.Image = ImageListAnimate.Images.Item("AniAdd")
                PictureAnimate.Tag = "AniAdd"
            Case "AniAdd"
                PictureAnimate.Image = ImageListAnimate.Images.Item("Ani1")
                PictureAnimate.Tag = "Ani1"
        End Select

    End Sub
End Class
