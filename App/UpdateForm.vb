''' <summary>
''' Checks the update server for the latest version and downloads the installer
''' (UpdateDownloader).
''' </summary>
Public Class UpdateForm
    Inherits Form

    Friend WithEvents Label1 As New Label With {.Location = New Point(12, 12), .AutoSize = True}
    Friend WithEvents Label2 As New Label With {.Location = New Point(12, 40), .AutoSize = True}
    Friend WithEvents Label3 As New Label With {.Location = New Point(12, 68), .AutoSize = True}
    Friend WithEvents CurrentVersionLabel As New Label With {.Location = New Point(200, 40), .AutoSize = True}
    Friend WithEvents LatestVersionLabel As New Label With {.Location = New Point(200, 68), .AutoSize = True}
    Friend WithEvents UpdateProgressBar As New ProgressBar With {.Location = New Point(12, 100), .Size = New Size(360, 20)}
    Friend WithEvents CheckButton As New Button With {.Location = New Point(12, 132), .Size = New Size(120, 28)}
    Friend WithEvents UpdateButton As New Button With {.Location = New Point(252, 132), .Size = New Size(120, 28), .Visible = False}

    Public Sub New()
        ClientSize = New Size(384, 172)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        Controls.AddRange(New Control() {Label1, Label2, Label3, CurrentVersionLabel, LatestVersionLabel, UpdateProgressBar, CheckButton, UpdateButton})
    End Sub

    Private Sub UpdateForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        MenuTextLocalizer.ApplyMenuTexts()
        CurrentVersionLabel.Text = ProgramInfo.ProductVersion
        UpdateButton.Text = LocalizedText.UpdateText
    End Sub

    Private Sub CheckButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckButton.Click
        UpdateDownloader.CheckForUpdate()
    End Sub

    Private Sub UpdateButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateButton.Click
        UpdateDownloader.DownloadUpdateAsync()
    End Sub

End Class
