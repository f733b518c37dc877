Imports System.Linq
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.ComponentModel
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

''' <summary>
''' Extracts a backup into a randomly named temporary folder on a BackgroundWorker, then
''' recompresses it to a new path with a new archive comment. Callers follow progress through
''' StatoConversione.
''' </summary>
Public Class migration

    Public CartellaTemporanea As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Zalvara\Backup & Restore\Temp\"

    Private EstraiWorker As New BackgroundWorker
    Private NomeSoftware As String = TextLookup.GetFirstText()
    Private CommentoBackup As String = ""
    Private PercorsoFileBackupEstrai As String = ""
    Private PercorsoDestinazioneMigrazione As String = ""
    Private PercorsoCartellaRipristino As String = ""
    Private CartellaTemporaneaEstrazione As String = ""
    ''' <summary>
    ''' Status codes: 1 source missing, 2 restore folder absent, 3 to 6 stages, 7 extract failed, 8
    ''' compress failed, 9 temp delete failed, 99 done.
    ''' </summary>
    Public StatoConversione As Integer = 0
    Public Sub New()
        ' Setup the worker
        EstraiWorker.WorkerSupportsCancellation = True
        EstraiWorker.WorkerReportsProgress = True
        AddHandler EstraiWorker.DoWork, AddressOf EstraiDoWork
        AddHandler EstraiWorker.ProgressChanged, AddressOf EstraiProgressChanged
        AddHandler EstraiWorker.RunWorkerCompleted, AddressOf EstraiRunWorkerCompleted
    End Sub
    Private Sub CreaCartellaTemporanea()
        If Not My.Computer.FileSystem.DirectoryExists(CartellaTemporanea) Then
            ' Create the directory.
            Try
                My.Computer.FileSystem.CreateDirectory(CartellaTemporanea)
            Catch ex As Exception

            End Try

        End If
    End Sub
    ''' <summary>
    ''' The steps run in order: extract, recompress, then delete the temporary folder. Each later
    ''' step reads what the earlier one left on disk.
    ''' </summary>
    Public Sub EstraiDoWork(sender As Object, e As DoWorkEventArgs)
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        ' If cancellation is pending we should set our
        ' e.Cancel to true
        If EstraiWorker.CancellationPending Then
            e.Cancel = True
            Exit Sub
        Else
            Dim zipFile As ZipFile = Nothing
            Try
                Dim fs As FileStream = File.OpenRead(PercorsoFileBackupEstrai)
                zipFile = New ZipFile(fs)
                If Not String.IsNullOrEmpty("") Then
                    ' AES encrypted entries are handled automatically
                    zipFile.Password = ""
                End If
                worker.ReportProgress(10)
                Dim cartellaBase As String = Path.GetFullPath(PercorsoCartellaRipristino)
                ' The trailing separator makes the prefix check below match only true children.
                ' Without it, a folder "ab" would also match "abc".
                If Not cartellaBase.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                    cartellaBase &= Path.DirectorySeparatorChar
                End If
                Dim zipEntry As ZipEntry
                For Each zipEntry In zipFile
                    If Not zipEntry.IsFile Then
                        ' Ignore directories
                        Continue For
                    End If


                    Dim entryFileName As String = zipEntry.Name
                    ' 4K is optimum
                    Dim buffer As Byte() = New Byte(4095) {}
                    Dim zipStream As Stream = zipFile.GetInputStream(zipEntry)
                    ' Manipulate the output filename here as desired.
                    Dim fullZipToPath As String = Path.GetFullPath(Path.Combine(PercorsoCartellaRipristino, entryFileName))
                    ' Entries whose resolved path falls outside the restore folder are skipped.
                    If Not fullZipToPath.StartsWith(cartellaBase, StringComparison.OrdinalIgnoreCase) Then
                        ' Skip entries that would be written outside the restore folder
                        Continue For
                    End If
                    Dim directoryName As String = Path.GetDirectoryName(fullZipToPath)

                    If directoryName.Length > 0 Then
                        Directory.CreateDirectory(directoryName)
                    End If


                    ' 2010 10 14 modifica per non copiare il file desktop.ini nella cartella di origine
                    If Not fullZipToPath.Contains("desktop.ini") Then
                        ' Unzip file in buffered chunks this is done to avoid
                        ' an OutOfMemoryException on very large file unzips
                        Using streamWriter As FileStream = File.Create(fullZipToPath)
                            StreamUtils.Copy(zipStream, streamWriter, buffer)
                        End Using
                    End If

                Next

            Catch ex As Exception
                ' The run stops here, so no new backup is built from a partial extraction.
                e.Result = 7
                Exit Sub
            Finally
                If zipFile IsNot Nothing Then
                    zipFile.IsStreamOwner = True
                    ' Makes sure we release everything
                    zipFile.Close()
                End If
            End Try
            worker.ReportProgress(40)

            Try
                ' Using closes the destination file even when compression throws.
                Using fs As FileStream = File.Create(PercorsoDestinazioneMigrazione)
                    Dim s As New ZipOutputStream(fs)
                    s.SetLevel(3)   ' 0-9, 9 being the highest level of compression

                    s.Password = ""  ' optional. Null is the same as not setting.

                    worker.ReportProgress(50)

                    Dim ultima_cartella As Integer = 0

                    ' This is the offset that strips the folder prefix, leaving a relative entry name.
                    ' Example: "C:\T\x\" has length 7 and gives offset 7; "C:\T\x" has length 6 and
                    ' gives 7.
                    ultima_cartella = PercorsoCartellaRipristino.Length + (If(PercorsoCartellaRipristino.EndsWith("\"), 0, 1))
                    Compattare(PercorsoCartellaRipristino, s, ultima_cartella)


                    s.IsStreamOwner = True
                    ' Makes sure we release everything
                    s.Close()
                End Using

                worker.ReportProgress(80)
            Catch ex As Exception
                e.Result = 8
                ' Leaving here skips the deletion step, so the extracted folder stays on disk.
                Exit Sub
            End Try
            Try

                My.Computer.FileSystem.DeleteDirectory(CartellaTemporanea & "\" & CartellaTemporaneaEstrazione, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)


                worker.ReportProgress(100)

            Catch ex As Exception
                e.Result = 9
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Only these five percentages change the status. Any other value leaves it as it was. An
    ''' error code (7, 8, 9) is set by EstraiRunWorkerCompleted, which runs after every report.
    ''' </summary>
    Public Sub EstraiProgressChanged(sender As Object, e As ProgressChangedEventArgs)
        Select Case e.ProgressPercentage
            Case 10
                StatoConversione = 3
            Case 40
                StatoConversione = 4
            Case 50
                StatoConversione = 5
            Case 80
                StatoConversione = 6
            Case 100
                StatoConversione = 99
        End Select

    End Sub

    Public Sub EstraiRunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        If e.Error Is Nothing AndAlso e.Result IsNot Nothing Then StatoConversione = e.Result
    End Sub
    ''' <summary>
    ''' Returns as soon as the worker starts; the result arrives later through StatoConversione,
    ''' which starts again from 0. If the worker is already busy, the call returns at once and
    ''' leaves the running conversion and its status alone.
    ''' </summary>
    Public Sub MigrazioneBackupStessoEngine(PercorsoFileBackup As String, PercorsoDestinazione As String, NuovoCommento As String)
        If EstraiWorker.IsBusy Then Exit Sub
        StatoConversione = 0
        PercorsoDestinazioneMigrazione = PercorsoDestinazione
        If Not My.Computer.FileSystem.FileExists(PercorsoFileBackup) Then
            StatoConversione = 1
            Exit Sub
        End If

        Try
            CreaCartellaTemporanea()
            PercorsoFileBackupEstrai = PercorsoFileBackup

            ' The random eight-character name keeps each run in its own subfolder.
            CartellaTemporaneaEstrazione = GeneraNomeRandom()
            PercorsoCartellaRipristino = CartellaTemporanea & "\" & CartellaTemporaneaEstrazione & "\"
            CommentoBackup = NuovoCommento
            My.Computer.FileSystem.CreateDirectory(PercorsoCartellaRipristino)
            EstraiWorker.RunWorkerAsync()
        Catch ex As Exception
            StatoConversione = 2
            Exit Sub
        End Try

        If Not My.Computer.FileSystem.DirectoryExists(PercorsoCartellaRipristino) Then
            StatoConversione = 2
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Declared without As, so it returns Object. Returns "HBR_ERROR" if the archive cannot be
    ''' read, and separate text if the file is missing.
    ''' </summary>
    Public Function LeggiCommentoBackup(PercorsoFileBackup As String)
        Dim commento As String = ""
        Dim zipFile As ZipFile = Nothing
        If My.Computer.FileSystem.FileExists(PercorsoFileBackup) Then
            Try
                Dim fs As FileStream = File.OpenRead(PercorsoFileBackup)
                zipFile = New ZipFile(fs)
                If Not String.IsNullOrEmpty("") Then
                    ' AES encrypted entries are handled automatically
                    zipFile.Password = ""
                End If
                commento = zipFile.ZipFileComment.ToString
            Catch ex As Exception
                commento = "HBR_ERROR"
            Finally
                If zipFile IsNot Nothing Then
                    zipFile.IsStreamOwner = True
                    zipFile.Close()
                End If
            End Try

            Return commento
        Else
            commento = TextLookup.GetSecondText()
            Return commento
        End If

    End Function

    ''' <summary>
    ''' Writes files before recursing into subfolders. Every entry name is cut at the same offset,
    ''' so names stay relative to the root folder.
    ''' </summary>
    Private Sub Compattare(sDir As String, ByVal s As ZipOutputStream, ByVal ultima_cartella As Integer)
        For Each f As String In Directory.GetFiles(sDir)
            Dim fi As New FileInfo(f)
            Dim filename As String = f.Substring(ultima_cartella)

            Dim entryName As String = filename

            entryName = ZipEntry.CleanName(entryName)
            Dim newEntry As New ZipEntry(entryName)
            newEntry.DateTime = fi.LastWriteTime
            ' Note the zip format stores 2 second granularity
            s.UseZip64 = UseZip64.Off
            ' This level applies per entry and replaces the 3 set when the stream was opened.
            s.SetLevel(2)
            ' Specify the data to be compressed.
            newEntry.Size = fi.Length

            ' The comment is set only inside this loop. If the folder tree holds no files, the new
            ' archive gets no comment.
            s.PutNextEntry(newEntry)


            ' Zip the file in buffered chunks
            ' the "using" will close the stream even if an exception occurs
            s.SetComment(CommentoBackup)
            Dim buffer As Byte() = New Byte(4095) {}
            Using streamReader As FileStream = File.OpenRead(f)
                StreamUtils.Copy(streamReader, s, buffer)
            End Using
            s.CloseEntry()
        Next
        For Each _d As String In Directory.GetDirectories(sDir)
            Compattare(_d, s, ultima_cartella)
        Next
    End Sub

    ''' <summary>
    ''' Builds an eight-character name in which each character is randomly a lowercase letter or a
    ''' digit.
    ''' </summary>
    Private Function GeneraNomeRandom()
        Dim passBase As String = ""
        Dim myCharArrayL As Char() = New Char(25) {"a"c, "b"c, "c"c, "d"c, "e"c, "f"c, "g"c, "h"c, "i"c, "j"c, "k"c, "l"c, "m"c, "n"c, "o"c, "p"c, "q"c, "r"c, "s"c, "t"c, "u"c, "v"c, "w"c, "x"c, "y"c, "z"c}
        Dim myCharArrayN As Char() = New Char(9) {"0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c}

        Dim ix As Integer
        Dim tC As Integer
        For ix = 1 To 8
            tC = Num_Casuale(1, 2)
            Try
                If tC = 1 Then
                    ' The index runs from 0 to Count - 1, so every array element can be picked.
                    passBase += CStr(myCharArrayL(Num_Casuale(0, myCharArrayL.Count - 1)))
                ElseIf tC = 2 Then
                    passBase += CStr(myCharArrayN(Num_Casuale(0, myCharArrayN.Count - 1)))
                End If

            Catch ex As Exception
                ' Lowering the loop variable makes the For loop redo this position.
                ix -= 1
            End Try
        Next
        Return passBase
    End Function
    Function Num_Casuale(Low_Num As Integer, High_Num As Integer) As Integer
        Randomize()
        ' Rnd returns a value in [0, 1), so the result lies between Low_Num and High_Num
        ' inclusive. Example: with (1, 2), Int(2 * Rnd) + 1 gives 1 or 2.
        Num_Casuale = Int((High_Num - Low_Num + 1) * Rnd()) + Low_Num
    End Function
End Class
