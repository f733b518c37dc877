' Backs up and restores the browser's profile and mail folders as one zip archive, using
' SharpZipLib and two background workers created in the module constructor. StartSelectedOperation
' runs on the UI thread. It resolves the folders, refuses to go on while the browser process runs,
' asks for a file, and stores paths in module fields before starting a worker. Backup zips the
' mail folder and the browser folder into two intermediate archives in a working folder under
' roaming AppData, zips that working folder into the chosen file, and then deletes the
' intermediates. Restore reverses this: the chosen archive is unpacked into the working folder,
' then each inner archive is unpacked into its profile folder, while progress and completion
' handlers turn reported percentages into progress images and report the outcome.
Imports System.ComponentModel
Imports System.IO
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.VisualBasic.FileIO

Module ProfileBackup

    ''' <summary>
    ''' StartSelectedOperation fills these fields on the UI thread and the DoWork handlers read them
    ''' on a worker thread. They must be set before RunWorkerAsync, and the IsBusy checks keep a
    ''' second start from overwriting them while a run is in progress.
    ''' </summary>
    Private _profileName As String
    Private _operaSharedProfilePathInstall As String
    Private _operaProfilePathInstall As String
    Private _operaSharedProfilePathTemp As String
    Private _operaProfilePathTemp As String
    Private _operaSharedProfilePath As String
    Private _operaProfilePath As String
    Private _selectedFile As String
    Private _selectedPath As String
    Private _BWBackupOperaProfile As BackgroundWorker
    Private _BWRestoreOperaProfile As BackgroundWorker

    ''' <summary>
    ''' Runs once before the module is first used, so both workers exist before
    ''' StartSelectedOperation checks IsBusy or calls RunWorkerAsync. Each worker is given its own
    ''' DoWork, progress and completion handlers.
    ''' </summary>
    Sub New()
        _BWBackupOperaProfile = ZipBackup.CreateWorker(AddressOf workerBackupBrowser_DoWork, AddressOf workerBackupBrowser_ProgressChanged, AddressOf workerBackupBrowser_RunWorkerCompleted)
        _BWRestoreOperaProfile = ZipBackup.CreateWorker(AddressOf workerRestoreBrowser_DoWork, AddressOf workerRestoreBrowser_ProgressChanged, AddressOf workerRestoreBrowser_RunWorkerCompleted)
    End Sub

    'backup bw

    Private Sub workerBackupBrowser_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)

        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)

        ' Cancellation is checked only here, before any file is touched; once compression starts,
        ' the run ends in completion or an error.
        If _BWBackupOperaProfile.CancellationPending Then
            e.Cancel = True
            Return
        End If

        ' Creates the working folder and any missing parents, and leaves an existing folder as it
        ' is. The intermediate archives are written here, and this folder is later compressed as a
        ' whole.
        My.Computer.FileSystem.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Zalvara\Backup & Restore\opera")

        ' File.Create overwrites any file already at the chosen path.
        ' The three files are closed by Using even when a folder cannot be compressed.
        Using fileStreamOutBrowser As System.IO.FileStream = File.Create(_selectedFile),
              fileStreamOutMailProfile As System.IO.FileStream = File.Create(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Zalvara\Backup & Restore\opera\mail-profile.zip"),
              fileStreamOutOperaSharedprofile As System.IO.FileStream = File.Create(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Zalvara\Backup & Restore\opera\browser-profile.zip")
            ' Each ZipOutputStream writes into one of the three file streams; the two
            ' intermediates later become entries of the outer archive.
            Dim destinationStreamBrowser As New ZipOutputStream(fileStreamOutBrowser)
            Dim destinationStreamMailProfile As New ZipOutputStream(fileStreamOutMailProfile)
            Dim destinationStreamOperaSharedprofile As New ZipOutputStream(fileStreamOutOperaSharedprofile)

            ' Deflate level 3 on the 0 to 9 scale gives up some compression for speed.
            destinationStreamBrowser.SetLevel(3)
            destinationStreamMailProfile.SetLevel(3)
            destinationStreamOperaSharedprofile.SetLevel(3)

            destinationStreamBrowser.Password = ""
            destinationStreamMailProfile.Password = ""
            destinationStreamOperaSharedprofile.Password = ""

            ' Offset that strips the folder prefix so entry names are relative. For example, C:\P
            ' has length 4 and no trailing backslash, so the offset is 5 and C:\P\a\b.txt becomes
            ' a\b.txt. _selectedPath ends with a backslash, so its offset is just its length.
            Dim prefixDirBrowser As Integer = _selectedPath.Length + If(_selectedPath.EndsWith("\"), 0, 1)
            Dim prefixDirMailProfile As Integer = _operaProfilePath.Length + If(_operaProfilePath.EndsWith("\"), 0, 1)
            Dim prefixDirOperaSharedprofile As Integer = _operaSharedProfilePath.Length + If(_operaSharedProfilePath.EndsWith("\"), 0, 1)

            worker.ReportProgress(15)

            ' The mail archive must be complete before the working folder is compressed, because
            ' that step packs whatever bytes the intermediate file holds at that moment.
            CompressFolder(_operaProfilePath, destinationStreamMailProfile, prefixDirMailProfile)

            worker.ReportProgress(30)

            ' With IsStreamOwner set, Close writes the central directory and also closes the
            ' FileStream. File.Create opened the file without sharing, so the later read of the
            ' working folder needs it released.
            destinationStreamMailProfile.IsStreamOwner = True
            destinationStreamMailProfile.Close()

            CompressFolder(_operaSharedProfilePath, destinationStreamOperaSharedprofile, prefixDirOperaSharedprofile)

            worker.ReportProgress(50)

            destinationStreamOperaSharedprofile.IsStreamOwner = True
            destinationStreamOperaSharedprofile.Close()

            ' Packs the working folder, which now holds mail-profile.zip and browser-profile.zip,
            ' into the chosen file, so the outer archive contains the two inner archives at its
            ' root.
            CompressFolder(_selectedPath, destinationStreamBrowser, prefixDirBrowser)

            worker.ReportProgress(80)
            'Delete the created files

            My.Computer.FileSystem.DeleteFile(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Zalvara\Backup & Restore\opera\mail-profile.zip", UIOption.OnlyErrorDialogs, RecycleOption.DeletePermanently, UICancelOption.DoNothing)

            ' Both intermediates are deleted permanently, bypassing the Recycle Bin, and only
            ' errors show a dialog. Their bytes are already copied into the outer archive at this
            ' point.
            My.Computer.FileSystem.DeleteFile(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Zalvara\Backup & Restore\opera\browser-profile.zip", UIOption.OnlyErrorDialogs, RecycleOption.DeletePermanently, UICancelOption.DoNothing)

            worker.ReportProgress(100)

            ' Closing finishes the outer archive; until this point the chosen file has no central
            ' directory and cannot be opened as a zip.
            destinationStreamBrowser.IsStreamOwner = True
            destinationStreamBrowser.Close()
        End Using

    End Sub

    ''' <summary>
    ''' BackgroundWorker raises ProgressChanged on the thread that called RunWorkerAsync, which here
    ''' is the UI thread, so MainForm controls can be set directly.
    ''' </summary>
    Private Sub workerBackupBrowser_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs)

        ' Values of 10 or less leave the image unchanged. Backup reports 15 (Progress25), then 30
        ' and 50 (Progress50), then 80 and 100 (Progress100), so it never shows Progress75.
        If (e.ProgressPercentage > 10 And e.ProgressPercentage < 26) Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress25

        ElseIf (e.ProgressPercentage > 25 And e.ProgressPercentage < 51) Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress50

        ElseIf (e.ProgressPercentage > 50 And e.ProgressPercentage < 76) Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress75

        ElseIf (e.ProgressPercentage > 75) And (e.ProgressPercentage < 101) Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress100
        End If

    End Sub

    ''' <summary>
    ''' An exception thrown in DoWork is caught by BackgroundWorker and arrives here as e.Error, so
    ''' the message box is where backup failures surface.
    ''' </summary>
    Private Sub workerBackupBrowser_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)

        ' Every outcome re-enables the button. Only a run that ends without cancel or error shows
        ' the info message, and an error shows its own message.
        If e.Cancelled = True Then
            MainForm.DisableProgressbar()
        ElseIf e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
            MainForm.DisableProgressbar()
        Else
            InfoDialog.ShowInfoMessage()
            MainForm.DisableProgressbar()
        End If

    End Sub

    'browser restore bw
    Private Sub workerRestoreBrowser_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)

        ' As in backup, cancellation is checked only before the first archive is opened.
        If _BWRestoreOperaProfile.CancellationPending Then
            e.Cancel = True
            Return
        End If

        ' Declared outside Try so Finally can close whichever archives were opened before a
        ' failure; any still Nothing is skipped.
        Dim backupArchive As ZipFile = Nothing
        Dim browserArchive As ZipFile = Nothing
        Dim mailArchive As ZipFile = Nothing
        'open opera profile zip file
        Try
            Dim fsInOperaProfile As FileStream = File.OpenRead(_selectedFile)
            backupArchive = New ZipFile(fsInOperaProfile)
            If Not String.IsNullOrEmpty("") Then
                backupArchive.Password = ""
            End If
            worker.ReportProgress(10)
            ' First stage: unpack the chosen archive into the working folder. An archive made by
            ' backup holds browser-profile.zip and mail-profile.zip at its root, and the next two
            ' stages open them by those fixed names. If either is missing, File.OpenRead throws
            ' and the run ends with that error.
            For Each entry As ZipEntry In backupArchive
                ' Directory entries are skipped and folders are created from each file's path
                ' instead, so empty folders in an archive are not recreated.
                If Not entry.IsFile Then
                    Continue For
                End If
                Dim entryFileName As String = entry.Name
                ' A fresh 4 KB buffer per entry is used by StreamUtils.Copy.
                Dim buffer As Byte() = New Byte(4095) {}
                Dim zipStream As Stream = backupArchive.GetInputStream(entry)
                Dim fullZipToPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Zalvara\Backup & Restore\opera\", entryFileName)
                ' Entries whose resolved path falls outside the working folder, such as names with
                ' ..\ segments, are skipped instead of written.
                If Not IsPathInsideFolder(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Zalvara\Backup & Restore\opera\", fullZipToPath) Then
                    Continue For
                End If
                Dim directoryName As String = Path.GetDirectoryName(fullZipToPath)
                If directoryName.Length > 0 Then
                    Directory.CreateDirectory(directoryName)
                End If

                ' File.Create replaces any existing file of the same name.
                Using streamWriter As FileStream = File.Create(fullZipToPath)
                    StreamUtils.Copy(zipStream, streamWriter, buffer)
                End Using
            Next
            worker.ReportProgress(30)
            ' Second stage: the browser archive is unpacked into the shared profile folder chosen
            ' in StartSelectedOperation. Files with the same relative name are overwritten, and
            ' files not in the archive are left in place.
            Dim fsInOperaSharedprofile As FileStream = File.OpenRead(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Zalvara\Backup & Restore\opera\browser-profile.zip")
            browserArchive = New ZipFile(fsInOperaSharedprofile)
            For Each entry As ZipEntry In browserArchive

                If Not entry.IsFile Then
                    Continue For
                End If
                Dim entryFileName As String = entry.Name
                Dim buffer As Byte() = New Byte(4095) {}
                Dim zipStream As Stream = browserArchive.GetInputStream(entry)
                Dim fullZipToPath As String = Path.Combine(_operaSharedProfilePath, entryFileName)
                If Not IsPathInsideFolder(_operaSharedProfilePath, fullZipToPath) Then
                    Continue For
                End If
                Dim directoryName As String = Path.GetDirectoryName(fullZipToPath)
                If directoryName.Length > 0 Then
                    Directory.CreateDirectory(directoryName)
                End If

                Using streamWriter As FileStream = File.Create(fullZipToPath)
                    StreamUtils.Copy(zipStream, streamWriter, buffer)
                End Using
            Next
            worker.ReportProgress(45)

            ' Third stage: the mail archive is unpacked into the mail profile folder, with the
            ' same skip and overwrite rules.
            Dim fsInOperaMailProfile As FileStream = File.OpenRead(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Zalvara\Backup & Restore\opera\mail-profile.zip")
            mailArchive = New ZipFile(fsInOperaMailProfile)

            For Each entry As ZipEntry In mailArchive

                If Not entry.IsFile Then
                    Continue For
                End If
                Dim entryFileName As String = entry.Name
                Dim buffer As Byte() = New Byte(4095) {}
                Dim zipStream As Stream = mailArchive.GetInputStream(entry)
                Dim fullZipToPath As String = Path.Combine(_operaProfilePath, entryFileName)
                If Not IsPathInsideFolder(_operaProfilePath, fullZipToPath) Then
                    Continue For
                End If
                Dim directoryName As String = Path.GetDirectoryName(fullZipToPath)
                If directoryName.Length > 0 Then
                    Directory.CreateDirectory(directoryName)
                End If

                Using streamWriter As FileStream = File.Create(fullZipToPath)
                    StreamUtils.Copy(zipStream, streamWriter, buffer)
                End Using
            Next
            worker.ReportProgress(60)

        Finally
            ' Runs on success and on failure, and IsStreamOwner makes Close release each
            ' FileStream too. Because this is in Finally, 100 is reported even before an exception
            ' reaches RunWorkerCompleted.
            For Each archive As ZipFile In {backupArchive, browserArchive, mailArchive}
                If archive IsNot Nothing Then
                    archive.IsStreamOwner = True
                    archive.Close()
                End If
            Next
            worker.ReportProgress(100)

        End Try

    End Sub

    Private Sub workerRestoreBrowser_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)

        ' Restore reports 10 first, which is below every range and leaves the image unchanged. It
        ' then reports 30 and 45 (Progress50), 60 (Progress75) and 100 (Progress100).
        If (e.ProgressPercentage > 10 And e.ProgressPercentage < 26) Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress25

        ElseIf (e.ProgressPercentage > 25 And e.ProgressPercentage < 51) Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress50

        ElseIf (e.ProgressPercentage > 50 And e.ProgressPercentage < 76) Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress75

        ElseIf (e.ProgressPercentage > 75) And (e.ProgressPercentage < 101) Then
            MainForm.ProgressBar1.Image = LocalizedResources.Progress100
        End If
    End Sub

    ''' <summary>
    ''' Handles the restore outcome the same way as the backup completion: a DoWork exception
    ''' arrives as e.Error and is shown, and a run without cancel or error shows the info message.
    ''' </summary>
    Private Sub workerRestoreBrowser_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

        If e.Cancelled = True Then
            MainForm.DisableProgressbar()
        ElseIf e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
            MainForm.DisableProgressbar()
        Else
            InfoDialog.ShowInfoMessage()
            MainForm.DisableProgressbar()
        End If

    End Sub
    'browser end restore

    Public Sub PopulateProfileList()
        ' Adds the single entry this module handles to the form's list.
        MainForm.ModList.Items.Add(UiText.OperaProfileName)
    End Sub

    Public Sub StartSelectedOperation()

        ' Opera keeps its browser profile in the roaming AppData folder and its mail in the local
        ' one; an installation that carries its own profile keeps both in the program folder.
        _profileName = UiText.OperaProfileName
        ' The browser folder and the mail folder are chosen separately. A program-folder profile
        ' and a per-user mail folder can therefore be combined when only one of the program-folder
        ' paths exists.
        _operaSharedProfilePathInstall = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Opera\profile"
        _operaProfilePathInstall = _operaSharedProfilePathInstall & "\mail"
        _operaSharedProfilePathTemp = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Opera Software"
        _operaProfilePathTemp = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Opera Software"

        If My.Computer.FileSystem.DirectoryExists(_operaSharedProfilePathInstall) Then
            _operaSharedProfilePath = _operaSharedProfilePathInstall
        Else
            _operaSharedProfilePath = _operaSharedProfilePathTemp
        End If

        If My.Computer.FileSystem.DirectoryExists(_operaProfilePathInstall) Then
            _operaProfilePath = _operaProfilePathInstall
        Else
            _operaProfilePath = _operaProfilePathTemp
        End If

        'Check if Opera is running
        Dim myProcesses As Process() = Process.GetProcesses()
        ' The first matching process shows the close-program message and returns before any dialog
        ' opens or worker starts.
        For i As Integer = 0 To myProcesses.Length - 1
            If ZipBackup.HasProcessName(myProcesses(i), UiText.OperaProcessName) Then
                ' The message is the prefix, the profile name and the suffix, joined by single
                ' spaces.
                Dim messageParts() As String = {LocalizedText.CloseProgramPrefix, " ", _profileName, " ", LocalizedText.CloseProgramSuffix}
                MessageBox.Show(String.Concat(messageParts))
                Exit Sub
            End If
        Next

        'End of check

        'Check that Opera folder exists

        If My.Computer.FileSystem.DirectoryExists(_operaSharedProfilePath) Then

            'Check if back up to a file is selected
            If MainForm.ProfilesBackupFile.Checked Then
                ' Backup runs when the backup option is checked and restore when the restore one
                ' is. With neither checked, nothing happens.
                Try
                    'If yes: browse to find out the backup destination
                    MainForm.SaveFileDialog1.FileName = _profileName
                    ' The dialog starts with the profile name as the file name. Cancelling it
                    ' starts nothing and calls DisableProgressbar.
                    If MainForm.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        ' While a backup is running, this branch does nothing, so the fields that
                        ' run reads stay untouched.
                        If _BWBackupOperaProfile.IsBusy <> True Then

                            ' change controls
                            MainForm.StartButton.Enabled = False

                            ' start the asynchronous operation
                            _selectedPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Zalvara\Backup & Restore\opera\"

                            _selectedFile = MainForm.SaveFileDialog1.FileName

                            ' _selectedPath points at the working folder, so the worker packs the
                            ' intermediates, not the profile folders directly, into _selectedFile.
                            ' Both fields are set before this call because DoWork reads them on
                            ' the worker thread.
                            _BWBackupOperaProfile.RunWorkerAsync()

                        End If
                    Else
                        MainForm.DisableProgressbar()

                    End If
                Catch ex As Exception
                    ' Only errors from the dialog or from starting the worker land here and go to
                    ' standard error; errors inside DoWork reach RunWorkerCompleted instead.
                    Console.Error.WriteLine("exception: {0}", ex.ToString())

                End Try

            ElseIf MainForm.ModuleInfoBackupfile.Checked Then
                'If not, check if restore from a file is selected

                Try

                    ' Restore asks for an existing archive; a cancelled dialog only calls
                    ' DisableProgressbar.
                    If MainForm.ModuleinfoOpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        If _BWRestoreOperaProfile.IsBusy <> True Then
                            MainForm.StartButton.Enabled = False
                            _selectedPath = _operaSharedProfilePathInstall
                            _selectedFile = MainForm.ModuleinfoOpenFileDialog1.FileName

                            _BWRestoreOperaProfile.RunWorkerAsync()

                        End If
                    Else
                        MainForm.DisableProgressbar()

                    End If
                Catch ex As Exception
                    Console.Error.WriteLine("exception: {0}", ex.ToString())

                End Try

            End If

            'Display message if Opera not installed
        Else
            ' Shown when neither candidate browser folder exists; the mail folder's existence is
            ' not tested here.
            MessageBox.Show(LocalizedText.ProgramFolderNotFoundText, LocalizedText.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Recursively adds every file under folderPath, writing the files of each folder before its
    ''' subfolders. folderOffset stays the top folder's offset throughout, so nested files keep
    ''' paths relative to that top folder. Folders with no files add no entry.
    ''' </summary>
    Private Sub CompressFolder(folderPath As String, zipStream As ZipOutputStream, folderOffset As Integer)

        Dim files As String()
        files = Directory.GetFiles(folderPath)
        Dim filename As String
        For Each filename In files
            Dim fi As New FileInfo(filename)

            Dim entryName As String = filename.Substring(folderOffset)
            ' CleanName puts the relative path into zip form with forward slashes, so a\b.txt is
            ' stored as a/b.txt.
            entryName = ZipEntry.CleanName(entryName)
            Dim newEntry As New ZipEntry(entryName)
            newEntry.DateTime = fi.LastWriteTime
            ' Size and date are taken from the file before its content is copied.
            newEntry.Size = fi.Length

            zipStream.PutNextEntry(newEntry)

            Dim buffer As Byte() = New Byte(4095) {}
            Using streamReader As FileStream = File.OpenRead(filename)
                StreamUtils.Copy(streamReader, zipStream, buffer)
            End Using
            ' Each entry is finished before the next PutNextEntry.
            zipStream.CloseEntry()
        Next

        Dim folders As String() = Directory.GetDirectories(folderPath)
        For Each folder As String In folders

            CompressFolder(folder, zipStream, folderOffset)
        Next

    End Sub

    ''' <summary>
    ''' Resolves both paths to absolute form and tests whether the target starts with the base
    ''' folder plus a trailing separator, ignoring case. The separator stops a sibling with a longer
    ''' name from matching: C:\data\opera2\x fails because the test is against C:\data\opera\. An
    ''' empty base means the current directory.
    ''' </summary>
    Private Function IsPathInsideFolder(baseFolder As String, targetPath As String) As Boolean
        Dim root As String
        If String.IsNullOrEmpty(baseFolder) Then
            root = Directory.GetCurrentDirectory()
        Else
            root = Path.GetFullPath(baseFolder)
        End If
        If Not root.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            root &= Path.DirectorySeparatorChar
        End If
        ' GetFullPath collapses .. segments first, so C:\data\opera\..\x becomes C:\data\x and
        ' fails the test.
        Return Path.GetFullPath(targetPath).StartsWith(root, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Unpacks every file entry into outFolder with the same containment check and overwrite
    ''' behaviour as the restore stages, and sets a password only when one is given. Finally closes
    ''' the archive, and through IsStreamOwner its file stream, even if extraction fails.
    ''' </summary>
    Public Sub ExtractZipArchive(archiveFilenameIn As String, password As String, outFolder As String)
        Dim archive As ZipFile = Nothing
        Try

            Dim fsIn As FileStream = File.OpenRead(archiveFilenameIn)
            archive = New ZipFile(fsIn)
            If Not String.IsNullOrEmpty(password) Then
                archive.Password = password
            End If
            For Each entry As ZipEntry In archive
                If Not entry.IsFile Then
                    Continue For
                End If
                Dim entryFileName As String = entry.Name
                Dim buffer As Byte() = New Byte(4095) {}
                Dim zipStream As Stream = archive.GetInputStream(entry)
                Dim fullZipToPath As String = Path.Combine(outFolder, entryFileName)
                If Not IsPathInsideFolder(outFolder, fullZipToPath) Then
                    Continue For
                End If
                Dim directoryName As String = Path.GetDirectoryName(fullZipToPath)
                If directoryName.Length > 0 Then
                    Directory.CreateDirectory(directoryName)
                End If

                Using streamWriter As FileStream = File.Create(fullZipToPath)
                    StreamUtils.Copy(zipStream, streamWriter, buffer)
                End Using
            Next
        Finally
            If archive IsNot Nothing Then
                archive.IsStreamOwner = True
                archive.Close()
            End If
        End Try
    End Sub
End Module
