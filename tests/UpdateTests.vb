Public Class UpdateTests
    Private Shared ReadOnly Property Update As UpdateForm
        Get
            Return Global.My.MyProject.Forms.UpdateForm
        End Get
    End Property

    ''' <summary>Serves the folder on the update address of the settings, as the stand-in server does.</summary>
    Private Shared Function Serve(folder As String) As Process
        Dim server As Process = Process.Start(New ProcessStartInfo("python3", "-m http.server 8765 --bind 127.0.0.1") With {.WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        Dim limit As Date = Now.AddSeconds(10)
        Do
            Threading.Thread.Sleep(200)
            Try
                Using client As New Net.WebClient
                    client.DownloadString("http://127.0.0.1:8765/")
                End Using
                Return server
            Catch ex As Net.WebException When Now < limit
            End Try
        Loop
    End Function

    Private Shared Sub Check()
        LocalizedText.LoadLanguage()
        Global.My.MyProject.Forms.UpdateForm = Nothing
        Update.Show()
        Update.CheckButton.PerformClick()
    End Sub

    ''' <summary>
    ''' With a newer version served, Check fills the bar, shows the version and the Update button;
    ''' Update downloads the installer, starts nothing on Cancel and starts it on OK.
    ''' </summary>
    <Fact>
    Public Sub CheckFindsANewerVersionAndUpdateDownloadsIt()
        Dim server As Process = Serve(Path.Combine(AppContext.BaseDirectory, "../../../../stubs/update-server"))
        Dim ran As String = Path.Combine(Path.GetTempPath(), "installer-stand-in-ran")
        File.Delete(ran)
        Try
            Ui.Run(AddressOf Check)
            Assert.Equal(100, Ui.Get(Function() Update.UpdateProgressBar.Value))
            Assert.Equal("2.0.0.0", Ui.Get(Function() Update.LatestVersionLabel.Text))
            Assert.Equal("1.0.0.0", Ui.Get(Function() Update.CurrentVersionLabel.Text))
            Assert.True(Ui.Get(Function() Update.UpdateButton.Visible))

            Ui.Run(Sub() Update.UpdateButton.PerformClick(), Ui.Press("Cancel"))
            Assert.StartsWith("The update has been downloaded.", Ui.Messages(0))
            Dim installer As String = Made.AppData & "\Zalvara\Backup & Restore\akd"
            Assert.Equal(New FileInfo(Path.Combine(AppContext.BaseDirectory, "../../../../stubs/update-server/akc")).Length, New FileInfo(installer.Replace("\", "/")).Length)
            Threading.Thread.Sleep(1000)
            Assert.False(File.Exists(ran))

            Ui.Run(Sub() Update.UpdateButton.PerformClick(), Ui.Press("OK"))
            Ui.WaitFor(Function() File.Exists(ran))
        Finally
            server.Kill()
        End Try
    End Sub

    ''' <summary>
    ''' A version that is not newer shows no Update button; with the server stopped Check ends on
    ''' the network error.
    ''' </summary>
    <Fact>
    Public Sub NoButtonForAnOlderVersionAndAnErrorWithoutServer()
        Dim folder As String = Ui.TempFolder()
        File.WriteAllText(Path.Combine(folder, "akb"), "0.9.0.0")
        Dim server As Process = Serve(folder)
        Try
            Ui.Run(AddressOf Check)
            Assert.Equal("0.9.0.0", Ui.Get(Function() Update.LatestVersionLabel.Text))
            Assert.False(Ui.Get(Function() Update.UpdateButton.Visible))
        Finally
            server.Kill()
            server.WaitForExit()
        End Try

        Ui.Run(AddressOf Check, Ui.Press("OK"))
        Assert.Equal({"The update server cannot be reached."}, Ui.Messages)
        Assert.False(Ui.Get(Function() Update.UpdateButton.Visible))
    End Sub
End Class
