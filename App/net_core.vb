Imports System.Net
Imports System.IO

Module ProgramInfo
    'non translated string
    Public ProductName As String = UiText.ake()
    Public ProductVersion As String = UiText.akf()
End Module

Module InfoDialog
    Public Sub ShowInfoMessage()
        Dim s As String
        s = LocalizedText.InfoMessage
        Dim x As DialogResult = MessageBox.Show(s, LocalizedText.InfoCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Module

Module UpdateDownloader
    Public Sub DownloadUpdateAsync()

        Dim WC As New WebClient
        AddHandler WC.DownloadProgressChanged, AddressOf OnDownloadProgressChanged
        AddHandler WC.DownloadFileCompleted, AddressOf OnDownloadFileCompleted
        WC.DownloadFileAsync(New Uri(UiText.akc()), Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & UiText.akd())

    End Sub
    Private Sub OnDownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)

        Dim bytesin As Double = Double.Parse(e.BytesReceived.ToString)
        Dim totalbytes As Double = Double.Parse(e.TotalBytesToReceive.ToString)
        Dim percentage As Double = bytesin / totalbytes * 100

        My.Forms.UpdateForm.UpdateProgressBar.Value = Integer.Parse(Math.Truncate(percentage).ToString)
    End Sub

    Private Sub OnDownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        Dim s As String = LocalizedText.DownloadCompleteMessage
        Dim s1 As String = LocalizedText.DownloadCompleteCaption
        Dim buttons As MessageBoxButtons = MessageBoxButtons.OKCancel
        Dim result As Integer

        Dim updatefile As String

        result = MessageBox.Show(s, s1, buttons, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If result = DialogResult.OK Then

            updatefile = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & UiText.akd()

        Else
            Exit Sub
        End If

        System.Diagnostics.Process.Start(updatefile)


    End Sub

    Public Sub CheckForUpdate()
        Dim connesso As Boolean
        connesso = My.Computer.Network.IsAvailable

        If connesso = True Then
        Else
            MessageBox.Show(LocalizedText.NetworkErrorMessage, LocalizedText.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        My.Forms.UpdateForm.UpdateProgressBar.Value = 10

        Dim connected As Boolean = My.Computer.Network.Ping(UiText.ajz())


        If connected = True Then

        Else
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

        Dim words As String
        Dim line As String
        Dim var_file As String
        Dim reader As StreamReader

        var_file = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + UiText.aka()

        If My.Computer.FileSystem.FileExists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + UiText.aka()) = True Then

            reader = New StreamReader(var_file)

            line = reader.ReadToEnd()
            words = line
            reader.Close()

            My.Forms.UpdateForm.LatestVersionLabel.Text = words

        End If

        My.Forms.UpdateForm.UpdateProgressBar.Value = 80

        If My.Forms.UpdateForm.LatestVersionLabel.Text > My.Forms.UpdateForm.CurrentVersionLabel.Text Then

            My.Forms.UpdateForm.UpdateButton.Visible = True

        End If

        My.Forms.UpdateForm.UpdateProgressBar.Value = 100
    End Sub

End Module
