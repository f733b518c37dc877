Public Class PipelineTests
    Private Const Done As String = "The operation is complete."

    ''' <summary>
    ''' A built-in program: its folder is backed up to a file named by the program, emptied, and
    ''' restored from the file.
    ''' </summary>
    <Fact>
    Public Sub BuiltInProgramBacksUpAndRestores()
        Dim folder As String = Path.Combine(Made.LocalAppData, "Comodo", "Dragon")
        Dim backup As String = Path.Combine(Ui.TempFolder(), "dragon.hbr")
        Made.Files(folder, "Default/Bookmarks=marks", "Local State=state")
        Try
            Ui.Run(Sub()
                       Main.Open()
                       Main.Start("Comodo Dragon", True)
                   End Sub, Ui.PickFile(backup), Ui.Press("OK"))
            Main.WaitForEnd()
            Assert.Equal({Done}, Ui.Messages)
            Assert.NotNull(Ui.Get(Function() Global.My.MyProject.Forms.MainForm.ProgressBar1.Image))
            Assert.Equal("Default/Bookmarks,Local State #Comodo Dragon", Made.ZipContent(backup))

            Directory.Delete(folder, True)
            Directory.CreateDirectory(folder)
            Ui.Run(Sub() Main.Start("Comodo Dragon", False), Ui.PickFile(backup), Ui.Press("OK"))
            Main.WaitForEnd()
            Assert.Equal("marks", File.ReadAllText(Path.Combine(folder, "Default", "Bookmarks")))
            Assert.Equal("state", File.ReadAllText(Path.Combine(folder, "Local State")))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opera: the backup holds the archives of its browser and mail folders, and restore puts both
    ''' folders back; an installation's own profile folder is the one backed up and restored. A file
    ''' that is no zip shows its error.
    ''' </summary>
    <Fact>
    Public Sub OperaBacksUpBothFoldersAndRestoresThem()
        Dim browser As String = Path.Combine(Made.AppData, "Opera Software")
        Dim mail As String = Path.Combine(Made.LocalAppData, "Opera Software")
        Dim backup As String = Path.Combine(Ui.TempFolder(), "opera.hbr")
        Made.Files(browser, "Opera Stable/Bookmarks=marks")
        Made.Files(mail, "Mail/inbox.mbs=letters")
        Try
            Ui.Run(Sub()
                       Main.Open()
                       Main.Start("Opera", True)
                   End Sub, Ui.PickFile(backup), Ui.Press("OK"))
            Main.WaitForEnd()
            Assert.Equal("browser-profile.zip,mail-profile.zip #", Made.ZipContent(backup))

            Directory.Delete(browser, True)
            Directory.Delete(mail, True)
            Directory.CreateDirectory(browser)
            Ui.Run(Sub() Main.Start("Opera", False), Ui.PickFile(backup), Ui.Press("OK"))
            Main.WaitForEnd()
            Assert.Equal("marks", File.ReadAllText(Path.Combine(browser, "Opera Stable", "Bookmarks")))
            Assert.Equal("letters", File.ReadAllText(Path.Combine(mail, "Mail", "inbox.mbs")))

            ' Under Mono the Program Files (x86) folder is an empty string, so the installation is at the root.
            Made.Files("/Opera/profile", "bookmarks.adr=installed", "mail/inbox.mbs=own letters")
            backup = Path.Combine(Ui.TempFolder(), "installed.hbr")
            Ui.Run(Sub() Main.Start("Opera", True), Ui.PickFile(backup), Ui.Press("OK"))
            Main.WaitForEnd()
            Assert.Equal({Done}, Ui.Messages)
            Directory.Delete("/Opera/profile", True)
            Directory.CreateDirectory("/Opera/profile/mail")
            Ui.Run(Sub() Main.Start("Opera", False), Ui.PickFile(backup), Ui.Press("OK"))
            Main.WaitForEnd()
            Assert.Equal("installed", File.ReadAllText("/Opera/profile/bookmarks.adr"))
            Assert.Equal("own letters", File.ReadAllText("/Opera/profile/mail/inbox.mbs"))

            File.WriteAllText(backup, "no zip")
            Ui.Run(Sub() Main.Start("Opera", False), Ui.PickFile(backup), Ui.Press("OK"))
            Main.WaitForEnd()
            Assert.NotEqual(Done, Assert.Single(Ui.Messages))
        Finally
            Directory.Delete(browser, True)
            Directory.Delete(mail, True)
            If Directory.Exists("/Opera") Then Directory.Delete("/Opera", True)
        End Try
    End Sub

    ''' <summary>
    ''' A module in mod\ lists its program, and Start backs up and restores the folder it names.
    ''' </summary>
    <Fact>
    Public Sub ModuleBacksUpAndRestoresItsFolder()
        Dim modFile As String = Path.Combine(AppContext.BaseDirectory, "mod", "testprogram.mdl")
        Dim folder As String = Path.Combine(Made.AppData, "Test Program")
        Dim backup As String = Path.Combine(Ui.TempFolder(), "test.hbr")
        File.WriteAllText(modFile, "[Module Info]" & vbCrLf & "Software=Test Program" & vbCrLf & "Folder=%AppData%\Test Program" & vbCrLf & "FileName=testprogram" & vbCrLf)
        Made.Files(folder, "settings.ini=on", "data/a.db=rows")
        Try
            Ui.Run(Sub()
                       Main.Open()
                       Main.Start("Test Program", True)
                   End Sub, Ui.PickFile(backup), Ui.Press("OK"))
            Main.WaitForEnd()
            Assert.Equal("data/a.db,settings.ini #", Made.ZipContent(backup))

            Directory.Delete(folder, True)
            Directory.CreateDirectory(folder)
            Ui.Run(Sub() Main.Start("Test Program", False), Ui.PickFile(backup), Ui.Press("OK"))
            Main.WaitForEnd()
            Assert.Equal("rows", File.ReadAllText(Path.Combine(folder, "data", "a.db")))
        Finally
            File.Delete(modFile)
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' Restore refuses a backup made for another program without the info message, shows the error
    ''' of a file that is no zip, skips entries whose path leaves the folder and never writes
    ''' desktop.ini; a cancelled dialog gives Start back.
    ''' </summary>
    <Fact>
    Public Sub RestoreChecksTheCommentAndSkipsForeignPaths()
        Dim folder As String = Path.Combine(Made.LocalAppData, "Comodo", "Dragon")
        Dim work As String = Ui.TempFolder()
        Dim other As String = Path.Combine(work, "other.hbr")
        Dim tricky As String = Path.Combine(work, "tricky.hbr")
        Made.Zip(other, "Google Chrome", "a.txt=chrome")
        Made.Zip(tricky, "Comodo Dragon", "../escaped.txt=out", "desktop.ini=ini", "sub/desktop.ini=ini", "a.txt=dragon")
        Directory.CreateDirectory(folder)
        Try
            Ui.Run(Sub()
                       Main.Open()
                       Main.Start("Comodo Dragon", False)
                   End Sub, Ui.PickFile(other), Ui.Press("OK"))
            Main.WaitForEnd()
            Assert.Equal({"You have choosed Comodo Dragon, but the backup file is associated to Google Chrome"}, Ui.Messages)
            Assert.False(File.Exists(Path.Combine(folder, "a.txt")))

            File.WriteAllText(other, "no zip")
            Ui.Run(Sub() Main.Start("Comodo Dragon", False), Ui.PickFile(other), Ui.Press("OK"))
            Main.WaitForEnd()
            Assert.NotEqual(Done, Assert.Single(Ui.Messages))

            Ui.Run(Sub() Main.Start("Comodo Dragon", False), Ui.PickFile(tricky), Ui.Press("OK"))
            Main.WaitForEnd()
            Assert.Equal("dragon", File.ReadAllText(Path.Combine(folder, "a.txt")))
            Assert.False(File.Exists(Path.Combine(folder, "desktop.ini")))
            Assert.False(File.Exists(Path.Combine(folder, "sub", "desktop.ini")))
            Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(folder), "escaped.txt")))

            Ui.Run(Sub() Main.Start("Comodo Dragon", True), Ui.PickFile(Nothing))
            Main.WaitForEnd()
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' Start refuses while a process of the program's name runs, and names a missing folder.
    ''' </summary>
    <Fact>
    Public Sub StartRefusesARunningProgramAndAMissingFolder()
        Dim folder As String = Path.Combine(Made.LocalAppData, "Comodo", "Dragon")
        Dim program As String = Path.Combine(Ui.TempFolder(), "dragon")
        File.Copy("/bin/sleep", program)
        Dim running As Process = Process.Start(program, "30")
        Directory.CreateDirectory(folder)
        Try
            Ui.WaitFor(Function() Process.GetProcessesByName("dragon").Any())
            Ui.Run(Sub()
                       Main.Open()
                       Main.Start("Comodo Dragon", True)
                   End Sub, Ui.Press("OK"))
            Assert.Equal({"Please close Comodo Dragon before you go on."}, Ui.Messages)
        Finally
            running.Kill()
            running.WaitForExit()
            Directory.Delete(folder, True)
        End Try
        Ui.Run(Sub() Main.Start("Comodo Dragon", True), Ui.Press("OK"))
        Assert.Equal({"The program's folder was not found."}, Ui.Messages)
    End Sub

    ''' <summary>A module's folder placeholders stand for this machine's folders.</summary>
    <Fact>
    Public Sub FromPortablePathExpandsThePlaceholders()
        Assert.Equal(Made.AppData & "\Prog", ModArchiveTools.FromPortablePath("%AppData%\Prog"))
        Assert.Equal(Made.LocalAppData & "\Prog", ModArchiveTools.FromPortablePath("%LocalAppData%\Prog"))
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) & "\x", ModArchiveTools.FromPortablePath("%UserProfile%\x"))
        Assert.Equal("/opt/prog", ModArchiveTools.FromPortablePath("/opt/prog"))
    End Sub
End Class
