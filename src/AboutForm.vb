Public Class AboutForm

    Private Sub AboutForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' OKBtn closes the dialog through its DialogResult.
        ProductLbl.Text = My.Application.Info.ProductName
        VersionLbl.Text = "Version " & My.Application.Info.Version.ToString
    End Sub
End Class
