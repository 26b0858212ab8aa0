Public Class frmAbout
    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbTitle.Text = My.Application.Info.Title
        lbVersion.Text = "Version " & My.Application.Info.Version.ToString
        lbCopyright.Text = My.Application.Info.Copyright
    End Sub
End Class
