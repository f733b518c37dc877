' Files are deleted through FileIO.FileSystem: under Mono, My.Computer.FileSystem.DeleteFile with UI
' options removes a folder of that name instead of the file.
Module CacheCleaner
    ''' <summary>
    ''' A single instance shared by every Show and Clean routine below. Each routine reads its
    ''' browser's property from it, for example Optimizer.FirefoxOptimization, at the moment it
    ''' runs. A Show call made after a Clean call therefore reads the property again instead of
    ''' reusing the values the Clean call read.
    ''' </summary>
    Public Optimizer As optimization.optimization = New optimization.optimization

    ''' <summary>
    ''' Every Show routine calls this first, so the two lists only ever hold one browser's rows.
    ''' Because listSoftwareOptimization then restarts at index 0, the Clean routines that test rows
    ''' by position (Dragon, Maxthon, Chrome, Chrome Canary) can rely on the order in which their
    ''' own Show routine added rows.
    ''' </summary>
    Public Sub ClearResultLists()
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Clear()
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Clear()
    End Sub

    ''' <summary>
    ''' Picks a Show routine by comparing selected_browser with strings from UiText. Select Case
    ''' runs only the first Case whose string is equal to it. There is no Case Else, so a name that
    ''' matches nothing leaves both lists as they were, without even clearing them.
    ''' </summary>
    Public Sub ShowBrowserSizes(ByVal selected_browser As String)
        ' The order of the Cases matters only if two of the UiText strings are equal; in that case
        ' the earlier Case always wins and the later routine is unreachable from here.
        Select Case (selected_browser)
            Case UiText.zc()
                ShowFirefoxSizes()
            Case UiText.xe()
                ShowOperaSizes()
            Case UiText.zd()
                ShowPaleMoonSizes()
            Case UiText.yy()
                ShowIceDragonSizes()
            Case UiText.yz()
                ShowDragonSizes()
            Case UiText.ye()
                ShowMaxthonSizes()
            Case UiText.za()
                ShowGoogleChromeSizes()
            Case UiText.zb()
                ShowGoogleChromeCanarySizes()
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds both lists for Firefox: five information rows, then five cleanup rows. CleanFirefox
    ''' later finds the cleanup categories by searching this row text, not by row position.
    ''' </summary>
    Public Sub ShowFirefoxSizes()
        ClearResultLists()

        Dim FirefoxOptimizationValues As optimization.FirefoxClass
        ' Read again on every call, so the rows reflect what the property holds now, including
        ' after CleanFirefox has deleted files.
        FirefoxOptimizationValues = Optimizer.FirefoxOptimization

        ' Each information row is a label, a colon and a space, then the value as
        ' FirefoxOptimizationValues holds it. Sizes appear in whatever text form the optimization
        ' class stores them.
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.SoftwareVersionText & ": " & FirefoxOptimizationValues.Version)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.DefaultProfileFolderText & ": " & FirefoxOptimizationValues.DefaultProfileFolder)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.ProfileFolderSizeText & ": " & FirefoxOptimizationValues.ProfileFolderSize)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderText & ": " & FirefoxOptimizationValues.LocalProfileFolder)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderSizeText & ": " & FirefoxOptimizationValues.LocalProfileFolderSize)

        ' Passing True adds the row already checked. Every category therefore starts selected, and
        ' calling CleanFirefox straight after showing empties all of them unless the user unticks
        ' some.
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add("Crash Reports: " & FirefoxOptimizationValues.CrashReportsSize, True)
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add("Bookmark Backups: " & FirefoxOptimizationValues.BookmarkbackupsSize, True)
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add("Mini Dumps: " & FirefoxOptimizationValues.MiniDumpsSize, True)
        ' These rows take their prefix from UiText and append the size directly. CleanFirefox
        ' matches checked rows with Contains on this whole text, so changing any prefix here can
        ' change which cleanup flag that row sets.
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add(UiText.ze() & FirefoxOptimizationValues.CacheFolderSize, True)
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add(UiText.zf() & FirefoxOptimizationValues.ThumbnailFolderSize, True)
    End Sub

    ''' <summary>
    ''' Works in three steps: it turns the checked rows into one flag per category, deletes the
    ''' contents of each flagged folder, and then calls ShowFirefoxSizes to rebuild both lists.
    ''' After the rebuild every row is checked again, so the user's earlier choice is not kept.
    ''' </summary>
    Public Sub CleanFirefox()
        Dim FirefoxOptimizationValues As optimization.FirefoxClass
        Dim FirefoxOptimizationCheckedValues As CheckedListBox.CheckedItemCollection

        FirefoxOptimizationValues = Optimizer.FirefoxOptimization
        ' CheckedItems reflects the list as it is now. It is read in full into the flags below
        ' before any deletion, and before ShowFirefoxSizes clears and refills the list at the end.
        FirefoxOptimizationCheckedValues = My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.CheckedItems

        ' Each flag starts False. A category whose row is unchecked, or whose text matches none of
        ' the tests, is never touched. The checked rows are counted from 0, so with nothing
        ' checked the loop below runs 0 To -1 and does nothing.
        Dim crashreports_checked As Boolean = False
        Dim bookmarkbackups_checked As Boolean = False
        Dim minidumps_checked As Boolean = False
        Dim cache_checked As Boolean = False
        Dim thumbnails_checked As Boolean = False

        'i need to find out which boxes are checked
        For i As Integer = 0 To FirefoxOptimizationCheckedValues.Count - 1

            ' The tests form an ElseIf chain, so each checked row sets at most one flag. The first
            ' UiText string in this order that the row text contains decides the flag. A row whose
            ' text contains two of the strings only sets the earlier flag, and a duplicate row
            ' just sets the same flag again.
            If FirefoxOptimizationCheckedValues(i).ToString.Contains(UiText.zg()) Then
                bookmarkbackups_checked = True
            ElseIf FirefoxOptimizationCheckedValues(i).ToString.Contains(UiText.zh()) Then
                cache_checked = True
            ElseIf FirefoxOptimizationCheckedValues(i).ToString.Contains(UiText.zi()) Then
                thumbnails_checked = True
            ElseIf FirefoxOptimizationCheckedValues(i).ToString.Contains(UiText.zj()) Then
                crashreports_checked = True
            ElseIf FirefoxOptimizationCheckedValues(i).ToString.Contains(UiText.zk()) Then
                minidumps_checked = True
            End If

        Next

        ' One Try covers all five categories and has an empty Catch. The first exception, such as
        ' GetFiles on a folder that does not exist, silently ends every later category. Execution
        ' then carries on after End Try to the refresh.
        Try
            If crashreports_checked = True Then

                ' The category is skipped when its size text equals UiText.zl(); in that case its
                ' folder is not even searched.
                If FirefoxOptimizationValues.CrashReportsSize <> UiText.zl() Then

                    ' Files matching the UiText.zm() pattern are collected from the folder and all
                    ' its subfolders. Each one is removed permanently, without going to the
                    ' recycle bin. OnlyErrorDialogs means a dialog appears only when a deletion
                    ' fails.
                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(FirefoxOptimizationValues.CrashReportsFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                        FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    Next

                    ' Next, each top-level subfolder is removed with everything inside it,
                    ' including files the pattern did not match. The crash report folder itself is
                    ' kept, as are any unmatched files lying directly inside it.
                    For Each foundFolder As String In My.Computer.FileSystem.GetDirectories(FirefoxOptimizationValues.CrashReportsFolder, FileIO.SearchOption.SearchTopLevelOnly)
                        My.Computer.FileSystem.DeleteDirectory(foundFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Next

                End If

            End If

            ' Bookmark backups get only the file pass. Matching files are deleted at every depth,
            ' but no subfolder is removed, so the folder tree is left in place.
            If bookmarkbackups_checked = True Then

                If FirefoxOptimizationValues.BookmarkbackupsSize <> UiText.zl() Then

                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(FirefoxOptimizationValues.BookmarkbackupsFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                        FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    Next

                End If

            End If

            ' The same file-only pass as for bookmark backups, run on MiniDumpsFolder and guarded
            ' by MiniDumpsSize.
            If minidumps_checked = True Then

                If FirefoxOptimizationValues.MiniDumpsSize <> UiText.zl() Then

                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(FirefoxOptimizationValues.MiniDumpsFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                        FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    Next

                End If

            End If

            ' Cache gets both passes, as crash reports do: first the matching files at any depth,
            ' then every top-level subfolder with all its contents.
            If cache_checked = True Then

                If FirefoxOptimizationValues.CacheFolderSize <> UiText.zl() Then

                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(FirefoxOptimizationValues.CacheFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                        FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    Next

                    ' This runs after the file pass, so it also removes whatever the pattern left
                    ' behind in the subfolders, including empty directories.
                    For Each foundFolder As String In My.Computer.FileSystem.GetDirectories(FirefoxOptimizationValues.CacheFolder, FileIO.SearchOption.SearchTopLevelOnly)
                        My.Computer.FileSystem.DeleteDirectory(foundFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Next

                End If

            End If

            ' Thumbnails get only the file pass, so their subfolders remain.
            If thumbnails_checked = True Then

                If FirefoxOptimizationValues.ThumbnailFolderSize <> UiText.zl() Then

                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(FirefoxOptimizationValues.ThumbnailFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                        FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    Next

                End If

            End If

        Catch ex As Exception
        End Try

        'after cleaning everything that needs to be cleared
        'show the new sizes
        ShowFirefoxSizes()

    End Sub

    ''' <summary>
    ''' Opera lists one ProfileFolder where Firefox lists a default profile folder. It shows three
    ''' cleanup rows, and CleanOpera searches their text.
    ''' </summary>
    Public Sub ShowOperaSizes()
        ClearResultLists()

        Dim OperaOptimizationValues As optimization.OperaClass
        OperaOptimizationValues = Optimizer.OperaOptimization

        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.SoftwareVersionText & ": " & OperaOptimizationValues.Version)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.ProfileFolderText & ": " & OperaOptimizationValues.ProfileFolder)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.ProfileFolderSizeText & ": " & OperaOptimizationValues.ProfileFolderSize)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderText & ": " & OperaOptimizationValues.LocalProfileFolder)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderSizeText & ": " & OperaOptimizationValues.LocalProfileFolderSize)

        ' Rows are added checked. CleanOpera matches rows by text, so their order here does not
        ' decide which folder a row cleans.
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add("Cache: " & OperaOptimizationValues.CacheFolderSize, True)
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add("Media Cache: " & OperaOptimizationValues.MediaCacheFolderSize, True)
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add(UiText.zn() & OperaOptimizationValues.OldVersionsSize, True)
    End Sub

    ''' <summary>
    ''' Follows the same flow as CleanFirefox: flags from the checked row text, deletions inside one
    ''' Try with an empty Catch, then ShowOperaSizes to rebuild the lists.
    ''' </summary>
    Public Sub CleanOpera()
        Dim OperaOptimizationValues As optimization.OperaClass
        Dim OperaOptimizationCheckedValues As CheckedListBox.CheckedItemCollection

        OperaOptimizationValues = Optimizer.OperaOptimization
        OperaOptimizationCheckedValues = My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.CheckedItems

        Dim cache_checked As Boolean = False
        Dim media_cache_checked As Boolean = False
        Dim old_version_checked As Boolean = False

        For i As Integer = 0 To OperaOptimizationCheckedValues.Count - 1

            ' The UiText.zo() test comes before the UiText.zh() test. Because the chain is ElseIf,
            ' a row matching zo() never reaches the zh() test, so reordering these branches can
            ' change which flag a row text sets.
            If OperaOptimizationCheckedValues(i).ToString.Contains(UiText.zo()) Then
                media_cache_checked = True
            ElseIf OperaOptimizationCheckedValues(i).ToString.Contains(UiText.zh()) Then
                cache_checked = True
            ElseIf OperaOptimizationCheckedValues(i).ToString.Contains(UiText.zp()) Then
                old_version_checked = True
            End If

        Next

        Try

            ' Cache gets a recursive pass over the files matching UiText.zm(), then removal of
            ' every top-level subfolder with its contents. The folder itself remains.
            If cache_checked = True Then

                If OperaOptimizationValues.CacheFolderSize <> UiText.zl() Then

                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(OperaOptimizationValues.CacheFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                        FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    Next

                    For Each foundFolder As String In My.Computer.FileSystem.GetDirectories(OperaOptimizationValues.CacheFolder, FileIO.SearchOption.SearchTopLevelOnly)
                        My.Computer.FileSystem.DeleteDirectory(foundFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Next

                End If

            End If

            'here for media cache
            If media_cache_checked = True Then

                ' Media cache is handled the same way as cache. It is guarded by
                ' MediaCacheFolderSize against UiText.zl() and applied to MediaCacheFolder.
                If OperaOptimizationValues.MediaCacheFolderSize <> UiText.zl() Then

                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(OperaOptimizationValues.MediaCacheFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                        FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    Next

                    For Each foundFolder As String In My.Computer.FileSystem.GetDirectories(OperaOptimizationValues.MediaCacheFolder, FileIO.SearchOption.SearchTopLevelOnly)
                        My.Computer.FileSystem.DeleteDirectory(foundFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Next

                End If

            End If

            ' Unlike the other categories, this one removes whole directories listed in
            ' OldVersions instead of matching files inside a folder.
            If old_version_checked = True Then

                ' A different guard from the others: the block runs only when OldVersionsSize
                ' differs from UiText.zq() and is not an empty string. And evaluates both
                ' comparisons, which here just compares strings.
                If OperaOptimizationValues.OldVersionsSize <> UiText.zq() And OperaOptimizationValues.OldVersionsSize <> "" Then

                    ' Each path in OldVersions is removed with all its contents. For an empty list
                    ' the loop bound is 0 To -1, so nothing runs. If one path fails, the remaining
                    ' paths are skipped by way of the Catch below.
                    For i As Integer = 0 To OperaOptimizationValues.OldVersions.Count - 1
                        My.Computer.FileSystem.DeleteDirectory(OperaOptimizationValues.OldVersions(i), FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Next

                End If

            End If

        Catch ex As Exception
        End Try

        ' The refresh sits outside the Try, so it runs whether or not a deletion failed, and it
        ' shows whatever the Opera values hold afterwards.
        ShowOperaSizes()

    End Sub

    ''' <summary>
    ''' Pale Moon shows the same five information rows as Firefox and three checked cleanup rows.
    ''' Their text, not their position, tells CleanPaleMoon what to delete.
    ''' </summary>
    Public Sub ShowPaleMoonSizes()
        ClearResultLists()

        Dim PaleMoonOptimizationValues As optimization.PaleMoonClass
        PaleMoonOptimizationValues = Optimizer.PaleMoonOptimization

        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.SoftwareVersionText & ": " & PaleMoonOptimizationValues.Version)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.DefaultProfileFolderText & ": " & PaleMoonOptimizationValues.DefaultProfileFolder)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.ProfileFolderSizeText & ": " & PaleMoonOptimizationValues.ProfileFolderSize)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderText & ": " & PaleMoonOptimizationValues.LocalProfileFolder)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderSizeText & ": " & PaleMoonOptimizationValues.LocalProfileFolderSize)

        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add("Bookmark Backups: " & PaleMoonOptimizationValues.BookmarkbackupsSize, True)
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add("Cache: " & PaleMoonOptimizationValues.CacheFolderSize, True)
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add("Thumbnails: " & PaleMoonOptimizationValues.ThumbnailFolderSize, True)
    End Sub

    ''' <summary>
    ''' Follows the same flow as CleanFirefox, but deletion blocks exist only for bookmark backups,
    ''' cache and thumbnails.
    ''' </summary>
    Public Sub CleanPaleMoon()
        Dim PaleMoonOptimizationValues As optimization.PaleMoonClass
        Dim PaleMoonOptimizationCheckedValues As CheckedListBox.CheckedItemCollection

        PaleMoonOptimizationValues = Optimizer.PaleMoonOptimization
        PaleMoonOptimizationCheckedValues = My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.CheckedItems

        Dim crashreports_checked As Boolean = False
        Dim bookmarkbackups_checked As Boolean = False
        Dim minidumps_checked As Boolean = False
        Dim cache_checked As Boolean = False
        Dim thumbnails_checked As Boolean = False

        For i As Integer = 0 To PaleMoonOptimizationCheckedValues.Count - 1

            ' This ElseIf chain tests a different set of strings, in a different order, from
            ' CleanFirefox, so a row's flag is set by the first of these four strings it contains.
            If PaleMoonOptimizationCheckedValues(i).ToString.Contains(UiText.zg()) Then
                bookmarkbackups_checked = True
            ElseIf PaleMoonOptimizationCheckedValues(i).ToString.Contains(UiText.zk()) Then
                minidumps_checked = True
            ElseIf PaleMoonOptimizationCheckedValues(i).ToString.Contains(UiText.zh()) Then
                cache_checked = True
            ElseIf PaleMoonOptimizationCheckedValues(i).ToString.Contains(UiText.zi()) Then
                thumbnails_checked = True
            End If

        Next

        Try

            ' Bookmark backups get the file pass only, guarded by BookmarkbackupsSize against
            ' UiText.zl().
            If bookmarkbackups_checked = True Then

                If PaleMoonOptimizationValues.BookmarkbackupsSize <> UiText.zl() Then

                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(PaleMoonOptimizationValues.BookmarkbackupsFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                        FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    Next

                End If

            End If

            ' Cache gets both the recursive file pass and the removal of top-level subfolders.
            If cache_checked = True Then

                If PaleMoonOptimizationValues.CacheFolderSize <> UiText.zl() Then

                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(PaleMoonOptimizationValues.CacheFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                        FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    Next

                    For Each foundFolder As String In My.Computer.FileSystem.GetDirectories(PaleMoonOptimizationValues.CacheFolder, FileIO.SearchOption.SearchTopLevelOnly)
                        My.Computer.FileSystem.DeleteDirectory(foundFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Next

                End If

            End If

            ' Thumbnails get the file pass only, so their subfolders remain.
            If thumbnails_checked = True Then

                If PaleMoonOptimizationValues.ThumbnailFolderSize <> UiText.zl() Then

                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(PaleMoonOptimizationValues.ThumbnailFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                        FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    Next

                End If

            End If

        Catch ex As Exception
        End Try

        ' Outside the Try, so the lists are rebuilt even after a failed deletion.
        ShowPaleMoonSizes()

    End Sub

    ''' <summary>
    ''' The Comodo IceDragon values come from Optimizer.ComodoIceDragonOptimization. The layout
    ''' matches Pale Moon: five information rows and three checked cleanup rows.
    ''' </summary>
    Public Sub ShowIceDragonSizes()
        ClearResultLists()

        Dim IceDragonOptimizationValues As optimization.IceDragonClass
        IceDragonOptimizationValues = Optimizer.ComodoIceDragonOptimization

        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.SoftwareVersionText & ": " & IceDragonOptimizationValues.Version)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.DefaultProfileFolderText & ": " & IceDragonOptimizationValues.DefaultProfileFolder)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.ProfileFolderSizeText & ": " & IceDragonOptimizationValues.ProfileFolderSize)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderText & ": " & IceDragonOptimizationValues.LocalProfileFolder)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderSizeText & ": " & IceDragonOptimizationValues.LocalProfileFolderSize)

        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add("Bookmark Backups: " & IceDragonOptimizationValues.BookmarkbackupsSize, True)
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add(UiText.ze() & IceDragonOptimizationValues.CacheFolderSize, True)
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add(UiText.zf() & IceDragonOptimizationValues.ThumbnailFolderSize, True)
    End Sub

    ''' <summary>
    ''' Follows the same flow as CleanPaleMoon: three text tests, deletions inside one Try with an
    ''' empty Catch, then a refresh.
    ''' </summary>
    Public Sub CleanIceDragon()
        Dim IceDragonOptimizationValues As optimization.IceDragonClass
        Dim IceDragonOptimizationCheckedValues As CheckedListBox.CheckedItemCollection

        IceDragonOptimizationValues = Optimizer.ComodoIceDragonOptimization
        IceDragonOptimizationCheckedValues = My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.CheckedItems

        Dim crashreports_checked As Boolean = False
        Dim bookmarkbackups_checked As Boolean = False
        Dim minidumps_checked As Boolean = False
        Dim cache_checked As Boolean = False
        Dim thumbnails_checked As Boolean = False

        For i As Integer = 0 To IceDragonOptimizationCheckedValues.Count - 1

            ' Three ElseIf tests. A checked row that contains none of these strings sets no flag
            ' and causes no deletion.
            If IceDragonOptimizationCheckedValues(i).ToString.Contains(UiText.zg()) Then
                bookmarkbackups_checked = True
            ElseIf IceDragonOptimizationCheckedValues(i).ToString.Contains(UiText.zh()) Then
                cache_checked = True
            ElseIf IceDragonOptimizationCheckedValues(i).ToString.Contains(UiText.zi()) Then
                thumbnails_checked = True
            End If

        Next

        Try

            ' Bookmark backups get the file pass only.
            If bookmarkbackups_checked = True Then

                If IceDragonOptimizationValues.BookmarkbackupsSize <> UiText.zl() Then

                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(IceDragonOptimizationValues.BookmarkbackupsFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                        FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    Next

                End If

            End If

            ' Cache gets both passes: first the matching files at any depth, then every top-level
            ' subfolder with its contents.
            If cache_checked = True Then

                If IceDragonOptimizationValues.CacheFolderSize <> UiText.zl() Then

                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(IceDragonOptimizationValues.CacheFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                        FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    Next

                    For Each foundFolder As String In My.Computer.FileSystem.GetDirectories(IceDragonOptimizationValues.CacheFolder, FileIO.SearchOption.SearchTopLevelOnly)
                        My.Computer.FileSystem.DeleteDirectory(foundFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Next

                End If

            End If

            ' Thumbnails get the file pass only.
            If thumbnails_checked = True Then

                If IceDragonOptimizationValues.ThumbnailFolderSize <> UiText.zl() Then

                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(IceDragonOptimizationValues.ThumbnailFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                        FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    Next

                End If

            End If

        Catch ex As Exception
        End Try

        ' Outside the Try, so it runs after any failure above.
        ShowIceDragonSizes()

    End Sub

    ''' <summary>
    ''' Comodo Dragon shows only the local profile and a single cleanup row, which lands at index 0
    ''' because ClearResultLists emptied the list first.
    ''' </summary>
    Public Sub ShowDragonSizes()
        ClearResultLists()

        Dim DragonOptimizationValues As optimization.DragonClass
        DragonOptimizationValues = Optimizer.ComodoDragonOptimization

        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.SoftwareVersionText & ": " & DragonOptimizationValues.Version)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderText & ": " & DragonOptimizationValues.LocalProfileFolder)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderSizeText & ": " & DragonOptimizationValues.LocalProfileFolderSize)

        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add("Cache: " & DragonOptimizationValues.CacheFolderSize, True)
    End Sub

    ''' <summary>
    ''' Selects by position, not by text. Index 0 is the only row ShowDragonSizes adds, so moving or
    ''' adding rows there means changing the index here.
    ''' </summary>
    Public Sub CleanDragon()
        Dim DragonOptimizationValues As optimization.DragonClass
        DragonOptimizationValues = Optimizer.ComodoDragonOptimization

        ' GetItemChecked throws ArgumentOutOfRangeException when the list has no row 0. There is
        ' no Try and no size guard in this routine. An exception from that call, from GetFiles on
        ' a missing CacheFolder, or from a deletion reaches the caller, and ShowDragonSizes below
        ' is then not run.
        If My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.GetItemChecked(0) Then

            ' The file pass runs first, over every depth of CacheFolder; the folder pass then
            ' removes each top-level subfolder with whatever is left in it.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(DragonOptimizationValues.CacheFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            Next

            For Each foundFolder As String In My.Computer.FileSystem.GetDirectories(DragonOptimizationValues.CacheFolder, FileIO.SearchOption.SearchTopLevelOnly)
                My.Computer.FileSystem.DeleteDirectory(foundFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Next

        End If

        ' Runs only if nothing above threw, and rebuilds the single row checked again.
        ShowDragonSizes()

    End Sub

    ''' <summary>
    ''' Maxthon's ProfileFolder and ProfileFolderSize are shown under the local profile folder
    ''' labels. The single cleanup row sits at index 0.
    ''' </summary>
    Public Sub ShowMaxthonSizes()
        ClearResultLists()

        Dim MaxthonOptimizationValues As optimization.MaxthonClass
        MaxthonOptimizationValues = Optimizer.MaxthonOptimization

        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.SoftwareVersionText & ": " & MaxthonOptimizationValues.Version)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderText & ": " & MaxthonOptimizationValues.ProfileFolder)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderSizeText & ": " & MaxthonOptimizationValues.ProfileFolderSize)

        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add("Cache: " & MaxthonOptimizationValues.CacheFolderSize, True)
    End Sub

    ''' <summary>
    ''' Follows the same position-based flow as CleanDragon, without a Try, so any exception stops
    ''' both the deletion and the refresh.
    ''' </summary>
    Public Sub CleanMaxthon()
        Dim MaxthonOptimizationValues As optimization.MaxthonClass
        MaxthonOptimizationValues = Optimizer.MaxthonOptimization

        ' Index 0 is the Cache row added by ShowMaxthonSizes. An empty list makes this call throw.
        If My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.GetItemChecked(0) Then

            ' The recursive file pass over CacheFolder comes first, then the top-level subfolders
            ' are removed with all their contents.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(MaxthonOptimizationValues.CacheFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            Next

            For Each foundFolder As String In My.Computer.FileSystem.GetDirectories(MaxthonOptimizationValues.CacheFolder, FileIO.SearchOption.SearchTopLevelOnly)
                My.Computer.FileSystem.DeleteDirectory(foundFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Next

        End If

        ' Rebuilds the lists with the row checked again.
        ShowMaxthonSizes()

    End Sub

    ''' <summary>
    ''' The order of the three Adds fixes the indexes CleanGoogleChrome tests: 0 for Cache, 1 for
    ''' Application Cache and 2 for Media Cache.
    ''' </summary>
    Public Sub ShowGoogleChromeSizes()
        ClearResultLists()

        Dim GoogleChrome_OptimizationValues As optimization.GoogleChromeClass
        GoogleChrome_OptimizationValues = Optimizer.GoogleChromeOptimization

        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.SoftwareVersionText & ": " & GoogleChrome_OptimizationValues.Version)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderText & ": " & GoogleChrome_OptimizationValues.LocalProfileFolder)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderSizeText & ": " & GoogleChrome_OptimizationValues.LocalProfileFolderSize)

        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add("Cache: " & GoogleChrome_OptimizationValues.CacheFolderSize, True)
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add("Application Cache: " & GoogleChrome_OptimizationValues.ApplicationCacheFolderSize, True)
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add("Media Cache: " & GoogleChrome_OptimizationValues.MediaCacheFolderSize, True)
    End Sub

    ''' <summary>
    ''' Three independent position checks, each applying the two-pass deletion to one folder. There
    ''' is no Try, so an exception in one block skips the later blocks and the refresh.
    ''' </summary>
    Public Sub CleanGoogleChrome()
        Dim GoogleChrome_OptimizationValues As optimization.GoogleChromeClass
        GoogleChrome_OptimizationValues = Optimizer.GoogleChromeOptimization

        ' Index 0 is the Cache row. For example, if the user unticks only the second row, this
        ' block and the index 2 block run, and ApplicationCacheFolder is left untouched.
        If My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.GetItemChecked(0) Then

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(GoogleChrome_OptimizationValues.CacheFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            Next

            For Each foundFolder As String In My.Computer.FileSystem.GetDirectories(GoogleChrome_OptimizationValues.CacheFolder, FileIO.SearchOption.SearchTopLevelOnly)
                My.Computer.FileSystem.DeleteDirectory(foundFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Next

        End If

        ' Index 1 is the Application Cache row; this applies the same two passes to
        ' ApplicationCacheFolder.
        If My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.GetItemChecked(1) Then

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(GoogleChrome_OptimizationValues.ApplicationCacheFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            Next

            For Each foundFolder As String In My.Computer.FileSystem.GetDirectories(GoogleChrome_OptimizationValues.ApplicationCacheFolder, FileIO.SearchOption.SearchTopLevelOnly)
                My.Computer.FileSystem.DeleteDirectory(foundFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Next

        End If

        ' Index 2 is the Media Cache row. GetItemChecked throws if the list holds fewer than three
        ' rows.
        If My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.GetItemChecked(2) Then

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(GoogleChrome_OptimizationValues.MediaCacheFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            Next

            For Each foundFolder As String In My.Computer.FileSystem.GetDirectories(GoogleChrome_OptimizationValues.MediaCacheFolder, FileIO.SearchOption.SearchTopLevelOnly)
                My.Computer.FileSystem.DeleteDirectory(foundFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Next

        End If

        ' Reached only when no deletion threw. It rebuilds all three rows as checked.
        ShowGoogleChromeSizes()

    End Sub

    ''' <summary>
    ''' Chrome Canary shows the same layout as Chrome, but its cleanup prefixes come from UiText.
    ''' The order of the Adds still fixes indexes 0, 1 and 2 for CleanGoogleChromeCanary.
    ''' </summary>
    Public Sub ShowGoogleChromeCanarySizes()
        ClearResultLists()

        Dim GoogleChromeCanary_OptimizationValues As optimization.GoogleChromeCanaryClass
        GoogleChromeCanary_OptimizationValues = Optimizer.GoogleChromeCanaryOptimization

        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.SoftwareVersionText & ": " & GoogleChromeCanary_OptimizationValues.Version)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderText & ": " & GoogleChromeCanary_OptimizationValues.LocalProfileFolder)
        My.Forms.SoftwareOptimizerForm.listSoftwareInfo.Items.Add(LocalizedText.LocalProfileFolderSizeText & ": " & GoogleChromeCanary_OptimizationValues.LocalProfileFolderSize)

        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add(UiText.ze() & GoogleChromeCanary_OptimizationValues.CacheFolderSize, True)
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add(UiText.zr() & GoogleChromeCanary_OptimizationValues.ApplicationCacheFolderSize, True)
        My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.Items.Add(UiText.zs() & GoogleChromeCanary_OptimizationValues.MediaCacheFolderSize, True)
    End Sub

    ''' <summary>
    ''' Mirrors CleanGoogleChrome on the Canary values: three checks by position, no Try, and a
    ''' refresh at the end.
    ''' </summary>
    Public Sub CleanGoogleChromeCanary()
        Dim GoogleChromeCanary_OptimizationValues As optimization.GoogleChromeCanaryClass
        GoogleChromeCanary_OptimizationValues = Optimizer.GoogleChromeCanaryOptimization

        ' Index 0 is the first row ShowGoogleChromeCanarySizes adds. Its folder is CacheFolder.
        If My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.GetItemChecked(0) Then

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(GoogleChromeCanary_OptimizationValues.CacheFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            Next

            For Each foundFolder As String In My.Computer.FileSystem.GetDirectories(GoogleChromeCanary_OptimizationValues.CacheFolder, FileIO.SearchOption.SearchTopLevelOnly)
                My.Computer.FileSystem.DeleteDirectory(foundFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Next

        End If

        ' Index 1 is the second row, and ApplicationCacheFolder is cleaned with the same file and
        ' folder passes.
        If My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.GetItemChecked(1) Then

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(GoogleChromeCanary_OptimizationValues.ApplicationCacheFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            Next

            For Each foundFolder As String In My.Computer.FileSystem.GetDirectories(GoogleChromeCanary_OptimizationValues.ApplicationCacheFolder, FileIO.SearchOption.SearchTopLevelOnly)
                My.Computer.FileSystem.DeleteDirectory(foundFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Next

        End If

        ' Index 2 is the third row, matched to MediaCacheFolder. A missing folder makes GetFiles
        ' throw here, which ends the routine before the refresh.
        If My.Forms.SoftwareOptimizerForm.listSoftwareOptimization.GetItemChecked(2) Then

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(GoogleChromeCanary_OptimizationValues.MediaCacheFolder, FileIO.SearchOption.SearchAllSubDirectories, UiText.zm())
                FileIO.FileSystem.DeleteFile(foundFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            Next

            For Each foundFolder As String In My.Computer.FileSystem.GetDirectories(GoogleChromeCanary_OptimizationValues.MediaCacheFolder, FileIO.SearchOption.SearchTopLevelOnly)
                My.Computer.FileSystem.DeleteDirectory(foundFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Next

        End If

        ' Rebuilds both lists from the Canary values, with every cleanup row checked again.
        ShowGoogleChromeCanarySizes()

    End Sub

End Module
