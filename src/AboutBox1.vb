Public Class AboutBox1

    Private Sub AboutBox1_Load() Handles MyBase.Load
        ' Name and version come from the assembly, set by the build.
        ProductNameLabel.Text = My.Application.Info.Title
        VersionLabel.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

    Private Sub OKButton_Click() Handles OKButton.Click
        Close()
    End Sub
End Class
