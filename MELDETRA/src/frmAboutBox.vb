Public Class frmAboutBox

    Private Sub frmAboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.Title
        Me.lblProductName.Text = My.Application.Info.ProductName
        ' Version.ToString gives all four parts of the assembly version, such as 1.0.0.0.
        Me.lblVersion.Text = "Version " & My.Application.Info.Version.ToString
        Me.lblCopyright.Text = My.Application.Info.Copyright
        Me.txtDescription.Text = My.Application.Info.Description
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
