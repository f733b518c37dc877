Module BrowserCleanup

    Public Sub ClearBrowserData()

        If AppSettings.Settings.ComodoDragon = True Then
            ZipBackup.AddBackupItem(UiText.yz())
        End If

        If AppSettings.Settings.Filezilla = True Then
            ZipBackup.AddBackupItem(UiText.abp())
        End If

        If AppSettings.Settings.GoogleChrome = True Then
            ZipBackup.AddBackupItem(UiText.za())
        End If

        If AppSettings.Settings.MozillaFirefox = True Then
            ZipBackup.AddBackupItem(UiText.zc())
        End If

        If AppSettings.Settings.MozillaSeaMonkey = True Then
            ZipBackup.AddBackupItem(UiText.aav())
        End If

        If AppSettings.Settings.MozillaSunbird = True Then
            ZipBackup.AddBackupItem(UiText.abd())
        End If

        If AppSettings.Settings.MozillaThunderbird = True Then
            ZipBackup.AddBackupItem(UiText.aba())
        End If


        If AppSettings.Settings.PaleMoon = True Then
            ZipBackup.AddBackupItem(UiText.yk())
        End If

        If AppSettings.Settings.Rockmelt = True Then
            ZipBackup.AddBackupItem(UiText.yl())
        End If

        If AppSettings.Settings.SRWareIron = True Then
            ZipBackup.AddBackupItem(UiText.abk())
        End If

        If AppSettings.Settings.Skype = True Then
            ZipBackup.AddBackupItem(UiText.yn())
        End If

        If AppSettings.Settings.Safari = True Then
            ZipBackup.AddBackupItem(UiText.ym())
        End If

        If AppSettings.Settings.Maxthon = True Then
            ZipBackup.AddBackupItem(UiText.abw())
        End If

        If AppSettings.Settings.AvantBrowser = True Then
            ZipBackup.AddBackupItem(UiText.abz())
        End If

        If AppSettings.Settings.ComodoIcedragon = True Then
            ZipBackup.AddBackupItem(UiText.yy())
        End If

        If AppSettings.Settings.Opera = True Then
            ProfileBackup.PopulateProfileList()
        End If

        If AppSettings.Settings.InternetExplorer = True Then
            ZipBackup.AddBackupItem(UiText.ace())
        End If

        If AppSettings.Settings.Waterfox = True Then
            ZipBackup.AddBackupItem(UiText.yq())
        End If

        If AppSettings.Settings.Midori = True Then
            ZipBackup.AddBackupItem(UiText.yf())
        End If

        If AppSettings.Settings.SlimBoat = True Then
            ZipBackup.AddBackupItem(UiText.yo())
        End If

        If AppSettings.Settings.Yandex = True Then
            ZipBackup.AddBackupItem(UiText.yr())
        End If

        If AppSettings.Settings.Lunascape = True Then
            ZipBackup.AddBackupItem(UiText.yd())
        End If

        If AppSettings.Settings.uTorrent = True Then
            ZipBackup.AddBackupItem(UiText.ys())
        End If

        If AppSettings.Settings.Wyzo = True Then
            ZipBackup.AddBackupItem(UiText.yt())
        End If

        If AppSettings.Settings.FossaMail = True Then
            ZipBackup.AddBackupItem(UiText.yv())
        End If

        If AppSettings.Settings.Citrio = True Then
            ZipBackup.AddBackupItem(UiText.yw())
        End If

        If AppSettings.Settings.GoogleChromeCanary = True Then
            ZipBackup.AddBackupItem(UiText.zb())
        End If

    End Sub

    Public Sub EnsureAppDataFolder()

        If My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & UiText.ajy()) = True Then
            Exit Sub
        End If

        My.Computer.FileSystem.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & UiText.ajy())

    End Sub

End Module
