''' <summary>
''' The main window: the list of programs and modules, back up or restore, and the menu that opens
''' the other windows.
''' </summary>
Public Class MainForm

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        BrowserCleanup.ClearBrowserData()
        ModArchiveTools.LoadModList()
        If ModList.Items.Count > 0 Then
            ModList.SelectedIndex = 0
        End If
        BrowserCleanup.EnsureAppDataFolder()
        MenuTextLocalizer.ApplyMenuTexts()
    End Sub

    ''' <summary>
    ''' Hands the selected entry to its pipeline: Opera's profiles, a built-in program with its
    ''' process name and profile folder, or else a module from the mod folder.
    ''' </summary>
    Private Sub StartButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StartButton.Click
        Dim name As String = ModList.Text
        Dim roaming As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Dim local As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        Select Case name
            Case UiText.OperaProfileName
                ProfileBackup.StartSelectedOperation()
            Case UiText.yz()
                ZipBackup.StartBackup(name, "dragon", local & "\Comodo\Dragon")
            Case UiText.abp()
                ZipBackup.StartBackup(name, "filezilla", roaming & "\FileZilla")
            Case UiText.za()
                ZipBackup.StartBackup(name, "chrome", local & "\Google\Chrome\User Data")
            Case UiText.zc()
                ZipBackup.StartBackup(name, "firefox", roaming & "\Mozilla\Firefox")
            Case UiText.aav()
                ZipBackup.StartBackup(name, "seamonkey", roaming & "\Mozilla\SeaMonkey")
            Case UiText.abd()
                ZipBackup.StartBackup(name, "sunbird", roaming & "\Mozilla\Sunbird")
            Case UiText.aba()
                ZipBackup.StartBackup(name, "thunderbird", roaming & "\Thunderbird")
            Case UiText.yk()
                ZipBackup.StartBackup(name, "palemoon", roaming & "\Moonchild Productions\Pale Moon")
            Case UiText.yl()
                ZipBackup.StartBackup(name, "rockmelt", local & "\RockMelt\User Data")
            Case UiText.abk()
                ZipBackup.StartBackup(name, "iron", local & "\Chromium\User Data")
            Case UiText.yn()
                ZipBackup.StartBackup(name, "skype", roaming & "\Skype")
            Case UiText.ym()
                ZipBackup.StartBackup(name, "safari", roaming & "\Apple Computer\Safari")
            Case UiText.abw()
                ZipBackup.StartBackup(name, "maxthon", roaming & "\Maxthon3")
            Case UiText.abz()
                ZipBackup.StartBackup(name, "avant", roaming & "\Avant Profiles")
            Case UiText.yy()
                ZipBackup.StartBackup(name, "icedragon", roaming & "\Comodo\IceDragon")
            Case UiText.ace()
                ZipBackup.StartBackup(name, "iexplore", Environment.GetFolderPath(Environment.SpecialFolder.Favorites))
            Case UiText.yq()
                ZipBackup.StartBackup(name, "waterfox", roaming & "\Waterfox")
            Case UiText.yf()
                ZipBackup.StartBackup(name, "midori", local & "\midori")
            Case UiText.yo()
                ZipBackup.StartBackup(name, "slimboat", local & "\SlimBoat")
            Case UiText.yr()
                ZipBackup.StartBackup(name, "browser", local & "\Yandex\YandexBrowser\User Data")
            Case UiText.yd()
                ZipBackup.StartBackup(name, "lunascape", roaming & "\Lunascape")
            Case UiText.ys()
                ZipBackup.StartBackup(name, "utorrent", roaming & "\uTorrent")
            Case UiText.yt()
                ZipBackup.StartBackup(name, "wyzo", roaming & "\Radical Software\Wyzo")
            Case UiText.yv()
                ZipBackup.StartBackup(name, "fossamail", roaming & "\FossaMail")
            Case UiText.yw()
                ZipBackup.StartBackup(name, "citrio", local & "\CatalinaGroup\Citrio\User Data")
            Case UiText.zb()
                ZipBackup.StartBackup(name, "chrome", local & "\Google\Chrome SxS\User Data")
            Case Else
                ModArchiveTools.InstallMatchingMod(name)
        End Select
    End Sub

    ''' <summary>
    ''' Ends an operation: the start button can be used again.
    ''' </summary>
    Public Sub DisableProgressbar()
        StartButton.Enabled = True
    End Sub

    Private Sub OptionsMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OptionsMenuItem.Click
        My.Forms.BackupSettingsForm.Show()
    End Sub

    Private Sub LanguageMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LanguageMenuItem.Click
        My.Forms.LanguageForm.Show()
    End Sub

    Private Sub BackupMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BackupMenuItem.Click
        My.Forms.ModuleCreatorForm.Show()
    End Sub

    Private Sub OtherMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OtherMenuItem.Click
        My.Forms.SoftwareOptimizerForm.Show()
    End Sub

    Private Sub MigrationMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MigrationMenuItem.Click
        My.Forms.MigrationForm.Show()
    End Sub

    Private Sub ReportMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReportMenuItem.Click
        My.Forms.ReportSection.Show()
    End Sub

    Private Sub UpdateMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateMenuItem.Click
        My.Forms.UpdateForm.Show()
    End Sub

    Private Sub InfoMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InfoMenuItem.Click
        My.Forms.AboutForm.Show()
    End Sub

    Private Sub WebsiteMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WebsiteMenuItem.Click
        Process.Start(LocalizedText.WebsiteAddress)
    End Sub

    Private Sub ExitMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitMenuItem.Click
        Close()
    End Sub

End Class
