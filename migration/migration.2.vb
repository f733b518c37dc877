Imports System.ComponentModel
Imports System.IO
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip

Public Class migration

    Public CartellaTemporanea As String = (Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Zalvara\Backup & Restore\Temp\")
    Dim backgroundThread As New BackgroundWorker
    Dim StatoBackground As String = "HBR_NOTSTARTED"
    Dim Nuovo_Commento As String = ""
    Dim percorso_zip_backup As String = ""
    Dim FileZipConversione As String = ""
    Dim Cartella_Temp_Estrazione_app As String = ""
    Dim CodiceUnivoco As String = ""
    Public StatoConversione As Integer = 0

    Public Sub New()

        backgroundThread.WorkerSupportsCancellation = True
        backgroundThread.WorkerReportsProgress = True
        AddHandler backgroundThread.DoWork, New DoWorkEventHandler(AddressOf EstraiDoWork)
        AddHandler backgroundThread.ProgressChanged, New ProgressChangedEventHandler(AddressOf EstraiProgressChanged)
        AddHandler backgroundThread.RunWorkerCompleted, New RunWorkerCompletedEventHandler(AddressOf EstraiRunWorkerCompleted)

    End Sub

    Private Sub CreaCartellaTemporanea()
        '-----------------------------------------------------
        ' Scopo:    Crea la cartella temporanea dove andrà 
        '           estratto lo zip 
        '-----------------------------------------------------
        If My.Computer.FileSystem.DirectoryExists(CartellaTemporanea) = False Then
            Try
                My.Computer.FileSystem.CreateDirectory(CartellaTemporanea)
            Catch ex As Exception
            End Try
        End If
        '-----------------------------------------------------
    End Sub

    Public Sub EstraiDoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim zipthread As BackgroundWorker = CType(sender, BackgroundWorker)

        ' Cancellation is checked only once, before extraction starts.
        If backgroundThread.CancellationPending Then
            e.Cancel = True
            Exit Sub
        End If

        ' estrazione zip
        Const password As String = ""
        Dim s As ZipFile = Nothing
        Try
            Dim fs As FileStream = File.OpenRead(percorso_zip_backup)
            s = New ZipFile(fs)
            If (Not String.IsNullOrEmpty(password)) Then
                s.Password = password
            End If

            zipthread.ReportProgress(10)

            For Each entry As ZipEntry In s
                If Not entry.IsFile Then
                    Continue For
                End If

                Dim entryFileName As String = entry.Name
                Dim buffer(4095) As Byte
                Dim zipInputStream As System.IO.Stream = s.GetInputStream(entry)
                Dim fullPath As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(Cartella_Temp_Estrazione_app, entryFileName))
                Dim basePath As String = System.IO.Path.GetFullPath(Cartella_Temp_Estrazione_app)
                If Not basePath.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then
                    basePath = basePath & System.IO.Path.DirectorySeparatorChar
                End If
                ' Entries whose resolved path falls outside the extraction folder are skipped. The
                ' trailing separator added above keeps a sibling such as "...\ab12cd34x\f" from
                ' matching the base "...\ab12cd34\".
                If Not fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
                    Continue For
                End If
                Dim directoryName As String = System.IO.Path.GetDirectoryName(fullPath)

                '
                ' Create the directory. 
                '
                If directoryName.Length > 0 Then
                    Directory.CreateDirectory(directoryName)
                End If

                ' The match is case-sensitive and checks the whole path, so any entry whose path
                ' contains "desktop.ini" is not written.
                If Not fullPath.Contains("desktop.ini") Then
                    Using streamWriter As FileStream = File.Create(fullPath)
                        StreamUtils.Copy(zipInputStream, streamWriter, buffer)
                    End Using
                End If
            Next
        Catch ex As Exception
            ' The run stops here, so no new backup is built from a partial extraction.
            e.Result = 7
            Exit Sub
        Finally
            If s IsNot Nothing Then
                ' Owning the stream makes Close also close the FileStream opened above.
                s.IsStreamOwner = True
                s.Close()
            End If
        End Try

        zipthread.ReportProgress(40)

        ' creazione zip
        Try

            ' An existing file at the destination is overwritten.
            ' Using closes the destination file even when repacking throws.
            Using fsOut As FileStream = File.Create(FileZipConversione)
                Dim zipStream As New ZipOutputStream(fsOut)

                zipStream.SetLevel(3) '0-9, 9 being the highest level of compression

                zipStream.Password = ""  ' optional. Null is the same as not setting.

                zipthread.ReportProgress(50)

                ' This setting will strip the leading part of the folder path in the entries, to
                ' make the entries relative to the starting folder.
                ' To include the full path for each entry up to the drive root, assign folderOffset = 0.
                Dim folderOffset As Integer = Cartella_Temp_Estrazione_app.Length + (If(Cartella_Temp_Estrazione_app.EndsWith("\"), 0, 1))
                CreateZip(Cartella_Temp_Estrazione_app, zipStream, folderOffset)

                ' IMPORTANT:
                ' Essential to tell stream it can close root stream when finished
                zipStream.IsStreamOwner = True

                ' Closing the stream finishes it and closes the underlying file.
                ' Essential to avoid loosing data possibly at the end of the file.
                zipStream.Close()
            End Using

            zipthread.ReportProgress(80)

        Catch ex As Exception
            e.Result = 8
            Exit Sub
        End Try

        Try
            ' Removes only this run's extraction folder. If repacking failed, the Exit Sub above
            ' returns before this, so the folder stays.
            My.Computer.FileSystem.DeleteDirectory(CartellaTemporanea & "\" & CodiceUnivoco, FileIO.DeleteDirectoryOption.DeleteAllContents)
            zipthread.ReportProgress(100)
        Catch ex As Exception
            e.Result = 9
        End Try

    End Sub

    ''' <summary>
    ''' Maps progress percentages to StatoConversione: 3 extracting, 4 extracted, 5 repacking, 6
    ''' repacked, 99 done. The other codes are 1 source missing, 2 folder missing, 7 extraction
    ''' error, 8 repack error, 9 cleanup error; EstraiRunWorkerCompleted sets those three after
    ''' every report.
    ''' </summary>
    Public Sub EstraiProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        Select Case e.ProgressPercentage
            Case 10 : StatoConversione = 3
            Case 40 : StatoConversione = 4
            Case 50 : StatoConversione = 5
            Case 80 : StatoConversione = 6
            Case 100 : StatoConversione = 99
        End Select
    End Sub

    Public Sub EstraiRunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        If e.Error Is Nothing AndAlso e.Result IsNot Nothing Then StatoConversione = e.Result
    End Sub

    ''' <summary>
    ''' Returns as soon as the worker starts; the caller polls StatoConversione, which starts again
    ''' from 0, for the outcome. If a conversion is still running, the call returns at once and
    ''' leaves it and its status alone.
    ''' </summary>
    Public Sub MigrazioneBackupStessoEngine(ByVal PercorsoFileBackup As String, ByVal PercorsoDestinazione As String, ByVal NuovoCommento As String)

        Dim OldFolderBackup As String = ""

        If backgroundThread.IsBusy Then Exit Sub
        StatoConversione = 0

        FileZipConversione = PercorsoDestinazione

        If My.Computer.FileSystem.FileExists(PercorsoFileBackup) = False Then
            StatoConversione = 1
            Exit Sub
        End If

        Try
            ' creo la cartella temporanea (se non presente)
            CreaCartellaTemporanea()

            percorso_zip_backup = PercorsoFileBackup
            ' genero il nome del file random e quindi la cartella di estrazione
            CodiceUnivoco = GeneraNomeRandom()
            Cartella_Temp_Estrazione_app = CartellaTemporanea & "\" & CodiceUnivoco & "\"
            ' creo la cartella
            Nuovo_Commento = NuovoCommento

            My.Computer.FileSystem.CreateDirectory(Cartella_Temp_Estrazione_app)

            backgroundThread.RunWorkerAsync()

        Catch ex As Exception
            'non salva il log
            StatoConversione = 2
            Exit Sub
        End Try

        ' se la cartella è stata creata posso eventualmente cancellare il file originale
        If My.Computer.FileSystem.DirectoryExists(Cartella_Temp_Estrazione_app) = False Then
            StatoConversione = 2
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Returns StringTable.GetFirstString() when the file is missing and "HBR_ERROR" when it cannot
    ''' be read as a zip.
    ''' </summary>
    Public Function LeggiCommentoBackup(ByVal PercorsoFileBackup As String)
        Const password As String = ""
        Dim Commento As String = ""
        Dim s2 As ZipFile = Nothing
        If My.Computer.FileSystem.FileExists(PercorsoFileBackup) = False Then
            Commento = StringTable.GetFirstString()
            Return Commento
        End If

        Try
            Dim s1 As FileStream = File.OpenRead(PercorsoFileBackup)
            s2 = New ZipFile(s1)
            If (Not String.IsNullOrEmpty(password)) Then
                s2.Password = password
            End If

            Commento = s2.ZipFileComment.ToString

        Catch
            Commento = "HBR_ERROR"
        Finally
            If s2 IsNot Nothing Then
                s2.IsStreamOwner = True
                s2.Close()
            End If
        End Try

        Return Commento

    End Function

    Private Sub CreateZip(ByVal path As String, ByVal zipStream As ZipOutputStream, ByVal folderOffset As Integer)

        ' Files are written before subfolders are recursed, and an empty folder produces no entry.
        Dim files As String() = System.IO.Directory.GetFiles(path)

        For Each filename As String In files

            Dim fi As New FileInfo(filename)

            Dim entryName As String = filename.Substring(folderOffset) ' Makes the name in zip based on the folder
            entryName = ZipEntry.CleanName(entryName) ' Removes drive from name and fixes slash direction
            Dim newEntry As New ZipEntry(entryName)
            newEntry.DateTime = fi.LastWriteTime ' Note the zip format stores 2 second granularity            

            ' Zip64 is off, so every entry must fit the classic 32-bit zip size fields.
            zipStream.UseZip64 = UseZip64.Off
            ' Replaces the level 3 set by the caller for every entry.
            zipStream.SetLevel(2)

            newEntry.Size = fi.Length

            zipStream.PutNextEntry(newEntry)

            ' The archive comment is written when the stream finishes, so only the last value set
            ' counts; every entry sets the same one.
            zipStream.SetComment(Nuovo_Commento)

            Dim buffer(4095) As Byte

            Using streamReader As FileStream = System.IO.File.OpenRead(filename)
                StreamUtils.Copy(streamReader, zipStream, buffer)
            End Using

            zipStream.CloseEntry()
        Next

        Dim folders As String() = System.IO.Directory.GetDirectories(path)

        For Each folder As String In folders
            CreateZip(folder, zipStream, folderOffset)
        Next
    End Sub

    Private Function GeneraNomeRandom()
        ' genero un codice random
        Dim RndCode As String = ""
        Dim RndStr1() As Char = {"a", "b", "c", "d", "e", "f", "g", "h", "i", "j", "k", "l", "m", "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z"}
        Dim RndStr2() As Char = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        Dim i As Integer
        ' Each of the 8 positions is a letter or a digit. Num_Casuale(0, Count - 1) returns
        ' 0..Count - 1, so every element can be picked.
        For i = 1 To 8 Step +1
            Dim RndNum As Integer = Num_Casuale(1, 2)
            Try
                If RndNum = 1 Then
                    RndCode = RndCode & RndStr1(Num_Casuale(0, RndStr1.Count - 1))
                ElseIf RndNum = 2 Then
                    RndCode = RndCode & RndStr2(Num_Casuale(0, RndStr2.Count - 1))
                End If
            Catch ex As Exception
                i -= 1
            End Try
        Next
        Return RndCode
    End Function

    Function Num_Casuale(ByVal Low_Num As Integer, ByVal High_Num As Integer) As Integer
        'funzione che genera una valore casuale
        Dim Rndm_Number As Single
        ' Reseeds from the system timer on every call.
        Randomize()
        ' For Low_Num 1 and High_Num 26: 26 * Rnd() is in [0, 26), Int gives 0..25, and adding 1
        ' gives 1..26.
        Rndm_Number = CSng((High_Num - Low_Num + 1) * Rnd())
        Num_Casuale = Math.Round(CDbl(Int(Rndm_Number) + Low_Num))
    End Function

End Class
