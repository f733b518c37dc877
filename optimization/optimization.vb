' Measures how much disk space several Windows browsers use for their profiles, caches and related
' folders, and reads each browser's installed version from its executable. Each public function
' builds a new per-browser result object, sets folder paths under the roaming and local
' application-data folders, and sizes each folder with the recursive CalculateProfileFolderSize
' helper. It turns each byte count into the stored size value through filesize.roundObjectSize.
' The result's FolderSize property serves as a scratch byte count that each step overwrites. For
' Firefox, Pale Moon and IceDragon the default profile subfolder comes from profiles.ini through
' ReadIniValue, which wraps the kernel32 INI API; WriteIniValue is the matching writer.
Imports filesize
Imports System.Collections.ObjectModel
Imports System.IO

Public Class optimization
#Region "Imports"
    ''' <summary>
    ''' GetPrivateProfileString copies the value for a section and key into the caller's buffer and
    ''' returns the number of characters copied, not counting the terminating null; Auto lets the
    ''' platform pick the character set for the strings.
    ''' </summary>
    Private Declare Auto Function GetPrivateProfileString Lib "kernel32.dll" (ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String, ByVal value As String, ByVal intLen As Integer, ByVal filePath As String) As Integer

    ''' <summary>
    ''' WritePrivateProfileString returns zero on failure and nonzero on success, which is all
    ''' WriteIniValue inspects.
    ''' </summary>
    Private Declare Auto Function WritePrivateProfileString Lib "kernel32.dll" (ByVal strSection As String, ByVal strKey As String, ByVal strValue As String, ByVal filePath As String) As Integer

#End Region
    ''' <summary>
    ''' Order matters: the roaming folder must exist before the local one is checked, and
    ''' profiles.ini is read only after both exist, so a machine without the local Firefox folder
    ''' gets no profile, crash, bookmark, cache, thumbnail or version data at all.
    ''' </summary>
    Public Function FirefoxOptimization() As FirefoxClass


        Dim Firefox As New FirefoxClass

        Firefox.ProfileFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Mozilla\Firefox"
        Firefox.LocalProfileFolder = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Mozilla\Firefox"

        Dim SizeFormatter As New filesize.filesize

        ' Starting at zero gives an early return a defined byte count.
        Firefox.FolderSize = 0
        ' If no profilefolder found -> exit
        If Not My.Computer.FileSystem.DirectoryExists(Firefox.ProfileFolder) Then
            ' Only ProfileFolder, LocalProfileFolder and FolderSize are set on this path; every
            ' other field keeps whatever the new FirefoxClass holds.
            Return Firefox
        Else
            ' Sizes the whole roaming tree including subfolders; the helper returns 0 instead of
            ' throwing if the top level can't be listed.
            Firefox.FolderSize = CalculateProfileFolderSize(Firefox.ProfileFolder, True)
            Firefox.ProfileFolderSize = SizeFormatter.roundObjectSize(Firefox.FolderSize)
        End If

        Firefox.FolderSize = 0
        ' Getting local Profilefolder size
        If Not My.Computer.FileSystem.DirectoryExists(Firefox.LocalProfileFolder) Then
            Return Firefox
        Else
            ' The raw byte count is stored as text and then replaced by what roundObjectSize
            ' returns for it; FolderSize is not updated by this branch and stays 0.
            Firefox.LocalProfileFolderSize = CStr(CalculateProfileFolderSize(Firefox.LocalProfileFolder, True))
            Firefox.LocalProfileFolderSize = SizeFormatter.roundObjectSize(Firefox.LocalProfileFolderSize)
        End If
        Firefox.DefaultProfile = Firefox.ProfileFolder & "\profiles.ini"

        ' Only the Profile0 entry is read, so with several profiles every size below describes
        ' that one profile. If the key is missing, ReadIniValue returns an empty string and the
        ' profile part of each path below is empty.
        Firefox.DefaultProfileString = ReadIniValue(Firefox.DefaultProfile, "Profile0", "Path")
        ' profiles.ini stores relative paths with forward slashes, e.g. Profiles/abc.default; this
        ' turns it into Profiles\abc.default so it can be appended to both the roaming and the
        ' local root.
        Firefox.DefaultProfileString = Firefox.DefaultProfileString.Replace("/", "\")

        Firefox.DefaultProfileFolder = Firefox.ProfileFolder & "\" & Firefox.DefaultProfileString

        ' Crash Reports sits directly under the roaming Firefox folder, not inside the profile; a
        ' missing folder sizes as 0 because the helper absorbs the listing error.
        Firefox.CrashReportsFolder = Firefox.ProfileFolder & "\Crash Reports"
        Firefox.FolderSize = CalculateProfileFolderSize(Firefox.CrashReportsFolder, True)
        Firefox.CrashReportsSize = SizeFormatter.roundObjectSize(Firefox.FolderSize)

        Firefox.BookmarkbackupsFolder = Firefox.DefaultProfileFolder & "\bookmarkbackups"
        Firefox.FolderSize = CalculateProfileFolderSize(Firefox.BookmarkbackupsFolder, True)
        Firefox.BookmarkbackupsSize = SizeFormatter.roundObjectSize(Firefox.FolderSize)

        ' The minidumps path is the default profile folder followed by the string that call
        ' returns; it is sized like the other profile subfolders.
        Firefox.MiniDumpsFolder = Firefox.DefaultProfileFolder & StringDecryptor.GetCachedString1()
        Firefox.FolderSize = CalculateProfileFolderSize(Firefox.MiniDumpsFolder, True)
        Firefox.MiniDumpsSize = SizeFormatter.roundObjectSize(Firefox.FolderSize)

        ' calculating cache folder size
        Firefox.CacheFolder = Firefox.LocalProfileFolder & "\" & Firefox.DefaultProfileString & "\Cache"
        ' Cache and Thumbnails live under the local application-data copy of the same relative
        ' profile path, so the profile string from profiles.ini is reused against
        ' LocalProfileFolder.
        Firefox.FolderSize = CalculateProfileFolderSize(Firefox.CacheFolder, True)
        Firefox.CacheFolderSize = SizeFormatter.roundObjectSize(Firefox.FolderSize)

        Firefox.ThumbnailFolder = Firefox.LocalProfileFolder & "\" & Firefox.DefaultProfileString & "\Thumbnails"
        Firefox.FolderSize = CalculateProfileFolderSize(Firefox.ThumbnailFolder, True)
        Firefox.ThumbnailFolderSize = SizeFormatter.roundObjectSize(Firefox.FolderSize)

        ' Only the top level of the 32-bit Program Files Mozilla Firefox folder is searched, and
        ' that folder must exist because GetFiles raises DirectoryNotFoundException otherwise; if
        ' firefox.exe isn't found, Version is left unset.
        Dim VersionInFile As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Mozilla Firefox", FileIO.SearchOption.SearchTopLevelOnly, "firefox.exe")
        If VersionInFile.Count > 0 Then
            ' FileVersion is the version string from the executable's version resource.
            Dim myFileVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(VersionInFile(0))
            Firefox.Version = myFileVersionInfo.FileVersion
        End If

        Return Firefox
    End Function


    ''' <summary>
    ''' Opera differs from the profiles.ini browsers: its caches sit at fixed names under the local
    ''' folder, and extra work finds installed version folders other than the current one and totals
    ''' their size.
    ''' </summary>
    Public Function OperaOptimization() As OperaClass

        Dim Opera As New OperaClass

        Opera.ProfileFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Opera Software"
        Opera.LocalProfileFolder = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Opera Software"

        Dim SizeFormatter As New filesize.filesize

        Opera.FolderSize = 0
        ' If no profilefolder found -> exit
        If Not My.Computer.FileSystem.DirectoryExists(Opera.ProfileFolder) Then
            Return Opera
        Else
            ' Same early-exit order as Firefox: roaming folder first, then local folder, each
            ' returning before anything later is filled in.
            Opera.FolderSize = CalculateProfileFolderSize(Opera.ProfileFolder, True)
            Opera.ProfileFolderSize = SizeFormatter.roundObjectSize(Opera.FolderSize)
        End If

        Opera.FolderSize = 0
        ' Getting local Profilefolder size
        If Not My.Computer.FileSystem.DirectoryExists(Opera.LocalProfileFolder) Then
            Return Opera
        Else
            Opera.LocalProfileFolderSize = CStr(CalculateProfileFolderSize(Opera.LocalProfileFolder, True))
            Opera.LocalProfileFolderSize = SizeFormatter.roundObjectSize(Opera.LocalProfileFolderSize)
        End If


        ' Default\Cache belongs to the Default profile, while Media Cache sits directly under the
        ' local Opera Software folder.
        Opera.CacheFolder = Opera.LocalProfileFolder & "\Default\Cache"
        Opera.FolderSize = CalculateProfileFolderSize(Opera.CacheFolder, True)
        Opera.CacheFolderSize = SizeFormatter.roundObjectSize(Opera.FolderSize)

        Opera.MediaCacheFolder = Opera.LocalProfileFolder & "\Media Cache"
        Opera.FolderSize = CalculateProfileFolderSize(Opera.MediaCacheFolder, True)
        Opera.MediaCacheFolderSize = SizeFormatter.roundObjectSize(Opera.FolderSize)

        ' Unlike the other browsers, every subfolder of Program Files (x86)\Opera is searched for
        ' launcher.exe, and the last match in the returned list supplies Version.
        Dim VersionInFile As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Opera\", FileIO.SearchOption.SearchAllSubDirectories, "launcher.exe")
        If VersionInFile.Count > 0 Then
            Dim myFileVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(VersionInFile(VersionInFile.Count - 1))
            Opera.Version = myFileVersionInfo.FileVersion
        End If

        ' check for old versions and calculate size of them

        Dim OldVersionFolder As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetDirectories(System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Opera\", FileIO.SearchOption.SearchTopLevelOnly)
        ' i serves only as the index of the summing loop below.
        Dim i As Integer = 0
        For Each folder As String In OldVersionFolder
            ' A top-level folder counts as an old version when its full path contains neither
            ' "bin" nor the current version string; e.g. with Version 36.0.1 the folder
            ' Opera\36.0.1 is skipped and Opera\35.0.2 is added.
            If Not folder.Contains("bin") And Not folder.Contains(Opera.Version) Then
                Opera.OldVersions.Add(folder)
            End If
        Next

        ' FolderSize is reset and then used as a running total, so old version folders of 100 MB
        ' and 50 MB give 150 MB before rounding; with no old versions OldVersionsSize is never
        ' assigned.
        If Opera.OldVersions.Count > 0 Then
            Opera.FolderSize = 0
            For i = 0 To Opera.OldVersions.Count - 1
                Opera.FolderSize = Opera.FolderSize + CalculateProfileFolderSize(Opera.OldVersions(i), True)
            Next
            Opera.OldVersionsSize = SizeFormatter.roundObjectSize(Opera.FolderSize)
        End If

        Return Opera
    End Function


    ''' <summary>
    ''' Follows the Firefox sequence without the crash-report and minidump steps, and looks for the
    ''' executable under the native Program Files folder instead of the 32-bit one.
    ''' </summary>
    Public Function PaleMoonOptimization() As PaleMoonClass

        Dim PaleMoon As New PaleMoonClass

        PaleMoon.ProfileFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Moonchild Productions\Pale Moon"
        PaleMoon.LocalProfileFolder = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Moonchild Productions\Pale Moon"

        Dim SizeFormatter As New filesize.filesize

        PaleMoon.FolderSize = 0
        ' If no profilefolder found -> exit
        If Not My.Computer.FileSystem.DirectoryExists(PaleMoon.ProfileFolder) Then
            Return PaleMoon
        Else
            PaleMoon.FolderSize = CalculateProfileFolderSize(PaleMoon.ProfileFolder, True)
            PaleMoon.ProfileFolderSize = SizeFormatter.roundObjectSize(PaleMoon.FolderSize)
        End If

        PaleMoon.FolderSize = 0
        ' Getting local Profilefolder size
        If Not My.Computer.FileSystem.DirectoryExists(PaleMoon.LocalProfileFolder) Then
            Return PaleMoon
        Else
            PaleMoon.LocalProfileFolderSize = CStr(CalculateProfileFolderSize(PaleMoon.LocalProfileFolder, True))
            PaleMoon.LocalProfileFolderSize = SizeFormatter.roundObjectSize(PaleMoon.LocalProfileFolderSize)
        End If
        ' profiles.ini is read from the roaming folder only after both roaming and local folders
        ' are confirmed to exist.
        PaleMoon.DefaultProfile = PaleMoon.ProfileFolder & "\profiles.ini"

        PaleMoon.DefaultProfileString = ReadIniValue(PaleMoon.DefaultProfile, "Profile0", "Path")
        ' The slash conversion lets the relative profile path join the Windows-style roots below.
        PaleMoon.DefaultProfileString = PaleMoon.DefaultProfileString.Replace("/", "\")

        PaleMoon.DefaultProfileFolder = PaleMoon.ProfileFolder & "\" & PaleMoon.DefaultProfileString

        PaleMoon.BookmarkbackupsFolder = PaleMoon.DefaultProfileFolder & "\bookmarkbackups"
        PaleMoon.FolderSize = CalculateProfileFolderSize(PaleMoon.BookmarkbackupsFolder, True)
        PaleMoon.BookmarkbackupsSize = SizeFormatter.roundObjectSize(PaleMoon.FolderSize)

        ' calculating cache folder size
        PaleMoon.CacheFolder = PaleMoon.LocalProfileFolder & "\" & PaleMoon.DefaultProfileString & "\Cache"
        PaleMoon.FolderSize = CalculateProfileFolderSize(PaleMoon.CacheFolder, True)
        PaleMoon.CacheFolderSize = SizeFormatter.roundObjectSize(PaleMoon.FolderSize)

        PaleMoon.ThumbnailFolder = PaleMoon.LocalProfileFolder & "\" & PaleMoon.DefaultProfileString & "\Thumbnails"
        PaleMoon.FolderSize = CalculateProfileFolderSize(PaleMoon.ThumbnailFolder, True)
        PaleMoon.ThumbnailFolderSize = SizeFormatter.roundObjectSize(PaleMoon.FolderSize)

        ' Only the top level of Program Files\Pale Moon is searched; a missing palemoon.exe leaves
        ' Version unset.
        Dim VersionInFile As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Pale Moon", FileIO.SearchOption.SearchTopLevelOnly, "palemoon.exe")
        If VersionInFile.Count > 0 Then
            Dim myFileVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(VersionInFile(0))
            PaleMoon.Version = myFileVersionInfo.FileVersion
        End If

        Return PaleMoon
    End Function


    ''' <summary>
    ''' Follows the Pale Moon sequence against the Comodo\IceDragon folders, with the executable
    ''' looked up under Program Files (x86).
    ''' </summary>
    Public Function ComodoIceDragonOptimization() As IceDragonClass
        Dim IceDragon As New IceDragonClass

        IceDragon.ProfileFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Comodo\IceDragon"
        IceDragon.LocalProfileFolder = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Comodo\IceDragon"

        Dim SizeFormatter As New filesize.filesize

        IceDragon.FolderSize = 0
        ' If no profilefolder found -> exit
        If Not My.Computer.FileSystem.DirectoryExists(IceDragon.ProfileFolder) Then
            Return IceDragon
        Else
            IceDragon.FolderSize = CalculateProfileFolderSize(IceDragon.ProfileFolder, True)
            IceDragon.ProfileFolderSize = SizeFormatter.roundObjectSize(IceDragon.FolderSize)
        End If

        IceDragon.FolderSize = 0
        ' Getting local Profilefolder size
        If Not My.Computer.FileSystem.DirectoryExists(IceDragon.LocalProfileFolder) Then
            Return IceDragon
        Else
            IceDragon.LocalProfileFolderSize = CStr(CalculateProfileFolderSize(IceDragon.LocalProfileFolder, True))
            IceDragon.LocalProfileFolderSize = SizeFormatter.roundObjectSize(IceDragon.LocalProfileFolderSize)
        End If
        IceDragon.DefaultProfile = IceDragon.ProfileFolder & "\profiles.ini"

        ' As with Firefox, only the Profile0 entry's Path decides which profile is measured.
        IceDragon.DefaultProfileString = ReadIniValue(IceDragon.DefaultProfile, "Profile0", "Path")
        IceDragon.DefaultProfileString = IceDragon.DefaultProfileString.Replace("/", "\")

        IceDragon.DefaultProfileFolder = IceDragon.ProfileFolder & "\" & IceDragon.DefaultProfileString

        IceDragon.BookmarkbackupsFolder = IceDragon.DefaultProfileFolder & "\bookmarkbackups"
        IceDragon.FolderSize = CalculateProfileFolderSize(IceDragon.BookmarkbackupsFolder, True)
        IceDragon.BookmarkbackupsSize = SizeFormatter.roundObjectSize(IceDragon.FolderSize)

        ' calculating cache folder size
        IceDragon.CacheFolder = IceDragon.LocalProfileFolder & "\" & IceDragon.DefaultProfileString & "\Cache"
        IceDragon.FolderSize = CalculateProfileFolderSize(IceDragon.CacheFolder, True)
        IceDragon.CacheFolderSize = SizeFormatter.roundObjectSize(IceDragon.FolderSize)

        IceDragon.ThumbnailFolder = IceDragon.LocalProfileFolder & "\" & IceDragon.DefaultProfileString & "\Thumbnails"
        IceDragon.FolderSize = CalculateProfileFolderSize(IceDragon.ThumbnailFolder, True)
        IceDragon.ThumbnailFolderSize = SizeFormatter.roundObjectSize(IceDragon.FolderSize)

        ' A missing icedragon.exe leaves Version unset.
        Dim VersionInFile As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Comodo\IceDragon", FileIO.SearchOption.SearchTopLevelOnly, "icedragon.exe")
        If VersionInFile.Count > 0 Then
            Dim myFileVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(VersionInFile(0))
            IceDragon.Version = myFileVersionInfo.FileVersion
        End If

        Return IceDragon
    End Function

    ''' <summary>
    ''' Only the local application-data folder is used: there is no roaming folder check and no
    ''' profiles.ini lookup, and the cache comes from the fixed Default profile.
    ''' </summary>
    Public Function ComodoDragonOptimization() As DragonClass
        Dim Dragon As New DragonClass

        Dragon.LocalProfileFolder = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Comodo\Dragon"

        Dim SizeFormatter As New filesize.filesize

        Dragon.FolderSize = 0
        ' Getting local Profilefolder size
        If Not My.Computer.FileSystem.DirectoryExists(Dragon.LocalProfileFolder) Then
            Return Dragon
        Else
            ' Here FolderSize keeps the local tree's byte count until the cache step overwrites
            ' it.
            Dragon.FolderSize = CalculateProfileFolderSize(Dragon.LocalProfileFolder, True)
            Dragon.LocalProfileFolderSize = SizeFormatter.roundObjectSize(Dragon.FolderSize)
        End If


        ' A missing Default\Cache folder sizes as 0 rather than failing.
        Dragon.CacheFolder = Dragon.LocalProfileFolder & "\Default\Cache"
        Dragon.FolderSize = CalculateProfileFolderSize(Dragon.CacheFolder, True)
        Dragon.CacheFolderSize = SizeFormatter.roundObjectSize(Dragon.FolderSize)

        Dim VersionInFile As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Comodo\Dragon", FileIO.SearchOption.SearchTopLevelOnly, "dragon.exe")
        If VersionInFile.Count > 0 Then
            Dim myFileVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(VersionInFile(0))
            Dragon.Version = myFileVersionInfo.FileVersion
        End If

        Return Dragon
    End Function


    ''' <summary>
    ''' Only the roaming Maxthon3 folder is checked and sized; no local folder is involved.
    ''' </summary>
    Public Function MaxthonOptimization() As MaxthonClass
        Dim Maxthon As New MaxthonClass


        Maxthon.ProfileFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Maxthon3"

        Dim SizeFormatter As New filesize.filesize

        Maxthon.FolderSize = 0
        ' If no profilefolder found -> exit
        If Not My.Computer.FileSystem.DirectoryExists(Maxthon.ProfileFolder) Then
            Return Maxthon
        Else
            Maxthon.FolderSize = CalculateProfileFolderSize(Maxthon.ProfileFolder, True)
            Maxthon.ProfileFolderSize = SizeFormatter.roundObjectSize(Maxthon.FolderSize)
        End If


        ' The cache folder is found by listing the subfolders of ProfileFolder\Cache, taking the
        ' last one in the order GetDirectories returns it, and appending \Cache. This requires
        ' ProfileFolder\Cache to exist with at least one subfolder, since Last throws on an empty
        ' list.
        Maxthon.CacheFolder = My.Computer.FileSystem.GetDirectories(Maxthon.ProfileFolder & "\Cache").Last().ToString() & "\Cache"
        Maxthon.FolderSize = CalculateProfileFolderSize(Maxthon.CacheFolder, True)
        Maxthon.CacheFolderSize = SizeFormatter.roundObjectSize(Maxthon.FolderSize)


        ' Maxthon.exe is looked up only in the Bin subfolder of the 32-bit install folder.
        Dim VersionInFile As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Maxthon3\Bin", FileIO.SearchOption.SearchTopLevelOnly, "Maxthon.exe")
        If VersionInFile.Count > 0 Then
            Dim myFileVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(VersionInFile(0))
            Maxthon.Version = myFileVersionInfo.FileVersion
        End If

        Return Maxthon
    End Function


    ''' <summary>
    ''' Measures the local User Data tree, then three caches: Cache and Application Cache inside the
    ''' Default profile and Media Cache at the User Data level.
    ''' </summary>
    Public Function GoogleChromeOptimization() As GoogleChromeClass
        Dim GoogleChrome As New GoogleChromeClass

        GoogleChrome.LocalProfileFolder = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Google\Chrome\User Data"

        Dim SizeFormatter As New filesize.filesize
        GoogleChrome.FolderSize = 0

        ' Getting local Profilefolder size
        If Not My.Computer.FileSystem.DirectoryExists(GoogleChrome.LocalProfileFolder) Then
            Return GoogleChrome
        Else
            ' Without User Data the function returns before any cache path or version is set.
            GoogleChrome.FolderSize = CalculateProfileFolderSize(GoogleChrome.LocalProfileFolder, True)
            GoogleChrome.LocalProfileFolderSize = SizeFormatter.roundObjectSize(GoogleChrome.FolderSize)
        End If


        GoogleChrome.CacheFolder = GoogleChrome.LocalProfileFolder & "\Default\Cache"
        GoogleChrome.FolderSize = CalculateProfileFolderSize(GoogleChrome.CacheFolder, True)
        GoogleChrome.CacheFolderSize = SizeFormatter.roundObjectSize(GoogleChrome.FolderSize)


        GoogleChrome.ApplicationCacheFolder = GoogleChrome.LocalProfileFolder & "\Default\Application Cache"
        GoogleChrome.FolderSize = CalculateProfileFolderSize(GoogleChrome.ApplicationCacheFolder, True)
        GoogleChrome.ApplicationCacheFolderSize = SizeFormatter.roundObjectSize(GoogleChrome.FolderSize)

        GoogleChrome.MediaCacheFolder = GoogleChrome.LocalProfileFolder & "\Media Cache"
        GoogleChrome.FolderSize = CalculateProfileFolderSize(GoogleChrome.MediaCacheFolder, True)
        GoogleChrome.MediaCacheFolderSize = SizeFormatter.roundObjectSize(GoogleChrome.FolderSize)


        ' Version comes from chrome.exe in the top level of Program Files (x86)\Google\Chrome.
        Dim VersionInFile As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Google\Chrome", FileIO.SearchOption.SearchTopLevelOnly, "chrome.exe")
        If VersionInFile.Count > 0 Then
            Dim myFileVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(VersionInFile(0))
            GoogleChrome.Version = myFileVersionInfo.FileVersion
        End If

        Return GoogleChrome
    End Function

    ''' <summary>
    ''' Same steps as the Chrome function against the Chrome SxS folder, except that the executable
    ''' is found under the user's local Application folder rather than Program Files.
    ''' </summary>
    Public Function GoogleChromeCanaryOptimization() As GoogleChromeCanaryClass
        Dim GoogleChromeCanary As New GoogleChromeCanaryClass

        GoogleChromeCanary.LocalProfileFolder = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Google\Chrome SxS\User Data"

        Dim SizeFormatter As New filesize.filesize
        GoogleChromeCanary.FolderSize = 0

        ' Getting local Profilefolder size
        If Not My.Computer.FileSystem.DirectoryExists(GoogleChromeCanary.LocalProfileFolder) Then
            Return GoogleChromeCanary
        Else
            GoogleChromeCanary.FolderSize = CalculateProfileFolderSize(GoogleChromeCanary.LocalProfileFolder, True)
            GoogleChromeCanary.LocalProfileFolderSize = SizeFormatter.roundObjectSize(GoogleChromeCanary.FolderSize)
        End If


        GoogleChromeCanary.CacheFolder = GoogleChromeCanary.LocalProfileFolder & "\Default\Cache"
        GoogleChromeCanary.FolderSize = CalculateProfileFolderSize(GoogleChromeCanary.CacheFolder, True)
        GoogleChromeCanary.CacheFolderSize = SizeFormatter.roundObjectSize(GoogleChromeCanary.FolderSize)


        GoogleChromeCanary.ApplicationCacheFolder = GoogleChromeCanary.LocalProfileFolder & "\Default\Application Cache"
        GoogleChromeCanary.FolderSize = CalculateProfileFolderSize(GoogleChromeCanary.ApplicationCacheFolder, True)
        GoogleChromeCanary.ApplicationCacheFolderSize = SizeFormatter.roundObjectSize(GoogleChromeCanary.FolderSize)

        GoogleChromeCanary.MediaCacheFolder = GoogleChromeCanary.LocalProfileFolder & "\Media Cache"
        GoogleChromeCanary.FolderSize = CalculateProfileFolderSize(GoogleChromeCanary.MediaCacheFolder, True)
        GoogleChromeCanary.MediaCacheFolderSize = SizeFormatter.roundObjectSize(GoogleChromeCanary.FolderSize)


        ' The version lookup stays inside the user's local folder, next to the User Data tree.
        Dim VersionInFile As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Google\Chrome SxS\Application", FileIO.SearchOption.SearchTopLevelOnly, "chrome.exe")
        If VersionInFile.Count > 0 Then
            Dim myFileVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(VersionInFile(0))
            GoogleChromeCanary.Version = myFileVersionInfo.FileVersion
        End If

        Return GoogleChromeCanary
    End Function


#Region "Helper estimating Size"
    ''' <summary>
    ''' Returns the total byte length of the files in a folder, recursing into subfolders when
    ''' asked. For a folder holding files of 100 and 200 bytes plus one subfolder with a 50-byte
    ''' file, the result is 350. Any exception, including a folder that doesn't exist or can't be
    ''' listed, makes that call return 0.
    ''' </summary>
    Private Function CalculateProfileFolderSize(ByVal ProfileFolder As String, Optional ByVal IncludeSubFolders As Boolean = False) As Long
        Dim di As DirectoryInfo
        Dim FolderSize As Long = 0
        Dim FolderCount As Integer = 0
        di = New DirectoryInfo(ProfileFolder)

        Try
            ' the maintarget will enumerate every single file,
            ' but the call will fail if any directory is denied.
            For Each File As FileInfo In di.GetFiles

                ' Length is in bytes; a Long keeps large trees from overflowing.
                FolderSize += File.Length
            Next

            ' the IncludeSubFolders option just re-calls this
            ' function for every directory within the current
            ' directory.
            If IncludeSubFolders Then
                For Each Folder As DirectoryInfo In di.GetDirectories
                    ' Each recursive call has its own Try block, so a failure inside one subfolder
                    ' drops only that subfolder's total while this call keeps its partial sum.
                    FolderSize += CalculateProfileFolderSize(Folder.FullName, True)
                    FolderCount += 1
                Next
            End If
            ' Reached only when both listings of this folder succeeded; a failure in either
            ' discards everything already counted for it.
            Return FolderSize
        Catch FileNotFound As FileNotFoundException
            Return 0
        Catch Ex As Exception
            ' handle any other errors that may have occurred.
            ' this just returns zero (0)
            Return 0
        End Try
    End Function

#End Region

#Region "Imports Ini"
    ''' <summary>
    ''' Reads one INI value into a fixed 255-character buffer, so longer values come back cut off by
    ''' the API. The returned count trims the buffer: reading Path=Profiles/x.default gives a count
    ''' of 18, and Substring(0, 18) drops the space padding. When nothing is found and
    ''' bRaiseException is False, the API copies sDefault instead, so the empty default yields an
    ''' empty string.
    ''' </summary>
    Friend Function ReadIniValue(ByVal sFilePath As String, ByVal sSection As String, _
    ByVal sKey As String, Optional ByVal sDefault As String = "", Optional ByVal bRaiseException As Boolean = False) As String
        Dim nChar As Integer = 0
        Dim sTemp As String = Nothing
        Dim nLength As Integer = 0
        Dim sBuffer As String
        ' The buffer is pre-filled to give the API writable room; a Declare passes a ByVal String
        ' so that text written by the API shows up in sBuffer after the call.
        sBuffer = New String(" "c, 255)
        nLength = sBuffer.Length

        ' retrieve value
        nChar = GetPrivateProfileString(sSection, sKey, sDefault, sBuffer, nLength, sFilePath)
        ' check for valid, non-empty value returned
        If nChar = 0 AndAlso bRaiseException Then
            ' A zero count with bRaiseException set becomes an exception whose message separates a
            ' missing file from a missing or empty value.
            If IO.File.Exists(sFilePath) = False Then
                sTemp = "File not found: " & sFilePath
            Else
                sTemp = "Unable to retrieve value"
            End If
            Throw New System.Exception(sTemp)
        Else
            ' Also reached when the count is zero without bRaiseException, returning an empty
            ' string.
            Return sBuffer.Substring(0, nChar)
        End If
    End Function
    ''' <summary>
    ''' Writes one key into a section and returns True when the API reports success. A failure
    ''' raises an exception only when bRaiseException is True; otherwise it shows up just as a False
    ''' result.
    ''' </summary>
    Friend Function WriteIniValue(ByVal sFilePath As String, ByVal sSection As String, _
ByVal sKey As String, ByVal sValue As String, Optional ByVal bRaiseException As Boolean = False) As Boolean
        Dim nResult As Integer = 0
        ' add value
        nResult = WritePrivateProfileString(sSection, sKey, sValue, sFilePath)
        Select Case nResult
            Case 0
                ' failure
                If bRaiseException Then
                    Dim sMsg As String
                    ' The message tells a missing file apart from other write failures.
                    If IO.File.Exists(sFilePath) = False Then
                        sMsg = "File not found: " & sFilePath
                    Else
                        sMsg = "Unable to write value"
                    End If
                    Throw New System.Exception(sMsg)
                End If
            Case Else
                ' success
        End Select
        ' Any nonzero API result counts as success.
        Return nResult <> 0
    End Function
#End Region
End Class
