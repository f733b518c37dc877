Imports System.Drawing
Imports System.Reflection
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies

Public Class WindowTests
    Private Shared ReadOnly Property Forms As Global.My.MyProject.MyForms
        Get
            Return Global.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' The About window shows the version and the changelog of the language, its pictures and a
    ''' hand cursor over them.
    ''' </summary>
    <Fact>
    Public Sub AboutShowsVersionChangelogAndLinks()
        Const Key As String = "HKEY_LOCAL_MACHINE\Software\Zalvara\Backup & Restore"
        Ui.Run(Sub()
                   LocalizedText.LoadLanguage()
                   Forms.AboutForm = Nothing
                   Forms.AboutForm.Show()
               End Sub)
        Assert.Equal("About - 1.0.0.0", Ui.Get(Function() Forms.AboutForm.Text))
        Assert.Equal("VersionPrefixApp", Ui.Get(Function() Forms.AboutForm.VersionLabel.Text))
        Assert.Equal(LocalizedResources.Changelog, Ui.Get(Function() Forms.AboutForm.ChangelogTextBox.Text))
        Assert.NotNull(Ui.Get(Function() Forms.AboutForm.FacebookPictureBox.Image))
        Ui.Run(Sub() GetType(Control).GetMethod("OnMouseHover", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Forms.AboutForm.TwitterPictureBox, {EventArgs.Empty}))
        Assert.Equal(Cursors.Hand, Ui.Get(Function() Forms.AboutForm.TwitterPictureBox.Cursor))
        Ui.Run(Sub() GetType(Control).GetMethod("OnMouseLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Forms.AboutForm.TwitterPictureBox, {EventArgs.Empty}))
        Assert.Equal(Cursors.Default, Ui.Get(Function() Forms.AboutForm.TwitterPictureBox.Cursor))

        Microsoft.Win32.Registry.SetValue(Key, "Language", "ita")
        Try
            Ui.Run(Sub()
                       Forms.AboutForm = Nothing
                       Forms.AboutForm.Show()
                   End Sub)
            Assert.Equal(LocalizedResources.ChangelogTranslated, Ui.Get(Function() Forms.AboutForm.ChangelogTextBox.Text))
        Finally
            Microsoft.Win32.Registry.SetValue(Key, "Language", "eng")
        End Try
    End Sub

    ''' <summary>
    ''' The module creator refuses a name or folder under three characters, fills the boxes from the
    ''' browse buttons, writes a module with a portable folder, clears them on Cancel and opens the
    ''' help window.
    ''' </summary>
    <Fact>
    Public Sub ModuleCreatorChecksAndFillsItsBoxes()
        Dim folder As String = Ui.TempFolder()
        Dim program As String = Path.Combine(folder, "prog.exe")
        File.WriteAllText(program, "")
        Dim before As Integer = Directory.GetFiles(Path.Combine(AppContext.BaseDirectory, "mod")).Length
        Ui.Run(Sub()
                   LocalizedText.LoadLanguage()
                   Forms.ModuleCreatorForm = Nothing
                   Forms.ModuleCreatorForm.Show()
                   Forms.ModuleCreatorForm.txt_nome_software.Text = "ab"
                   Forms.ModuleCreatorForm.btn_crea_modulo.PerformClick()
                   Forms.ModuleCreatorForm.txt_nome_software.Text = "Program"
                   Forms.ModuleCreatorForm.btn_crea_modulo.PerformClick()
               End Sub, Ui.Press("OK"), Ui.Press("OK"))
        Assert.Equal({"The software name needs at least 3 characters.", "The folder needs at least 3 characters."}, Ui.Messages)
        Assert.Equal(before, Directory.GetFiles(Path.Combine(AppContext.BaseDirectory, "mod")).Length)

        Ui.Run(Sub()
                   Forms.ModuleCreatorForm.btn_sfoglia_nome.PerformClick()
                   Forms.ModuleCreatorForm.Search_Folder.SelectedPath = folder
                   Forms.ModuleCreatorForm.btn_sfoglia_folder.PerformClick()
               End Sub, Ui.PickFile(program), Ui.Press("OK"))
        Assert.EndsWith("prog.exe", Ui.Get(Function() Forms.ModuleCreatorForm.txt_nome_file.Text))
        Assert.Equal(folder, Ui.Get(Function() Forms.ModuleCreatorForm.txt_cartella.Text))

        ' Create turns the folder into its placeholder; Cancel in the save dialog writes nothing.
        Dim notes As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "AlphaNotes")
        Dim saved As String = Path.Combine(folder, "alpha.mdl")
        Dim create As Action = Sub()
                                   Forms.ModuleCreatorForm.txt_nome_software.Text = "Alpha Notes"
                                   Forms.ModuleCreatorForm.txt_cartella.Text = notes
                                   Forms.ModuleCreatorForm.btn_crea_modulo.PerformClick()
                               End Sub
        Ui.Run(create, Ui.PickFile(Nothing))
        Assert.Equal("%AppData%/AlphaNotes", Ui.Get(Function() Forms.ModuleCreatorForm.txt_cartella.Text))
        Assert.Equal(before, Directory.GetFiles(Path.Combine(AppContext.BaseDirectory, "mod")).Length)
        Ui.Run(create, Ui.PickFile(saved), Ui.Press("OK"))
        Dim lines As String() = File.ReadAllLines(saved)
        Assert.Contains("Software=Alpha Notes", lines)
        Assert.Contains("Folder=%AppData%/AlphaNotes", lines)

        Ui.Run(Sub() Forms.ModuleCreatorForm.btnAiuto.PerformClick())
        Assert.True(Ui.Get(Function() Forms.MainWindow.Visible))
        Ui.Run(Sub() Forms.ModuleCreatorForm.btn_Annulla.PerformClick())
        Assert.Equal("", Ui.Get(Function() Forms.ModuleCreatorForm.txt_cartella.Text))
        Assert.Equal("http://", Ui.Get(Function() Forms.ModuleCreatorForm.txt_sitoweb.Text))
    End Sub

    ''' <summary>
    ''' The help window opens the modules page beside the program, or the themes page when the
    ''' theme value is "1".
    ''' </summary>
    <Fact>
    Public Sub HelpWindowOpensThePageOfTheTheme()
        Const Key As String = "HKEY_CURRENT_USER\Software\Zalvara\Backup & Restore"
        Dim address As Func(Of String) = Function() Ui.Get(Function()
                                                               Forms.MainWindow = Nothing
                                                               Dim browser As WebBrowser = Forms.MainWindow.WebBrowser1
                                                               Dim host As FieldInfo = GetType(WebBrowserBase).GetField("webHost", BindingFlags.NonPublic Or BindingFlags.Instance)
                                                               Dim recorder As New BrowserRecorder(host.FieldType)
                                                               host.SetValue(browser, recorder.GetTransparentProxy())
                                                               Forms.MainWindow.Show()
                                                               Return recorder.Calls.Last(Function(c) c.StartsWith("Go("))
                                                           End Function)
        Assert.Equal("Go(" & New Uri(Path.Combine(AppContext.BaseDirectory, "html", "community.htm")).ToString() & ")", address().Replace("\", "/"))
        Microsoft.Win32.Registry.SetValue(Key, "Theme", "1")
        Try
            Assert.EndsWith("/Themes/Community_Themes.htm)", address().Replace("\", "/"))
        Finally
            Microsoft.Win32.Registry.SetValue(Key, "Theme", "0")
        End Try
    End Sub

    ''' <summary>The report and options windows open with their texts and the greyed folder group.</summary>
    <Fact>
    Public Sub ReportAndOptionsOpen()
        Ui.Run(Sub()
                   LocalizedText.LoadLanguage()
                   MenuTextLocalizer.ApplyMenuTexts()
                   Forms.ReportSection.Show()
                   Forms.BackupSettingsForm = Nothing
                   Forms.BackupSettingsForm.Show()
               End Sub)
        Assert.Equal("Report - 1.0.0.0", Ui.Get(Function() Forms.ReportSection.Text))
        Assert.Equal("What happened?", Ui.Get(Function() Forms.ReportSection.Label1.Text))
        Assert.Equal("Send", Ui.Get(Function() Forms.ReportSection.Label9.Text))
        Assert.False(Ui.Get(Function() Forms.BackupSettingsForm.grpCartellaBackup.Enabled))
        Assert.True(Ui.Get(Function() Forms.BackupSettingsForm.radDisattivaBackup.Checked))
    End Sub

    ''' <summary>A colour set on the option paints its circle.</summary>
    <Fact>
    Public Sub ColorRadioButtonPaintsACircle()
        Dim picture As Bitmap = Ui.Get(Function()
                                           Dim radio As New ColorRadioButton With {.Size = New Size(20, 20), .Checked = True, .CheckedColor = Color.Red}
                                           Dim shot As New Bitmap(20, 20)
                                           radio.DrawToBitmap(shot, New Rectangle(0, 0, 20, 20))
                                           Return shot
                                       End Function)
        Assert.Equal(Color.Red.ToArgb(), picture.GetPixel(2, 10).ToArgb())
    End Sub

    ''' <summary>
    ''' The tab control paints close indicators and the selected tab in its colour, also with the
    ''' focus; a click on the selected one closes the tab.
    ''' </summary>
    <Fact>
    Public Sub OwnerDrawTabControlPaintsAndClosesTabs()
        Dim result As String = Ui.Get(Function()
                                          Dim tabs As New OwnerDrawTabControl With {.Size = New Size(300, 100), .ShowIndicators = True, .SelectedTabColor = Color.Blue}
                                          tabs.TabPages.Add("First")
                                          tabs.TabPages.Add("Second")
                                          Dim host As New Form With {.ClientSize = New Size(300, 100)}
                                          host.Controls.Add(tabs)
                                          host.Show()
                                          Dim bounds As Rectangle = tabs.GetTabRect(0)
                                          Dim shot As New Bitmap(300, 100)
                                          tabs.DrawToBitmap(shot, New Rectangle(0, 0, 300, 100))
                                          Dim cross As Color = shot.GetPixel(bounds.Right - 20 + 8, 4 + 8)
                                          Dim focusedShot As New Bitmap(300, 100)
                                          Using focused As Graphics = Graphics.FromImage(focusedShot)
                                              GetType(OwnerDrawTabControl).GetMethod("OnDrawItem", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tabs, {New DrawItemEventArgs(focused, tabs.Font, bounds, 0, DrawItemState.Selected Or DrawItemState.Focus)})
                                          End Using
                                          Dim fill As Color = focusedShot.GetPixel(bounds.X + 1, bounds.Y + 1)
                                          GetType(OwnerDrawTabControl).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tabs, {New MouseEventArgs(MouseButtons.Left, 1, bounds.Right - 12, 10, 0)})
                                          Dim left As String = String.Join(",", tabs.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
                                          host.Close()
                                          Return cross.Name & " " & fill.Name & " " & left
                                      End Function)
        Assert.Equal("ffff0000 ff0000ff Second", result)
    End Sub
End Class

''' <summary>
''' Stands in for the engine behind Mono's WebBrowser, which has none here, and keeps the calls it gets.
''' </summary>
Public Class BrowserRecorder
    Inherits RealProxy
    Public ReadOnly Calls As New List(Of String)

    Public Sub New(engine As Type, Optional calls As List(Of String) = Nothing)
        MyBase.New(engine)
        If calls IsNot Nothing Then Me.Calls = calls
    End Sub

    Public Overrides Function Invoke(message As IMessage) As IMessage
        Dim made As IMethodCallMessage = CType(message, IMethodCallMessage)
        Calls.Add(made.MethodName & "(" & String.Join(",", made.InArgs) & ")")
        Dim result As Type = CType(made.MethodBase, MethodInfo).ReturnType
        Dim value As Object = Nothing
        If result.IsInterface Then
            value = New BrowserRecorder(result, Calls).GetTransparentProxy()
        ElseIf result.IsValueType AndAlso result IsNot GetType(Void) Then
            value = Activator.CreateInstance(result)
        End If
        Return New ReturnMessage(value, Nothing, 0, made.LogicalCallContext, made)
    End Function
End Class
