' Zips a folder into a backup archive and extracts such an archive back into a folder, each job on
' its own BackgroundWorker built in the module constructor. StartBackup refuses to run while a
' process with the given name is alive or when the folder is missing. Then, by which MainForm
' option is checked, it asks for a file and starts the backup or the restore worker. backupName,
' folderPath and backupFilePath are module fields set before RunWorkerAsync and read by the DoWork
' handlers. Workers report fixed percentages that the progress handlers turn into one of four
' images, and the completed handlers reset the progress bar.
Imports System.IO

Module ZipBackup
#Region "Zip Backup Functions"
    'Zip Backup Functions Variables
    Private backupFilePath As String
    ''' <summary>
    ''' Root folder that is zipped on backup and extracted into on restore, and also the base that
    ''' entry names are made relative to.
    ''' </summary>
    Private folderPath As String

    Private backupWorker As System.ComponentModel.BackgroundWorker
    Private restoreWorker As System.ComponentModel.BackgroundWorker
    Private extraWorker As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Written as the archive comment on backup and compared with the archive comment on restore.
    ''' </summary>
    Private backupName As String

    ''' <summary>
    ''' The module constructor runs once, before the module is first used, so both workers exist by
    ''' the time StartBackup checks IsBusy.
    ''' </summary>
    Sub New()
        backupWorker = ZipBackup.CreateWorker(AddressOf BackupWorker_DoWork, AddressOf BackupWorker_ProgressChanged, AddressOf BackupWorker_RunWorkerCompleted)
        restoreWorker = ZipBackup.CreateWorker(AddressOf RestoreWorker_DoWork, AddressOf RestoreWorker_ProgressChanged, AddressOf RestoreWorker_RunWorkerCompleted)
    End Sub

    ' Makes a worker that reports progress, hooked to its three handlers.
    Friend Function CreateWorker(doWork As System.ComponentModel.DoWorkEventHandler, progress As System.ComponentModel.ProgressChangedEventHandler, completed As System.ComponentModel.RunWorkerCompletedEventHandler) As System.ComponentModel.BackgroundWorker
        Dim worker As New System.ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        AddHandler worker.DoWork, doWork
        AddHandler worker.ProgressChanged, progress
        AddHandler worker.RunWorkerCompleted, completed
        Return worker
    End Function

    ' Whether a process has the given name, ignoring case. Under Mono a process that has ended since
    ' the list was taken can no longer tell its name, and it is passed over.
    Friend Function HasProcessName(process As System.Diagnostics.Process, name As String) As Boolean
        Try
            Return UCase(process.ProcessName) = UCase(name)
        Catch exception As InvalidOperationException
            Return False
        End Try
    End Function

    'ZipBackup Functions
    'The ZipBackup Routine
    Private Sub BackupWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        ' Cancellation is checked only here, before any file is touched, so once zipping starts
        ' the run goes to the end.
        If backupWorker.CancellationPending Then
            e.Cancel = True
            Exit Sub
        Else
            ' Reports 10, 30, 70 and 100, and the progress handler ignores 10, so the images shown
            ' are the 50, 75 and 100 ones.
            worker.ReportProgress(10)
            ' Using closes the output file even when a source file cannot be read.
            Using outputFile As IO.FileStream = IO.File.Create(backupFilePath)
                Dim zipStream As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(outputFile)
                ' Entries end up at level 2, because AddFolderToZip calls SetLevel(2) before each
                ' entry.
                zipStream.SetLevel(3)
                zipStream.Password = ""
                worker.ReportProgress(30)
                Dim folderLength As Integer = folderPath.Length
                Dim separatorOffset As Integer
                If folderPath.EndsWith("\") Then
                    separatorOffset = 0
                Else
                    separatorOffset = 1
                End If
                ' Adds the length of the folder path to its missing separator, e.g. C:\Game gives
                ' 7 + 1 = 8 and C:\Game\ gives 8 + 0 = 8, so C:\Game\sub\a.txt becomes sub\a.txt
                ' either way.
                Dim prefixLength As Integer = folderLength + separatorOffset
                AddFolderToZip(folderPath, zipStream, prefixLength)
                worker.ReportProgress(70)
                ' With IsStreamOwner set, Close writes the central directory and comment and then
                ' closes outputFile too.
                zipStream.IsStreamOwner = True
                zipStream.Close()
            End Using
            worker.ReportProgress(100)
        End If
    End Sub
    Private Sub BackupWorker_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs)
        ' Maps a percentage to a quarter image: 11-25, 26-50, 51-75 and 76-100, while 10 and below
        ' leaves the image as it is.
        If e.ProgressPercentage > 10 And e.ProgressPercentage < 26 Then
            My.Forms.MainForm.ProgressBar1.Image = LocalizedResources.Progress25
        ElseIf e.ProgressPercentage > 25 And e.ProgressPercentage < 51 Then
            My.Forms.MainForm.ProgressBar1.Image = LocalizedResources.Progress50
        ElseIf e.ProgressPercentage > 50 And e.ProgressPercentage < 76 Then
            My.Forms.MainForm.ProgressBar1.Image = LocalizedResources.Progress75
        ElseIf e.ProgressPercentage > 75 And e.ProgressPercentage < 101 Then
            My.Forms.MainForm.ProgressBar1.Image = LocalizedResources.Progress100
        End If
    End Sub
    ''' <summary>
    ''' Every outcome calls DisableProgressbar. Only a normal finish shows the info message; an
    ''' error shows its own.
    ''' </summary>
    Private Sub BackupWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If e.Cancelled Then
            My.Forms.MainForm.DisableProgressbar()
        ElseIf e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
            My.Forms.MainForm.DisableProgressbar()
        Else
            InfoDialog.ShowInfoMessage()
            My.Forms.MainForm.DisableProgressbar()
        End If
    End Sub

    'ZipRestored Functions
    Private Sub RestoreWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        If restoreWorker.CancellationPending Then
            e.Cancel = True
            Exit Sub
        Else
            Dim zip As ICSharpCode.SharpZipLib.Zip.ZipFile = Nothing
            Try
                ' Not wrapped in Using, because ZipFile is made owner of this stream in Finally,
                ' so zip.Close closes it.
                Dim inputFile As IO.FileStream = IO.File.OpenRead(backupFilePath)
                zip = New ICSharpCode.SharpZipLib.Zip.ZipFile(inputFile)
                If Not String.IsNullOrEmpty("") Then
                    zip.Password = ""
                End If
                'Force Check
                If zip.ZipFileComment.ToString <> backupName AndAlso (zip.ZipFileComment.ToString <> "" And zip.ZipFileComment.ToString <> "PROVA COMMENTO") Then
                    ' Reached when the archive comment is neither backupName, nor empty, nor the
                    ' one fixed literal, so archives with no comment are always accepted.
                    MessageBox.Show(String.Format("You have choosed {0}, but the backup file is associated to {1}", backupName, zip.ZipFileComment.ToString))
                    ' Nothing was restored, so the run ends as cancelled, without the info message.
                    e.Cancel = True
                    ' Exit Sub still runs Finally, which reports 100 and closes the archive before
                    ' the completed handler sees the cancel.
                    Exit Sub
                End If
                worker.ReportProgress(20)
                Dim baseFullPath As String = IO.Path.GetFullPath(folderPath)
                If Not baseFullPath.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then
                    ' The trailing separator keeps the prefix test exact: base C:\Game\ does not
                    ' match a target in C:\Game2.
                    baseFullPath &= IO.Path.DirectorySeparatorChar.ToString()
                End If
                For Each entry As ICSharpCode.SharpZipLib.Zip.ZipEntry In zip
                    ' Directory entries are skipped, and folders are created from each file's own
                    ' path instead.
                    If Not entry.IsFile Then
                        Continue For
                    End If
                    Dim entryName As String = entry.Name
                    Dim buffer As Byte() = New Byte(4095) {}
                    Dim targetPath As String = IO.Path.GetFullPath(IO.Path.Combine(folderPath, entryName))
                    ' Entries whose resolved path falls outside the target folder, such as
                    ' ..\x.dat, are left out, and the comparison ignores case.
                    If Not targetPath.StartsWith(baseFullPath, StringComparison.OrdinalIgnoreCase) Then
                        Continue For
                    End If
                    Dim entryStream As Stream = zip.GetInputStream(entry)
                    Dim targetDirectory As String = IO.Path.GetDirectoryName(targetPath)

                    If targetDirectory.Length > 0 Then
                        IO.Directory.CreateDirectory(targetDirectory)
                    End If
                    ' Skip desktop.ini
                    If Not targetPath.Contains("desktop.ini") Then
                        ' The test is case-sensitive and runs on the whole path, so any path
                        ' containing desktop.ini is skipped while Desktop.ini is still written.
                        Using output As FileStream = IO.File.Create(targetPath)
                            ICSharpCode.SharpZipLib.Core.StreamUtils.Copy(entryStream, output, buffer)
                        End Using
                    End If
                Next
                ' Restore reports 20, 40 and 100, which select the 25, 50 and 100 images.
                worker.ReportProgress(40)
            Finally
                If zip IsNot Nothing Then
                    ' Runs whenever the archive opened, including after an error or a comment
                    ' mismatch, so the bar reaches 100 before the completed handler resets it.
                    worker.ReportProgress(100)
                    zip.IsStreamOwner = True
                    zip.Close()
                End If
            End Try
        End If
    End Sub
    Private Sub RestoreWorker_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs)
        If e.ProgressPercentage > 10 And e.ProgressPercentage < 26 Then
            My.Forms.MainForm.ProgressBar1.Image = LocalizedResources.Progress25
        ElseIf e.ProgressPercentage > 25 And e.ProgressPercentage < 51 Then
            My.Forms.MainForm.ProgressBar1.Image = LocalizedResources.Progress50
        ElseIf e.ProgressPercentage > 50 And e.ProgressPercentage < 76 Then
            My.Forms.MainForm.ProgressBar1.Image = LocalizedResources.Progress75
        ElseIf e.ProgressPercentage > 75 And e.ProgressPercentage < 101 Then
            My.Forms.MainForm.ProgressBar1.Image = LocalizedResources.Progress100
        End If
    End Sub
    Private Sub RestoreWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' Has the same three outcomes as the backup handler, and a comment mismatch lands in the
        ' Cancelled branch, so no info message shows.
        If e.Cancelled Then
            My.Forms.MainForm.DisableProgressbar()
        ElseIf e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
            My.Forms.MainForm.DisableProgressbar()
        Else
            InfoDialog.ShowInfoMessage()
            My.Forms.MainForm.DisableProgressbar()
        End If
    End Sub

#End Region

    Public Sub AddBackupItem(item As String)
        ' Appends the text to MainForm's ModList list.
        My.Forms.MainForm.ModList.Items.Add(item)
    End Sub
    Public Sub StartBackup(name As String, processName As String, folder As String)
        backupName = name
        ' Any running process named processName, compared without regard to case, stops the whole
        ' job with a message, and the loop ends at the first match.
        Dim processes As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcesses()
        For index As Integer = 0 To processes.Length - 1

            If ZipBackup.HasProcessName(processes(index), processName) Then
                Dim parts As String() = New String() {LocalizedText.CloseProgramPrefix, " ", backupName, " ", LocalizedText.CloseProgramSuffix}
                MessageBox.Show(String.Concat(parts))
                My.Forms.MainForm.DisableProgressbar()
                Exit Sub
            Else
                Continue For
            End If
        Next
        ' The folder must exist for both backup and restore, and when neither option is checked
        ' nothing starts and no message shows.
        If My.Computer.FileSystem.DirectoryExists(folder) Then
            If My.Forms.MainForm.ProfilesBackupFile.Checked Then
                ' Only errors from the dialogs or from RunWorkerAsync land in this Catch, while
                ' errors inside DoWork come back as e.Error in the completed handler.
                Try
                    My.Forms.MainForm.SaveFileDialog1.FileName = backupName
                    If My.Forms.MainForm.SaveFileDialog1.ShowDialog = DialogResult.OK Then
                        ' If the worker is still busy the chosen file is ignored, and the fields
                        ' are left alone so the running job keeps its paths.
                        If backupWorker.IsBusy <> True Then
                            My.Forms.MainForm.StartButton.Enabled = False
                            folderPath = folder
                            backupFilePath = My.Forms.MainForm.SaveFileDialog1.FileName
                            backupWorker.RunWorkerAsync()
                        End If
                    Else
                        ' Cancelling the dialog resets the progress bar and starts nothing.
                        My.Forms.MainForm.DisableProgressbar()
                        Exit Sub
                    End If
                Catch exception As Exception
                    ' if the file cannot be created.
                    Console.Error.WriteLine("exception: {0}", exception.ToString())
                End Try
            ElseIf My.Forms.MainForm.ModuleInfoBackupfile.Checked Then
                Try
                    ' Restore opens an existing archive instead of saving a new one, and the rest
                    ' mirrors the backup branch.
                    If My.Forms.MainForm.ModuleinfoOpenFileDialog1.ShowDialog = DialogResult.OK Then
                        If restoreWorker.IsBusy <> True Then
                            My.Forms.MainForm.StartButton.Enabled = False
                            folderPath = folder
                            backupFilePath = My.Forms.MainForm.ModuleinfoOpenFileDialog1.FileName
                            restoreWorker.RunWorkerAsync()
                        End If
                    Else
                        My.Forms.MainForm.DisableProgressbar()
                        Exit Sub
                    End If
                Catch exception As Exception
                    ' if the file cannot be created.
                    Console.Error.WriteLine("exception: {0}", exception.ToString())
                End Try
            End If
        Else
            MessageBox.Show(LocalizedText.ProgramFolderNotFoundText, LocalizedText.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Adds the folder's files first, then recurses into each subfolder with the same prefixLength,
    ''' so every entry name stays relative to the top folder, and folders without files add no
    ''' entry.
    ''' </summary>
    Private Sub AddFolderToZip(folder As String, zipStream As ICSharpCode.SharpZipLib.Zip.ZipOutputStream, prefixLength As Integer)
        Dim files As String() = Directory.GetFiles(folder)
        For Each filePath As String In files
            Dim info As System.IO.FileInfo = New FileInfo(filePath)
            Dim entryName As String = filePath.Substring(prefixLength)
            ' CleanName turns backslashes into forward slashes and drops any drive or leading
            ' slash, the form that zip entry names use.
            entryName = ICSharpCode.SharpZipLib.Zip.ZipEntry.CleanName(entryName)
            Dim entry As New ICSharpCode.SharpZipLib.Zip.ZipEntry(entryName)
            entry.DateTime = info.LastWriteTime
            zipStream.UseZip64 = ICSharpCode.SharpZipLib.Zip.UseZip64.Off
            zipStream.SetLevel(2)
            entry.Size = info.Length
            zipStream.PutNextEntry(entry)
            ' Sets the archive comment, which is written when the stream closes. Repeating it for
            ' each entry leaves the same value, and a tree with no files anywhere never sets it.
            zipStream.SetComment(backupName)
            Dim buffer As Byte() = New Byte(4095) {}
            Using input As FileStream = File.OpenRead(filePath)
                ICSharpCode.SharpZipLib.Core.StreamUtils.Copy(input, zipStream, buffer)
            End Using
            zipStream.CloseEntry()
        Next
        Dim folders As String() = Directory.GetDirectories(folder)
        For Each subFolder As String In folders
            AddFolderToZip(subFolder, zipStream, prefixLength)
        Next
    End Sub
End Module
