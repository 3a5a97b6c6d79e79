''' <summary>
''' Shows the application's title, its version and a trimmed build-date string when the About box
''' loads, and closes the box on OK.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        lblTitle.Text = My.Application.Info.Title
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString
        lblBuildDate.Text = "Built " & Trim(buildDate)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
