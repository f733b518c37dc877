' Backs up a mod's folder into a zip archive or restores one over it on background workers, and
' also lists mod settings files and converts folder paths to and from portable tokens.
' StartModOperation is the entry point. After checking that no matching program is running and
' that the folder exists, it stores the folder and archive path in the shared module fields and
' starts the compress or the extract worker, as the checked MainForm option decides. Each worker
' reports fixed percentages, which its ProgressChanged handler maps to one of four progress
' images. Its RunWorkerCompleted handler shows an error or info message and disables the progress
' bar.
Imports System.ComponentModel
Imports System.IO
Imports System.Collections.ObjectModel
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

#Region "Async Compress Extract"
Module ModArchiveTools
    ''' <summary>
    ''' Archive file to write or read. StartModOperation sets it just before a worker starts, and
    ''' both DoWork handlers read it on the worker thread, so it must be assigned before
    ''' RunWorkerAsync.
    ''' </summary>
    Private archivePath As String
    ''' <summary>
    ''' Root folder being compressed or extracted into, shared by both workers in the same way as
    ''' archivePath.
    ''' </summary>
    Private modFolder As String
    Private asyncWorkerStartCompressFolder As BackgroundWorker
    Private asyncWorkerStartExtractFolder As BackgroundWorker

    ''' <summary>
    ''' Runs once when the module is first used, so each worker is built a single time with its
    ''' three handlers and reused for every later operation.
    ''' </summary>
    Sub New()
        asyncWorkerStartCompressFolder = ZipBackup.CreateWorker(AddressOf asyncWorkerStartCompressFolder_DoWork, AddressOf asyncWorkerStartCompressFolder_ProgressChanged, AddressOf asyncWorkerStartCompressFolder_RunWorkerCompleted)
        asyncWorkerStartExtractFolder = ZipBackup.CreateWorker(AddressOf asyncWorkerStartExtractFolder_DoWork, AddressOf asyncWorkerStartExtractFolder_ProgressChanged, AddressOf asyncWorkerStartExtractFolder_RunWorkerCompleted)
    End Sub
#Region "Compress"
    Private Sub asyncWorkerStartCompressFolder_DoWork(ByVal sender As Object,
        ByVal e As DoWorkEventArgs)
        Dim worker As BackgroundWorker = DirectCast(sender, BackgroundWorker)

        ' Cancellation is checked only here, before any work; once past this point the operation
        ' runs to the end.
        If asyncWorkerStartCompressFolder.CancellationPending Then
            e.Cancel = True
        Else
            worker.ReportProgress(10)

            ' Using closes the archive file even when a source file cannot be read.
            Using fsOut As FileStream = File.Create(archivePath)
                Dim zipStream As ZipOutputStream = New ZipOutputStream(fsOut)
                ' SharpZipLib levels run from 0 (store only) to 9 (smallest output); 3 favours
                ' speed over size.
                zipStream.SetLevel(3)
                zipStream.Password = ""
                worker.ReportProgress(30)

                ' Example: modFolder "C:\Game\mods" has length 12 and no trailing backslash, so
                ' baseLength becomes 13 and "C:\Game\mods\a\b.txt" yields the entry name
                ' "a\b.txt". With a trailing backslash the length alone already skips the
                ' separator.
                Dim baseLength As Integer = modFolder.Length
                If Not modFolder.EndsWith("\") Then baseLength += 1
                AddFolderToZip(modFolder, zipStream, baseLength)
                worker.ReportProgress(70)
                ' With IsStreamOwner True, closing the zip stream finishes the archive and closes
                ' fsOut as well, before the Using block disposes it.
                zipStream.IsStreamOwner = True
                zipStream.Close()
            End Using
            ' Reported only after the archive file is closed, so Progress100 means the file is
            ' complete.
            worker.ReportProgress(100)
        End If

    End Sub

    Private Sub asyncWorkerStartCompressFolder_ProgressChanged(ByVal sender As Object,
        ByVal e As ProgressChangedEventArgs)
        ' The ranges are exclusive at the low end, so a report of 10 changes nothing. During
        ' compress, 30 gives Progress50, 70 gives Progress75 and 100 gives Progress100.
        If e.ProgressPercentage > 10 And e.ProgressPercentage < 26 Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress25
        ElseIf e.ProgressPercentage > 25 And e.ProgressPercentage < 51 Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress50
        ElseIf e.ProgressPercentage > 50 And e.ProgressPercentage < 76 Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress75
        ElseIf e.ProgressPercentage > 75 And e.ProgressPercentage < 101 Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress100
        End If
    End Sub

    ''' <summary>
    ''' The progress bar is disabled in every outcome. The info message appears only when the work
    ''' finished without cancellation or error; an error shows its own message.
    ''' </summary>
    Private Sub asyncWorkerStartCompressFolder_RunWorkerCompleted(ByVal sender As Object,
        ByVal e As RunWorkerCompletedEventArgs)
        ' An exception thrown in DoWork arrives here as e.Error. These handlers run on the UI
        ' thread that started the worker, which is why they can touch MainForm directly.
        If e.Cancelled Then
            MainForm.DisableProgressbar()
        ElseIf e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
            MainForm.DisableProgressbar()
        Else
            InfoDialog.ShowInfoMessage()
            MainForm.DisableProgressbar()
        End If
    End Sub

    ''' <summary>
    ''' Writes every file under folder as an entry named by its path minus the first folderOffset
    ''' characters. The same offset is passed down the recursion, so all names stay relative to the
    ''' top folder. A folder's own files come before its subfolders, and an empty folder adds no
    ''' entry.
    ''' </summary>
    Private Sub AddFolderToZip(ByVal folder As String, ByVal zip As ZipOutputStream, ByVal folderOffset As Integer)
        Dim fileBuffer As Byte()
        Dim fileInfo As FileInfo
        Dim files() As String = Directory.GetFiles(folder)
        For Each filePath As String In files
            fileInfo = New FileInfo(filePath)
            Dim entryName As String = filePath.Substring(folderOffset)
            ' CleanName turns the Windows relative path into zip form, for example "a\b.txt" into
            ' "a/b.txt".
            entryName = ZipEntry.CleanName(entryName)
            Dim newEntry As ZipEntry = New ZipEntry(entryName)
            newEntry.DateTime = fileInfo.LastWriteTime
            ' Size and date come from the file on disk and are set before PutNextEntry writes the
            ' entry header.
            newEntry.Size = fileInfo.Length
            zip.PutNextEntry(newEntry)
            ' A fresh 4096-byte buffer per file, used by StreamUtils.Copy to move the data in
            ' chunks into the current entry.
            fileBuffer = New Byte(4095) {}

            Using streamReader As FileStream = File.OpenRead(filePath)
                StreamUtils.Copy(streamReader, zip, fileBuffer)
            End Using

            ' Closing the entry finishes its compressed data before the next PutNextEntry.
            zip.CloseEntry()
        Next

        For Each subFolder As String In Directory.GetDirectories(folder)
            AddFolderToZip(subFolder, zip, folderOffset)
        Next

    End Sub

#End Region

#Region "Extract"

    Private Sub asyncWorkerStartExtractFolder_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim worker As BackgroundWorker = DirectCast(sender, BackgroundWorker)

        If asyncWorkerStartExtractFolder.CancellationPending Then
            e.Cancel = True
        Else

            ' Declared outside Try so Finally can close it. It stays Nothing if opening the file
            ' or reading the archive fails, and Finally then does nothing.
            Dim archive As ZipFile = Nothing
            Try
                Dim fs As FileStream = File.OpenRead(archivePath)
                archive = New ZipFile(fs)

                If Not String.IsNullOrEmpty("") Then
                    archive.Password = ""
                End If

                worker.ReportProgress(20)
                ' extractRoot gets a trailing separator so the prefix test below matches whole
                ' folder names. With modFolder "C:\mods", a path under "C:\mods2" does not start
                ' with "C:\mods\".
                Dim extractRoot As String = Path.GetFullPath(modFolder)
                If Not extractRoot.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                    extractRoot &= Path.DirectorySeparatorChar
                End If
                For Each entry As ZipEntry In archive
                    ' Directory entries are skipped; folders are created from each file's own path
                    ' instead.
                    If Not entry.IsFile Then

                        Continue For
                    End If

                    ' Example: with modFolder "C:\mods", entry "..\x.dll" resolves to "C:\x.dll",
                    ' which lies outside extractRoot and is skipped below.
                    Dim fullZipToPath As String = Path.GetFullPath(Path.Combine(modFolder, entry.Name))
                    ' Only entries that resolve inside extractRoot are written, and the comparison
                    ' ignores case as Windows paths do.
                    If Not fullZipToPath.StartsWith(extractRoot, StringComparison.OrdinalIgnoreCase) Then
                        Continue For
                    End If

                    Dim buffer As Byte() = New Byte(4095) {}
                    Dim zipStream As Stream = archive.GetInputStream(entry)
                    Dim directoryName As String = Path.GetDirectoryName(fullZipToPath)
                    ' Directory.CreateDirectory does nothing for folders that already exist, so
                    ' calling it for every file is harmless.
                    If directoryName.Length > 0 Then
                        Directory.CreateDirectory(directoryName)
                    End If
                    ' Reported once per written file, so the bar stays at Progress50 for the whole
                    ' loop.
                    worker.ReportProgress(40)
                    ' File.Create overwrites an existing file of the same name, so extraction
                    ' replaces the mod's current files.
                    Using unzippedFileStream As FileStream = File.Create(fullZipToPath)
                        StreamUtils.Copy(zipStream, unzippedFileStream, buffer)
                    End Using

                Next

                worker.ReportProgress(60)

            Finally
                If archive IsNot Nothing Then
                    ' Because this is in Finally, 100 is reported even when extraction stopped on
                    ' an exception; the error message then follows in RunWorkerCompleted.
                    worker.ReportProgress(100)
                    ' IsStreamOwner makes Close also close fs, which has no Using of its own.
                    archive.IsStreamOwner = True

                    archive.Close()
                End If
            End Try
        End If
    End Sub

    Private Sub asyncWorkerStartExtractFolder_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        ' During extract, 20 gives Progress25, 40 gives Progress50, 60 gives Progress75 and 100
        ' gives Progress100.
        If e.ProgressPercentage > 10 And e.ProgressPercentage < 26 Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress25
        ElseIf e.ProgressPercentage > 25 And e.ProgressPercentage < 51 Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress50
        ElseIf e.ProgressPercentage > 50 And e.ProgressPercentage < 76 Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress75
        ElseIf e.ProgressPercentage > 75 And e.ProgressPercentage < 101 Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress100
        End If
    End Sub

    ''' <summary>
    ''' Handles outcomes the same way as the compress worker: only a clean finish shows the info
    ''' message.
    ''' </summary>
    Private Sub asyncWorkerStartExtractFolder_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        If e.Cancelled Then
            MainForm.DisableProgressbar()
        ElseIf e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
            MainForm.DisableProgressbar()
        Else
            InfoDialog.ShowInfoMessage()
            MainForm.DisableProgressbar()
        End If
    End Sub
#End Region
#Region "Modules"
    ''' <summary>
    ''' Only top-level .mdl files are read. A file without the name key adds an empty item. If a
    ''' read fails, or the mod folder is missing, its message shows and the items added before it
    ''' stay in the list.
    ''' </summary>
    Public Sub LoadModList()
        Dim modFiles As ReadOnlyCollection(Of String)
        Dim index As Integer
        Dim ini As IniTools.IniFile

        Try
            ' Items are appended to ModList without clearing it first, so each call adds to what
            ' is already listed. One IniFile is created per file.
            modFiles = My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath & "\mod", FileIO.SearchOption.SearchTopLevelOnly, "*.mdl")
            If modFiles.Count > 0 Then
                For index = 0 To modFiles.Count - 1
                    ini = New IniTools.IniFile()
                    MainForm.ModList.Items.Add(ini.ReadIniString(modFiles(index), UiText.IniSection, UiText.IniNameKey, "", False))
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A match does not stop the loop, so every settings file with this name starts its own
    ''' operation. Any exception ends the scan with its message.
    ''' </summary>
    Public Sub InstallMatchingMod(ByVal modName As String)
        Dim modFiles As ReadOnlyCollection(Of String)
        Dim index As Integer
        Dim ini As IniTools.IniFile
        Dim fileName As String
        Dim folder As String
        Dim software As String

        Try
            ' The search pattern here comes from UiText.ModFilePattern rather than the literal
            ' used by LoadModList.
            modFiles = My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath & "\mod", FileIO.SearchOption.SearchTopLevelOnly, UiText.ModFilePattern)
            If modFiles.Count > 0 Then
                For index = 0 To modFiles.Count - 1
                    ini = New IniTools.IniFile()
                    ' This reads the same section and name key that LoadModList shows, so a name
                    ' picked from ModList finds its settings file.
                    If modName = ini.ReadIniString(modFiles(index), UiText.IniSection, UiText.IniNameKey, "", False) Then
                        software = ini.ReadIniString(modFiles(index), "Module Info", "Software", "", False)
                        folder = ini.ReadIniString(modFiles(index), "Module Info", "Folder", "", False)
                        ' The stored Folder may hold tokens written by ToPortablePath. They are
                        ' expanded to this machine's paths before StartModOperation checks that
                        ' the folder exists.
                        folder = FromPortablePath(folder)
                        ' The Filename value is passed on as the process name to look for among
                        ' running programs.
                        fileName = ini.ReadIniString(modFiles(index), "Module Info", "Filename", "", False)
                        StartModOperation(software, folder, fileName)
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Refuses to run while the program is open, then starts one background operation on folder. It
    ''' makes a backup into a chosen archive when ProfilesBackupFile is checked, otherwise a restore
    ''' from a chosen archive when ModuleInfoBackupfile is checked, and does nothing if neither is
    ''' checked.
    ''' </summary>
    Public Sub StartModOperation(ByVal software As String, ByVal folder As String, ByVal processName As String)
        Dim index As Integer
        Dim processes As Process()
        processes = Process.GetProcesses()
        ' Process.ProcessName has no ".exe", so the Filename value must also lack it to match.
        ' The comparison is case-insensitive.
        For index = 0 To processes.Length - 1
            ' The first running match shows the close-program message and ends the method, so no
            ' dialog opens.
            If ZipBackup.HasProcessName(processes(index), processName) Then
                MessageBox.Show(LocalizedText.CloseProgramPrefix & " " & software & " " & LocalizedText.CloseProgramSuffix)
                Return
            End If
        Next

        ' A folder that does not exist stops everything with an error box, whichever option is
        ' checked.
        If My.Computer.FileSystem.DirectoryExists(folder) Then
            If MainForm.ProfilesBackupFile.Checked Then
                Try
                    ' The save dialog opens with the software name as its suggested file name.
                    MainForm.SaveFileDialog1.FileName = software
                    ' The busy check comes after the dialog, so while a backup runs the user can
                    ' still pick a file but no second run starts. The fields are set only when the
                    ' worker will start.
                    If MainForm.SaveFileDialog1.ShowDialog() = DialogResult.OK AndAlso Not asyncWorkerStartCompressFolder.IsBusy Then
                        MainForm.StartButton.Enabled = False
                        modFolder = folder
                        archivePath = MainForm.SaveFileDialog1.FileName
                        asyncWorkerStartCompressFolder.RunWorkerAsync()
                    End If
                Catch ex As Exception
                    ' Errors from the dialog or the start are written to standard error only; the
                    ' user sees no message.
                    Console.Error.WriteLine(UiText.ErrorFormat, ex.ToString())
                End Try
            ElseIf MainForm.ModuleInfoBackupfile.Checked Then
                Try
                    If MainForm.ModuleinfoOpenFileDialog1.ShowDialog() = DialogResult.OK AndAlso Not asyncWorkerStartExtractFolder.IsBusy Then
                        MainForm.StartButton.Enabled = False
                        modFolder = folder
                        archivePath = MainForm.ModuleinfoOpenFileDialog1.FileName
                        asyncWorkerStartExtractFolder.RunWorkerAsync()
                    End If
                Catch ex As Exception
                    Console.Error.WriteLine(UiText.ErrorFormat, ex.ToString())
                End Try
            End If
        Else
            MessageBox.Show(LocalizedText.ProgramFolderNotFoundText, LocalizedText.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub
#End Region
#Region "Format Encode Windows Path"
    ''' <summary>
    ''' Only the first matching special folder is replaced. UserProfile is tested last because most
    ''' of the folders above lie beneath it. A special folder with no path on this system (under
    ''' Mono, Program Files and Windows) is passed over.
    ''' </summary>
    Public Function ToPortablePath(ByVal folder As String) As String
        Dim str As String

        str = folder
        ' The X86 branch is tested first. On a 64-bit system that path is replaced with its own
        ' token; otherwise the ProgramFiles path is replaced with the ProgramFiles token.
        If HasSpecialFolder(folder, Environment.SpecialFolder.ProgramFilesX86) Then
            If Environment.Is64BitOperatingSystem Then
                ' Replace swaps every occurrence, case-sensitively, not only a leading one.
                ' Example: with ProgramFilesX86 at "C:\Program Files (x86)", "C:\Program Files
                ' (x86)\Game\mods" becomes UiText.ProgramFilesX86 followed by "\Game\mods".
                str = folder.Replace(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), UiText.ProgramFilesX86)
            Else
                str = folder.Replace(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), UiText.ProgramFiles)
            End If
        ElseIf HasSpecialFolder(folder, Environment.SpecialFolder.ProgramFiles) Then
            str = folder.Replace(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), UiText.ProgramFiles)
        ElseIf HasSpecialFolder(folder, Environment.SpecialFolder.ApplicationData) Then
            str = folder.Replace(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), UiText.AppData)
        ElseIf HasSpecialFolder(folder, Environment.SpecialFolder.LocalApplicationData) Then
            str = folder.Replace(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), UiText.LocalAppData)
        ElseIf HasSpecialFolder(folder, Environment.SpecialFolder.Windows) Then
            str = folder.Replace(Environment.GetFolderPath(Environment.SpecialFolder.Windows), UiText.Windows)
        ElseIf HasSpecialFolder(folder, Environment.SpecialFolder.DesktopDirectory) Then
            str = folder.Replace(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), UiText.Desktop)
        ElseIf HasSpecialFolder(folder, Environment.SpecialFolder.Fonts) Then
            str = folder.Replace(Environment.GetFolderPath(Environment.SpecialFolder.Fonts), UiText.Fonts)
        ElseIf HasSpecialFolder(folder, Environment.SpecialFolder.Personal) Then
            str = folder.Replace(Environment.GetFolderPath(Environment.SpecialFolder.Personal), UiText.Documents)
        ElseIf HasSpecialFolder(folder, Environment.SpecialFolder.MyMusic) Then
            str = folder.Replace(Environment.GetFolderPath(Environment.SpecialFolder.MyMusic), UiText.MyMusic)
        ElseIf HasSpecialFolder(folder, Environment.SpecialFolder.MyPictures) Then
            str = folder.Replace(Environment.GetFolderPath(Environment.SpecialFolder.MyPictures), UiText.MyPictures)
        ElseIf HasSpecialFolder(folder, Environment.SpecialFolder.MyVideos) Then
            str = folder.Replace(Environment.GetFolderPath(Environment.SpecialFolder.MyVideos), UiText.Videos)
        ElseIf HasSpecialFolder(folder, Environment.SpecialFolder.UserProfile) Then
            str = folder.Replace(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), UiText.UserProfileFolder)
        Else
            str = folder
        End If

        Return str
    End Function

    ''' <summary>True when the special folder has a path here and the folder contains it.</summary>
    Private Function HasSpecialFolder(ByVal folder As String, ByVal special As Environment.SpecialFolder) As Boolean
        Dim specialPath As String = Environment.GetFolderPath(special)
        ' Contains finds the special path anywhere in folder and is case-sensitive, so a path with
        ' different casing is left as it is.
        Return specialPath <> "" AndAlso folder.Contains(specialPath)
    End Function

    ''' <summary>
    ''' Reverses ToPortablePath by testing the tokens in the same order and expanding only the first
    ''' one found into this machine's folder path. A folder with no token comes back unchanged.
    ''' </summary>
    Public Function FromPortablePath(ByVal folder As String) As String
        Dim str As String

        If folder.Contains(UiText.ProgramFilesX86) Then
            str = folder.Replace(UiText.ProgramFilesX86, Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86))
        ElseIf folder.Contains(UiText.ProgramFiles) Then
            str = folder.Replace(UiText.ProgramFiles, Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles))
        ElseIf folder.Contains(UiText.AppData) Then
            str = folder.Replace(UiText.AppData, Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
        ElseIf folder.Contains(UiText.LocalAppData) Then
            str = folder.Replace(UiText.LocalAppData, Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData))
        ElseIf folder.Contains(UiText.Windows) Then
            str = folder.Replace(UiText.Windows, Environment.GetFolderPath(Environment.SpecialFolder.Windows))
        ElseIf folder.Contains(UiText.Desktop) Then
            str = folder.Replace(UiText.Desktop, Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        ElseIf folder.Contains(UiText.Fonts) Then
            str = folder.Replace(UiText.Fonts, Environment.GetFolderPath(Environment.SpecialFolder.Fonts))
        ElseIf folder.Contains(UiText.Documents) Then
            str = folder.Replace(UiText.Documents, Environment.GetFolderPath(Environment.SpecialFolder.Personal))
        ElseIf folder.Contains(UiText.MyMusic) Then
            str = folder.Replace(UiText.MyMusic, Environment.GetFolderPath(Environment.SpecialFolder.MyMusic))
        ElseIf folder.Contains(UiText.MyPictures) Then
            str = folder.Replace(UiText.MyPictures, Environment.GetFolderPath(Environment.SpecialFolder.MyPictures))
        ElseIf folder.Contains(UiText.Videos) Then
            str = folder.Replace(UiText.Videos, Environment.GetFolderPath(Environment.SpecialFolder.MyVideos))
        ElseIf folder.Contains(UiText.UserProfileFolder) Then
            ' UserProfile is tested last here too, so a token for a folder beneath it is expanded
            ' first.
            str = folder.Replace(UiText.UserProfileFolder, Environment.GetFolderPath(Environment.SpecialFolder.UserProfile))
        Else
            str = folder
        End If

        Return str
    End Function
#End Region
End Module
#End Region
