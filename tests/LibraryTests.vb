Imports System.Threading

Public Class OptimizationTests
    Private ReadOnly optimizer As New optimization.optimization

    ''' <summary>
    ''' A made-up Firefox profile: the folders come from profiles.ini and each size is measured.
    ''' </summary>
    <Fact>
    Public Sub FirefoxOptimizationReadsProfilesIniAndMeasuresFolders()
        Dim roaming As String = Path.Combine(Made.AppData, "Mozilla", "Firefox")
        Dim local As String = Path.Combine(Made.LocalAppData, "Mozilla", "Firefox")
        ' Under Mono the Program Files folder is an empty string, so the install folder is at the root.
        Directory.CreateDirectory("/Mozilla Firefox")
        Try
            Made.Files(roaming, "profiles.ini=[General]" & vbCrLf & "[profile0]" & vbCrLf & "path=Profiles/abc.default" & vbCrLf,
                       "Crash Reports/r1.dmp=" & New String("c"c, 2048), "Profiles/abc.default/bookmarkbackups/b.json=12345")
            Made.Files(local, "Profiles/abc.default/Cache/c1=" & New String("x"c, 3 * 1024 * 1024))
            Dim firefox As optimization.FirefoxClass = optimizer.FirefoxOptimization()
            Assert.Equal(roaming.Replace("/", "\").Length, firefox.ProfileFolder.Length)
            Assert.EndsWith("\Profiles\abc.default", firefox.DefaultProfileFolder)
            Assert.Equal("2.00 KB", firefox.CrashReportsSize)
            Assert.Equal("5 bytes", firefox.BookmarkbackupsSize)
            Assert.Equal("3.00 MB", firefox.CacheFolderSize)
            Assert.Equal("0 bytes", firefox.ThumbnailFolderSize)
            Assert.Equal("3.00 MB", firefox.LocalProfileFolderSize)
        Finally
            Directory.Delete(roaming, True)
            Directory.Delete(local, True)
            Directory.Delete("/Mozilla Firefox", True)
        End Try
    End Sub

    ''' <summary>
    ''' The scans stop early: a missing browser keeps only its base paths, a missing local folder
    ''' stops after the roaming size; Maxthon's cache is the Cache folder of the last folder under
    ''' Cache.
    ''' </summary>
    <Fact>
    Public Sub ScansStopAtMissingFoldersAndMaxthonTakesTheLastCacheFolder()
        Dim missing As optimization.FirefoxClass = optimizer.FirefoxOptimization()
        Assert.EndsWith("\Mozilla\Firefox", missing.LocalProfileFolder)
        Assert.Equal("", missing.ProfileFolderSize)
        Assert.Equal("", missing.DefaultProfileFolder)

        Dim paleMoon As String = Path.Combine(Made.AppData, "Moonchild Productions")
        Dim maxthon As String = Path.Combine(Made.AppData, "Maxthon3")
        Directory.CreateDirectory("/Maxthon3/Bin")
        Try
            Made.Files(Path.Combine(paleMoon, "Pale Moon"), "profiles.ini=x")
            Dim pale As optimization.PaleMoonClass = optimizer.PaleMoonOptimization()
            Assert.Equal("1 bytes", pale.ProfileFolderSize)
            Assert.Equal("", pale.LocalProfileFolderSize)
            Assert.Equal("", pale.CacheFolder)

            Made.Files(maxthon, "Cache/b/Cache/2=22", "Cache/b/Cache/3=333", "Cache/b/x=1")
            Dim max As optimization.MaxthonClass = optimizer.MaxthonOptimization()
            Assert.EndsWith("b\Cache", max.CacheFolder.Replace("/", "\"))
            Assert.Equal("5 bytes", max.CacheFolderSize)
        Finally
            Directory.Delete(paleMoon, True)
            Directory.Delete(maxthon, True)
            Directory.Delete("/Maxthon3", True)
        End Try
    End Sub
End Class

Public Class MigrationTests
    ''' <summary>
    ''' A backup of program X converted to a new file under program Y keeps its entries and carries
    ''' Y's name; the state reaches 99. The same converter then takes a file that is no zip: the
    ''' state starts again and ends at 7, and no new backup is written.
    ''' </summary>
    <Fact>
    Public Sub ConversionRepacksTheBackupUnderTheNewName()
        Dim folder As String = Ui.TempFolder()
        Dim source As String = Path.Combine(folder, "x.hbr")
        Dim target As String = Path.Combine(folder, "y.hbr")
        Made.Zip(source, "Pidgin", "accounts.xml=1", "logs/a.txt=2")
        Dim converter As New migration.migration
        Assert.Equal("Pidgin", converter.LeggiCommentoBackup(source))
        converter.MigrazioneBackupStessoEngine(source, target, "Licq")
        Dim limit As Date = Now.AddSeconds(30)
        Do Until converter.StatoConversione = 99 OrElse Now > limit
            Thread.Sleep(50)
        Loop
        Assert.Equal(99, converter.StatoConversione)
        Assert.Equal("accounts.xml,logs/a.txt #Licq", Made.ZipContent(target))

        Dim broken As String = Path.Combine(folder, "broken.hbr")
        Dim notMade As String = Path.Combine(folder, "z.hbr")
        File.WriteAllText(broken, "no zip")
        converter.MigrazioneBackupStessoEngine(broken, notMade, "Licq")
        limit = Now.AddSeconds(30)
        Do Until converter.StatoConversione >= 7 OrElse Now > limit
            Thread.Sleep(50)
        Loop
        Assert.Equal(7, converter.StatoConversione)
        Assert.False(File.Exists(notMade))
    End Sub

    ''' <summary>A file that is no zip reads as HBR_ERROR, and the file is released afterwards.</summary>
    <Fact>
    Public Sub CommentOfAFileThatIsNoZipIsAnError()
        Dim folder As String = Ui.TempFolder()
        Dim source As String = Path.Combine(folder, "x.hbr")
        File.WriteAllText(source, "not a zip")
        Assert.Equal("HBR_ERROR", New migration.migration().LeggiCommentoBackup(source))
        Made.Zip(source, "Kopete", "a=1")
        Assert.Equal("Kopete", New migration.migration().LeggiCommentoBackup(source))
        File.Delete(source)
        Assert.False(File.Exists(source))
    End Sub
End Class
