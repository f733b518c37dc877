Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the program's window code on one thread with a Windows Forms message loop, and answers the
''' modal dialogs it opens (message boxes, file and folder dialogs) in the order given.
''' </summary>
Friend Module Ui
    Private host As Form
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly handled As New HashSet(Of Form)
    Private answerError As Exception
    ''' <summary>Texts of the message boxes answered since the last Run.</summary>
    Public ReadOnly Messages As New List(Of String)

    Private Sub Start()
        If host IsNot Nothing Then Return
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                host = New Form()
                                ' The program's own start ends with Application.Exit, which must not end this loop.
                                AddHandler host.FormClosing, Sub(s, e) e.Cancel = True
                                Dim handle As IntPtr = host.Handle
                                Dim timer As New Windows.Forms.Timer With {.Interval = 100}
                                AddHandler timer.Tick, AddressOf Answer
                                timer.Start()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
        ' The loop ends before the test domain unloads, so that the unload cuts off no paint midway.
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub(s, e)
                                                             host.BeginInvoke(New MethodInvoker(AddressOf Application.ExitThread))
                                                             t.Join(10000)
                                                         End Sub
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        SyncLock answers
            ' A dialog shows the same form each time it opens.
            handled.RemoveWhere(Function(h) Not h.Visible)
            If answers.Count = 0 Then Return
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                If f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f) Then
                    handled.Add(f)
                    Try
                        answers.Dequeue()(f)
                    Catch ex As Exception
                        ' A dialog the test did not expect: close it, so that Run fails instead of hanging.
                        answerError = ex
                        answers.Clear()
                        f.DialogResult = DialogResult.Cancel
                    End Try
                    Return
                End If
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Runs the action on the window thread, then waits until every answer was used and the action
    ''' has returned. An exception of the action is thrown again here.
    ''' </summary>
    Public Sub Run(action As Action, ParamArray given As Action(Of Form)())
        Start()
        Messages.Clear()
        SyncLock answers
            answerError = Nothing
            answers.Clear()
            ' No dialog is open between runs, even when the last one has not been seen to close.
            handled.Clear()
            For Each a In given
                answers.Enqueue(a)
            Next
        End SyncLock
        Dim err As Exception = Nothing
        Dim done As New ManualResetEvent(False)
        host.BeginInvoke(New MethodInvoker(Sub()
                                               Try
                                                   action()
                                               Catch ex As Exception
                                                   err = ex
                                               Finally
                                                   done.Set()
                                               End Try
                                           End Sub))
        Dim limit As Date = Now.AddSeconds(60)
        Do While Not done.WaitOne(50) OrElse Pending() > 0
            If Now > limit Then
                Dim unused As Integer = Pending()
                ' Closes what is still open, so that the next test starts clean.
                SyncLock answers
                    answers.Clear()
                End SyncLock
                host.Invoke(New MethodInvoker(Sub()
                                                  For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                                      f.DialogResult = DialogResult.Cancel
                                                  Next
                                              End Sub))
                Throw New TimeoutException(unused & " dialog answers not used")
            End If
        Loop
        If answerError IsNot Nothing Then Throw New TargetInvocationException(answerError)
        If err IsNot Nothing Then Throw New TargetInvocationException(err)
    End Sub

    Private Function Pending() As Integer
        SyncLock answers
            Return answers.Count
        End SyncLock
    End Function

    ''' <summary>Reads a value on the window thread.</summary>
    Public Function [Get](Of T)(f As Func(Of T)) As T
        Start()
        Return CType(host.Invoke(f), T)
    End Function

    ''' <summary>Waits, with the loop running, until the condition holds on the window thread.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean))
        Dim limit As Date = Now.AddSeconds(60)
        Do Until [Get](condition)
            If Now > limit Then Throw New TimeoutException("condition not met")
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Answers a message box with the button of this text, and keeps its message.</summary>
    Public Function Press(button As String) As Action(Of Form)
        Return Sub(f)
                   Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                   Messages.Add(If(text IsNot Nothing, CStr(text.GetValue(f)), f.Text))
                   Controls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = button).PerformClick()
               End Sub
    End Function

    ''' <summary>Answers a file dialog with this path, or cancels it when the path is Nothing.</summary>
    Public Function PickFile(path As String) As Action(Of Form)
        Return Sub(f)
                   If path Is Nothing Then
                       f.DialogResult = DialogResult.Cancel
                       Return
                   End If
                   Controls(f).Where(Function(c) c.GetType() Is GetType(ComboBox)).ElementAt(1).Text = path
                   Controls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open" OrElse b.Text.Replace("&", "") = "Save").PerformClick()
               End Sub
    End Function

    Public Function Controls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    ''' <summary>A fresh empty folder under the system's temporary folder.</summary>
    Public Function TempFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "hbr-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function
End Module

''' <summary>Files and zips the tests make.</summary>
Friend Module Made
    ''' <summary>Writes each "relative path=content" pair under the folder.</summary>
    Public Sub Files(folder As String, ParamArray pairs As String())
        For Each pair In pairs
            Dim parts As String() = pair.Split(New Char() {"="c}, 2)
            Dim target As String = Path.Combine(folder, parts(0).Replace("\", "/"))
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            File.WriteAllText(target, parts(1))
        Next
    End Sub

    ''' <summary>Writes a zip of the named entries ("name=content") with this archive comment.</summary>
    Public Sub Zip(target As String, comment As String, ParamArray entries As String())
        Using zip As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(File.Create(target))
            For Each pair In entries
                Dim parts As String() = pair.Split(New Char() {"="c}, 2)
                zip.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry(parts(0)))
                Dim data As Byte() = Text.Encoding.UTF8.GetBytes(parts(1))
                zip.Write(data, 0, data.Length)
                zip.CloseEntry()
            Next
            If comment IsNot Nothing Then zip.SetComment(comment)
        End Using
    End Sub

    ''' <summary>The entry names of a zip, sorted, and its comment.</summary>
    Public Function ZipContent(source As String) As String
        Using zip As New ICSharpCode.SharpZipLib.Zip.ZipFile(source)
            Dim names As List(Of String) = zip.Cast(Of ICSharpCode.SharpZipLib.Zip.ZipEntry)().Where(Function(e) e.IsFile).Select(Function(e) e.Name).OrderBy(Function(n) n, StringComparer.Ordinal).ToList()
            Return String.Join(",", names) & " #" & zip.ZipFileComment
        End Using
    End Function

    Public ReadOnly Property AppData As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        End Get
    End Property

    Public ReadOnly Property LocalAppData As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        End Get
    End Property
End Module

''' <summary>The main window on the test's window thread.</summary>
Friend Module Main
    ''' <summary>Opens a new main window, as the program does at start. Call it on the window thread.</summary>
    Public Sub Open()
        LocalizedText.LoadLanguage()
        Global.My.MyProject.Forms.MainForm = Nothing
        Global.My.MyProject.Forms.MainForm.Show()
    End Sub

    ''' <summary>Chooses a list entry and back up or restore, and presses Start. Call it on the window thread.</summary>
    Public Sub Start(name As String, backup As Boolean)
        Dim form As MainForm = Global.My.MyProject.Forms.MainForm
        form.ModList.SelectedItem = name
        Assert.Equal(name, form.ModList.Text)
        If backup Then
            form.ProfilesBackupFile.Checked = True
        Else
            form.ModuleInfoBackupfile.Checked = True
        End If
        form.StartButton.PerformClick()
    End Sub

    ''' <summary>Waits until the operation has ended and Start can be pressed again.</summary>
    Public Sub WaitForEnd()
        Ui.WaitFor(Function() Global.My.MyProject.Forms.MainForm.StartButton.Enabled)
    End Sub
End Module
