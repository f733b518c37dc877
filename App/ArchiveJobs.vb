' Backs up a program folder into a zip archive and restores an archive back into that folder,
' using BackgroundWorker threads, and reads or writes values under a registry key.
' StartArchiveOperation is the entry point. It refuses to run while a matching process is open.
' Otherwise it uses whichever option is checked on MainForm, asks for an archive path, stores that
' path and the folder in the shared module fields, and starts the zip or unzip worker. The DoWork
' handlers read those fields on the worker thread, and the completion handlers re-enable
' StartButton on the UI thread.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.Win32
Imports System.ComponentModel

Module ArchiveJobs
    ''' <summary>
    ''' Shared between StartArchiveOperation, which sets them before starting a worker, and the
    ''' DoWork handlers, which read them. sourceFolder is the folder that gets zipped on backup and
    ''' the folder that receives the files on restore.
    ''' </summary>
    Dim archivePath, sourceFolder As String
    Dim zipWorker As BackgroundWorker
    Dim unzipWorker As BackgroundWorker
    Dim spareWorker As BackgroundWorker

    ''' <summary>
    ''' A module constructor runs once, before the first use of any module member, so both workers
    ''' exist before StartArchiveOperation checks IsBusy on them.
    ''' </summary>
    Sub New()
        zipWorker = ZipBackup.CreateWorker(AddressOf ZipWorker_DoWork, AddressOf ZipWorker_ProgressChanged, AddressOf ZipWorker_RunWorkerCompleted)
        unzipWorker = ZipBackup.CreateWorker(AddressOf UnzipWorker_DoWork, AddressOf UnzipWorker_ProgressChanged, AddressOf UnzipWorker_RunWorkerCompleted)
    End Sub

    Private Sub ZipWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        ' This method will run on a thread other than the UI thread.
        ' Be sure not to manipulate any Windows Forms controls created
        ' on the UI thread from this method.
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)

        ' Cancellation is checked only once, before any file is created. After this point a run
        ' always goes to completion or stops on an exception.
        If zipWorker.CancellationPending Then
            e.Cancel = True
            Return
        End If

        ' The progress values 10, 40, 70 and 100 are fixed milestones and do not measure how much
        ' of the folder has been written.
        worker.ReportProgress(10)

        Dim prefixLength As Integer
        ' Using closes the archive file even when a source file cannot be read.
        Using fileStream As FileStream = File.Create(archivePath)
            Dim zipStream As New ZipOutputStream(fileStream)
            With zipStream
                .SetLevel(3)
                .Password = ""

                worker.ReportProgress(40)
                ' Sets how many leading characters to cut from each path so entry names are
                ' relative to the folder. For example, "C:\Game\Mods" has length 12 and no
                ' trailing backslash, so the value is 13, and "C:\Game\Mods\sub\a.txt" becomes
                ' "sub\a.txt".
                prefixLength = sourceFolder.Length + If(sourceFolder.EndsWith("\"), 0, 1)
                AddFolderToZip(sourceFolder, zipStream, prefixLength)
                worker.ReportProgress(70)
                ' With IsStreamOwner set, closing the zip stream writes the central directory and
                ' also closes fileStream.
                .IsStreamOwner = True
                .Close()
            End With
        End Using
        worker.ReportProgress(100)
    End Sub

    Private Sub ZipWorker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        ' This method will run on the UI thread. It can be used
        ' to update the UI as the computation progresses.
    End Sub

    ''' <summary>
    ''' StartButton is re-enabled on every outcome. The info message appears only on success, and an
    ''' exception from DoWork shows its own message.
    ''' </summary>
    Private Sub ZipWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        ' This method will be called when the worker has completed or be cancelled
        ' All the Visual controls are available here
        If e.Cancelled Then
            My.Forms.MainForm.StartButton.Enabled = True
        ElseIf e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
            My.Forms.MainForm.StartButton.Enabled = True
        Else
            InfoDialog.ShowInfoMessage()
            My.Forms.MainForm.StartButton.Enabled = True
        End If
    End Sub

    Private Sub UnzipWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)

        ' There is no Catch here. An exception from opening or extracting the archive reaches
        ' UnzipWorker_RunWorkerCompleted as e.Error, after Finally has closed the archive.
        If unzipWorker.CancellationPending Then
            e.Cancel = True
            Return
        End If

        Dim archive As ZipFile = Nothing
        Try
            Dim fileStream As FileStream = File.OpenRead(archivePath)
            archive = New ZipFile(fileStream)
            If Not String.IsNullOrEmpty("") Then
                archive.Password = ""
            End If
            For Each entry As ZipEntry In archive
                ' Directory entries are skipped. The folders a file needs are created from its own
                ' path further down.
                If Not entry.IsFile Then
                    Continue For
                End If
                Dim entryName As String = entry.Name
                Dim buffer As Byte() = New Byte(4095) {}
                Dim entryStream As Stream = archive.GetInputStream(entry)
                Dim targetPath As String = Path.Combine(sourceFolder, entryName)
                ' Skips any entry whose resolved path falls outside sourceFolder. For example,
                ' "../x.dll" under "C:\Game\Mods" resolves to "C:\Game\x.dll" and is not written.
                ' Its entry stream is closed before moving on.
                If Not IsInsideFolder(sourceFolder, targetPath) Then
                    entryStream.Close()
                    Continue For
                End If
                Dim targetDirectory As String = Path.GetDirectoryName(targetPath)
                If targetDirectory.Length > 0 Then
                    Directory.CreateDirectory(targetDirectory)
                End If
                ' File.Create overwrites any existing file of the same name in the target folder.
                Using outputStream As FileStream = File.Create(targetPath)
                    StreamUtils.Copy(entryStream, outputStream, buffer)
                End Using
            Next
        Finally
            If archive IsNot Nothing Then
                archive.IsStreamOwner = True
                archive.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Resolves both paths to full form, so ".." segments are collapsed before the prefix test. The
    ''' test ignores case. The separator added to the base keeps "C:\Game\ModsOld\x" from matching
    ''' the base "C:\Game\Mods". An empty base stands for the current directory.
    ''' </summary>
    Private Function IsInsideFolder(ByVal baseFolder As String, ByVal candidate As String) As Boolean
        Dim basePath As String = Path.GetFullPath(If(String.IsNullOrEmpty(baseFolder), ".", baseFolder))
        If Not basePath.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            basePath &= Path.DirectorySeparatorChar
        End If
        Dim fullPath As String = Path.GetFullPath(candidate)
        Return fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub UnzipWorker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)

    End Sub

    ''' <summary>
    ''' Behaves the same as the zip completion handler. StartButton is re-enabled on every outcome.
    ''' </summary>
    Private Sub UnzipWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)

        If e.Cancelled Then
            My.Forms.MainForm.StartButton.Enabled = True
        ElseIf e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
            My.Forms.MainForm.StartButton.Enabled = True
        Else
            InfoDialog.ShowInfoMessage()
            My.Forms.MainForm.StartButton.Enabled = True
        End If
    End Sub

    Public Sub AddComboItem(ByVal item As String)
        My.Forms.MainForm.ModList.Items.Add(item)
    End Sub

    ''' <summary>
    ''' The process name is checked before the folder. If any running process matches, the user is
    ''' asked to close the program and nothing else happens.
    ''' </summary>
    Public Sub StartArchiveOperation(ByVal fileName As String, ByVal processName As String, ByVal folder As String)
        Dim i As Integer
        Dim processes() As Process
        processes = Process.GetProcesses()
        For i = 0 To processes.Length - 1
            If ZipBackup.HasProcessName(processes(i), processName) Then
                MessageBox.Show(LocalizedText.CloseProgramPrefix + " " + fileName + " " + LocalizedText.CloseProgramSuffix)
                Exit Sub
            End If
        Next i
        If My.Computer.FileSystem.DirectoryExists(folder) Then
            ' The backup option takes precedence over the restore option. If neither is checked,
            ' nothing happens.
            If My.Forms.MainForm.ProfilesBackupFile.Checked Then
                Try
                    My.Forms.MainForm.SaveFileDialog1.FileName = fileName
                    ' The IsBusy test keeps a second run from starting while the shared fields are
                    ' still being used by a running one. The fields are assigned before
                    ' RunWorkerAsync so the worker sees the new values.
                    If My.Forms.MainForm.SaveFileDialog1.ShowDialog() = DialogResult.OK AndAlso Not zipWorker.IsBusy Then
                        My.Forms.MainForm.StartButton.Enabled = False
                        sourceFolder = folder
                        archivePath = My.Forms.MainForm.SaveFileDialog1.FileName
                        zipWorker.RunWorkerAsync()
                    End If
                Catch exception As Exception
                    ' A failure while showing the dialog or starting the worker is written only to
                    ' the error console. StartButton may already have been disabled at that point.
                    Console.Error.WriteLine("exception: {0}", exception.ToString())
                End Try
            ElseIf My.Forms.MainForm.ModuleInfoBackupfile.Checked Then
                Try
                    If My.Forms.MainForm.ModuleinfoOpenFileDialog1.ShowDialog() = DialogResult.OK AndAlso Not unzipWorker.IsBusy Then
                        My.Forms.MainForm.StartButton.Enabled = False
                        sourceFolder = folder
                        archivePath = My.Forms.MainForm.ModuleinfoOpenFileDialog1.FileName
                        unzipWorker.RunWorkerAsync()
                    End If
                Catch exception As Exception
                    Console.Error.WriteLine("exception: {0}", exception.ToString())
                End Try
            End If
            Exit Sub
        Else
            MessageBox.Show(LocalizedText.ProgramFolderNotFoundText, LocalizedText.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Walks the folder depth-first, adding files before recursing into subfolders. Every level
    ''' uses the same prefixLength, so entry names keep their subfolder path. Folders that contain
    ''' no files produce no entries.
    ''' </summary>
    Private Sub AddFolderToZip(ByVal folder As String, ByVal zipStream As ZipOutputStream, ByVal prefixLength As Integer)
        Dim files As String() = Directory.GetFiles(folder)
        For Each filePath As String In files
            Dim info As New FileInfo(filePath)
            Dim entryName As String = filePath.Substring(prefixLength)
            ' CleanName turns backslashes into the forward slashes that zip entry names use, so
            ' "sub\a.txt" becomes "sub/a.txt".
            entryName = ZipEntry.CleanName(entryName)
            Dim entry As New ZipEntry(entryName)
            entry.DateTime = info.LastWriteTime
            zipStream.UseZip64 = UseZip64.Off
            ' Called before each PutNextEntry, so entries are written at level 2 instead of the
            ' level 3 that the caller sets.
            zipStream.SetLevel(2)
            entry.Size = info.Length
            zipStream.PutNextEntry(entry)
            ' The archive comment is set again for every file, and the value set last is the one
            ' written when the stream closes.
            zipStream.SetComment(UiText.ArchiveComment())
            Dim buffer As Byte() = New Byte(4095) {}
            Using inputStream As FileStream = File.OpenRead(filePath)
                StreamUtils.Copy(inputStream, zipStream, buffer)
            End Using
            zipStream.CloseEntry()
        Next
        Dim directories As String() = Directory.GetDirectories(folder)
        Dim d As String
        For Each d In directories
            AddFolderToZip(d, zipStream, prefixLength)
        Next
    End Sub

    ''' <summary>
    ''' The default from UiText is passed by reference, and ReadRegistryValue replaces it with what
    ''' it reads. Any failure is only written to the console.
    ''' </summary>
    Public Sub ShowRegistryValue()
        Dim key As RegistryKey = Registry.CurrentUser
        Dim keyname As String = UiText.RegistryKeyName()
        Dim valuename As String = UiText.RegistryValueName()
        Dim value As Object = UiText.RegistryDefaultValue()
        ReadRegistryValue(key, keyname, valuename, value)
    End Sub

    ''' <summary>
    ''' Creates the subkey when it cannot be opened for writing. Errors are written to the console
    ''' and are not thrown to the caller.
    ''' </summary>
    Public Sub WriteRegistryValue(ByVal key As RegistryKey, ByVal keyname As String, ByVal valuename As String, ByVal value As Object)
        Try
            Dim hkey As RegistryKey = key.OpenSubKey(keyname, True)
            If hkey Is Nothing Then
                hkey = key.CreateSubKey(keyname)
            End If
            hkey.SetValue(valuename, value)
            hkey.Close()
            Console.WriteLine(UiText.WroteValueFormat(), value, valuename)
        Catch ex As Exception
            Console.WriteLine(UiText.WriteErrorPrefix() + ex.Message)
        End Try
    End Sub

    Public Sub ReadRegistryValue(ByVal key As RegistryKey, ByVal keyname As String, ByVal valuename As String, ByRef value As Object)
        Try
            ' A missing subkey is turned into an exception, so it is reported through the same
            ' console message as any other read failure, and value keeps what the caller passed.
            Dim hkey As RegistryKey = key.OpenSubKey(keyname, True)
            If hkey Is Nothing Then
                Throw New Exception(UiText.KeyNotFoundMessage())
            End If
            value = hkey.GetValue(valuename)
            hkey.Close()
            Console.WriteLine(UiText.ReadValueFormat(), value, valuename)
            MessageBox.Show(String.Format(UiText.ReadValueFormat(), value, valuename))
        Catch ex As Exception
            Console.WriteLine(UiText.ReadErrorPrefix() + ex.Message)
        End Try
    End Sub
End Module
