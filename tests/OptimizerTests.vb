Public Class OptimizerTests
    Private Shared ReadOnly Property Optimizer As SoftwareOptimizerForm
        Get
            Return Global.My.MyProject.Forms.SoftwareOptimizerForm
        End Get
    End Property

    ''' <summary>Chooses a browser and presses Scan. Call it on the window thread.</summary>
    Private Shared Sub Scan(browser As String)
        LocalizedText.LoadLanguage()
        Optimizer.Show()
        Optimizer.cmb_SoftwareOttimizzazione.SelectedItem = browser
        Optimizer.btnScansiona.PerformClick()
    End Sub

    Private Shared Function Entries() As String()
        Return Ui.Get(Function() Optimizer.listSoftwareOptimization.Items.Cast(Of Object).Select(Function(i, n) If(Optimizer.listSoftwareOptimization.GetItemChecked(n), "+", "-") & i.ToString()).ToArray())
    End Function

    ''' <summary>
    ''' Firefox: Scan lists the version, folders and sizes and five ticked entries; Optimize with two
    ''' entries unticked empties only the ticked folders, and the lists show the new sizes.
    ''' </summary>
    <Fact>
    Public Sub FirefoxScanThenCleanTheTickedEntries()
        Dim roaming As String = Path.Combine(Made.AppData, "Mozilla")
        Dim local As String = Path.Combine(Made.LocalAppData, "Mozilla")
        Dim profile As String = "Firefox/Profiles/t.default/"
        Made.Files(roaming, "Firefox/profiles.ini=[Profile0]" & vbCrLf & "Path=Profiles/t.default", "Firefox/Crash Reports/pending/a.dmp=1234",
                   profile & "bookmarkbackups/b.json=12", profile & "GetCachedString1/m.dmp=123")
        Made.Files(local, profile & "Cache/entries/c=12345", profile & "Thumbnails/t.png=123456")
        Directory.CreateDirectory("/Mozilla Firefox")
        Try
            Ui.Run(Sub() Scan("zc"))
            Assert.Equal({"+Crash Reports: 4 bytes", "+Bookmark Backups: 2 bytes", "+Mini Dumps: 3 bytes", "+Cache: 5 bytes", "+Thumbnails: 6 bytes"}, Entries())
            Dim info As String() = Ui.Get(Function() Optimizer.listSoftwareInfo.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray())
            Assert.Equal(5, info.Length)
            Assert.Equal("Version: ", info(0))
            Assert.EndsWith("\Profiles\t.default", info(1))

            Ui.Run(Sub()
                       Optimizer.listSoftwareOptimization.SetItemChecked(1, False)
                       Optimizer.listSoftwareOptimization.SetItemChecked(4, False)
                       Optimizer.btn_Ottimizza.PerformClick()
                   End Sub, Ui.Press("Yes"))
            Assert.Equal({"The ticked entries will be deleted."}, Ui.Messages)
            Assert.Equal({"+Crash Reports: 0 bytes", "+Bookmark Backups: 2 bytes", "+Mini Dumps: 0 bytes", "+Cache: 0 bytes", "+Thumbnails: 6 bytes"}, Entries())
            Assert.False(Directory.Exists(Path.Combine(roaming, "Firefox/Crash Reports/pending")))
            Assert.False(Directory.Exists(Path.Combine(local, profile, "Cache/entries")))
            Assert.True(File.Exists(Path.Combine(roaming, profile, "bookmarkbackups/b.json")))
            Assert.True(File.Exists(Path.Combine(local, profile, "Thumbnails/t.png")))
        Finally
            Directory.Delete(roaming, True)
            Directory.Delete(local, True)
            Directory.Delete("/Mozilla Firefox")
        End Try
    End Sub

    ''' <summary>
    ''' Chrome's entries are cleaned by their place in the list; Dragon and Maxthon have one cache
    ''' entry each.
    ''' </summary>
    <Fact>
    Public Sub ChromeDragonAndMaxthonCleanByPosition()
        Dim google As String = Path.Combine(Made.LocalAppData, "Google")
        Dim comodo As String = Path.Combine(Made.LocalAppData, "Comodo")
        Dim maxthon As String = Path.Combine(Made.AppData, "Maxthon3")
        Made.Files(google, "Chrome/User Data/Default/Cache/a=1", "Chrome/User Data/Default/Application Cache/b=22", "Chrome/User Data/Media Cache/c=333")
        Made.Files(comodo, "Dragon/Default/Cache/d/e=1")
        Made.Files(maxthon, "Cache/u1/Cache/f=12")
        For Each install In {"/Google/Chrome", "/Comodo/Dragon", "/Maxthon3/Bin"}
            Directory.CreateDirectory(install)
        Next
        Try
            Ui.Run(Sub()
                       Scan("Google Chrome")
                       Optimizer.listSoftwareOptimization.SetItemChecked(1, False)
                       Optimizer.btn_Ottimizza.PerformClick()
                   End Sub, Ui.Press("Yes"))
            Assert.Equal({"+Cache: 0 bytes", "+Application Cache: 2 bytes", "+Media Cache: 0 bytes"}, Entries())

            Ui.Run(Sub()
                       Scan("Comodo Dragon")
                       Optimizer.btn_Ottimizza.PerformClick()
                   End Sub, Ui.Press("Yes"))
            Assert.Equal({"+Cache: 0 bytes"}, Entries())
            Assert.Empty(Directory.GetDirectories(Path.Combine(comodo, "Dragon/Default/Cache")))

            Ui.Run(Sub()
                       Scan("ye")
                       Optimizer.btn_Ottimizza.PerformClick()
                   End Sub, Ui.Press("Yes"))
            Assert.Equal({"+Cache: 0 bytes"}, Entries())
        Finally
            Directory.Delete(google, True)
            Directory.Delete(comodo, True)
            Directory.Delete(maxthon, True)
            Directory.Delete("/Google", True)
            Directory.Delete("/Comodo", True)
            Directory.Delete("/Maxthon3", True)
        End Try
    End Sub

    ''' <summary>
    ''' Opera's media cache label also holds "Cache": only the media cache is cleaned when only it
    ''' is ticked. A folder whose size reads "0 bytes" is left alone, No cleans nothing, and a
    ''' browser that is not installed scans to empty sizes.
    ''' </summary>
    <Fact>
    Public Sub MatchingOrderEmptySizesAndNo()
        Dim opera As String = Path.Combine(Made.LocalAppData, "Opera Software")
        Dim roaming As String = Path.Combine(Made.AppData, "Opera Software")
        Made.Files(opera, "Default/Cache/a=1", "Media Cache/b=22")
        Made.Files(roaming, "Opera Stable/x=1")
        Directory.CreateDirectory("/Opera")
        Try
            Ui.Run(Sub()
                       Scan("xe")
                       Optimizer.listSoftwareOptimization.SetItemChecked(0, False)
                       Optimizer.listSoftwareOptimization.SetItemChecked(2, False)
                       Optimizer.btn_Ottimizza.PerformClick()
                   End Sub, Ui.Press("Yes"))
            Assert.Equal({"+Cache: 1 bytes", "+Media Cache: 0 bytes", "+Old Versions: "}, Entries())

            Ui.Run(Sub() Optimizer.btn_Ottimizza.PerformClick(), Ui.Press("No"))
            Assert.True(File.Exists(Path.Combine(opera, "Default/Cache/a")))
        Finally
            Directory.Delete(opera, True)
            Directory.Delete(roaming, True)
            Directory.Delete("/Opera", True)
        End Try

        Dim firefox As String = Path.Combine(Made.AppData, "Mozilla", "Firefox")
        Made.Files(firefox, "profiles.ini=[Profile0]" & vbCrLf & "Path=p", "Crash Reports/empty/none.dmp=")
        Directory.CreateDirectory(Path.Combine(Made.LocalAppData, "Mozilla", "Firefox"))
        Directory.CreateDirectory("/Mozilla Firefox")
        Try
            Ui.Run(Sub()
                       Scan("zc")
                       Optimizer.btn_Ottimizza.PerformClick()
                   End Sub, Ui.Press("Yes"))
            Assert.True(File.Exists(Path.Combine(firefox, "Crash Reports/empty/none.dmp")))
        Finally
            Directory.Delete(Path.Combine(Made.AppData, "Mozilla"), True)
            Directory.Delete(Path.Combine(Made.LocalAppData, "Mozilla"), True)
            Directory.Delete("/Mozilla Firefox")
        End Try

        Ui.Run(Sub() Scan("zd"))
        Assert.Equal({"+Bookmark Backups: ", "+Cache: ", "+Thumbnails: "}, Entries())
        Ui.Run(Sub() Optimizer.btn_Ottimizza.PerformClick(), Ui.Press("Yes"))
        Assert.Equal({"+Bookmark Backups: ", "+Cache: ", "+Thumbnails: "}, Entries())
    End Sub
End Class
