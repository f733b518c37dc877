Imports System.Net
Imports System.IO

Module ProgramInfo
    'non translated string
    Public ProductName As String = UiText.ake()
    Public ProductVersion As String = UiText.akf()
End Module

Module InfoDialog
    Public Sub ShowInfoMessage()
        MessageBox.Show(LocalizedText.InfoMessage, LocalizedText.InfoCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Module

Module UpdateDownloader
    Public Sub DownloadUpdateAsync()

        Dim client As New WebClient
        AddHandler client.DownloadProgressChanged, AddressOf OnDownloadProgressChanged
        AddHandler client.DownloadFileCompleted, AddressOf OnDownloadFileCompleted
        client.DownloadFileAsync(New Uri(UiText.akc()), Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & UiText.akd())

    End Sub
    Private Sub OnDownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)

        Dim bytesin As Double = e.BytesReceived
        Dim totalbytes As Double = e.TotalBytesToReceive
        Dim percentage As Double = bytesin / totalbytes * 100

        My.Forms.UpdateForm.UpdateProgressBar.Value = CInt(Math.Truncate(percentage))
    End Sub

    Private Sub OnDownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        Dim result As DialogResult

        Dim updatefile As String

        result = MessageBox.Show(LocalizedText.DownloadCompleteMessage, LocalizedText.DownloadCompleteCaption, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If result = DialogResult.OK Then

            updatefile = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & UiText.akd()

        Else
            Exit Sub
        End If

        System.Diagnostics.Process.Start(updatefile)


    End Sub

    Public Sub CheckForUpdate()
        If Not My.Computer.Network.IsAvailable Then
            MessageBox.Show(LocalizedText.NetworkErrorMessage, LocalizedText.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        My.Forms.UpdateForm.UpdateProgressBar.Value = 10

        If Not My.Computer.Network.Ping(UiText.ajz()) Then
            MessageBox.Show(LocalizedText.NetworkErrorMessage, LocalizedText.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        My.Forms.UpdateForm.UpdateProgressBar.Value = 20

        My.Computer.FileSystem.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + UiText.ajy())
        My.Forms.UpdateForm.UpdateProgressBar.Value = 30

        If My.Computer.FileSystem.FileExists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + UiText.aka()) = True Then
            My.Computer.FileSystem.DeleteFile(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + UiText.aka())
        End If
        My.Forms.UpdateForm.UpdateProgressBar.Value = 40


        Try
            My.Computer.Network.DownloadFile(UiText.akb(), Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + UiText.aka())
        Catch ex As Exception
            MessageBox.Show(LocalizedText.NetworkErrorMessage, LocalizedText.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        My.Forms.UpdateForm.UpdateProgressBar.Value = 60

        Dim var_file As String
        Dim reader As StreamReader

        var_file = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + UiText.aka()

        If My.Computer.FileSystem.FileExists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + UiText.aka()) = True Then

            reader = New StreamReader(var_file)

            My.Forms.UpdateForm.LatestVersionLabel.Text = reader.ReadToEnd()
            reader.Close()

        End If

        My.Forms.UpdateForm.UpdateProgressBar.Value = 80

        If My.Forms.UpdateForm.LatestVersionLabel.Text > My.Forms.UpdateForm.CurrentVersionLabel.Text Then

            My.Forms.UpdateForm.UpdateButton.Visible = True

        End If

        My.Forms.UpdateForm.UpdateProgressBar.Value = 100
    End Sub

End Module
