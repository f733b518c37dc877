Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the program's window code on one thread with a Windows Forms message loop, and answers the
''' modal dialogs it opens (message boxes, file and folder dialogs) in the order given.
''' </summary>
Friend Module Ui
    Private host As Form
    Private ReadOnly answers As New Queue(Of Func(Of Form, Boolean))
    Private ReadOnly handled As New HashSet(Of Form)
    ''' <summary>Texts of the message boxes answered since the last Run.</summary>
    Public ReadOnly Messages As New List(Of String)

    Private Sub Start()
        If host IsNot Nothing Then Return
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                host = New Form()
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
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        SyncLock answers
            If answers.Count = 0 Then Return
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                If f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f) Then
                    handled.Add(f)
                    answers.Dequeue()(f)
                    Return
                End If
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Runs the action on the window thread, then waits until every answer was used and the action
    ''' has returned. An exception of the action is thrown again here.
    ''' </summary>
    Public Sub Run(action As Action, ParamArray given As Func(Of Form, Boolean)())
        Start()
        Messages.Clear()
        SyncLock answers
            answers.Clear()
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
            If Now > limit Then Throw New TimeoutException(Pending() & " dialog answers not used")
        Loop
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
    Public Function Press(button As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                   Messages.Add(If(text IsNot Nothing, CStr(text.GetValue(f)), f.Text))
                   Controls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = button).PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Answers a file dialog with this path, or cancels it when the path is Nothing.</summary>
    Public Function PickFile(path As String) As Func(Of Form, Boolean)
        Return Function(f)
                   If path Is Nothing Then
                       f.DialogResult = DialogResult.Cancel
                       Return True
                   End If
                   Controls(f).Where(Function(c) c.GetType() Is GetType(ComboBox)).ElementAt(1).Text = path
                   Controls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open" OrElse b.Text.Replace("&", "") = "Save").PerformClick()
                   Return True
               End Function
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
