Imports System.Threading

Public Class StartTests
    ''' <summary>
    ''' The program started through its own startup shows the main window with the switched-on
    ''' programs and the modules, each menu item opens its window (four of them again, with the same
    ''' texts, after they are closed), and Exit ends the program.
    ''' </summary>
    <Fact>
    Public Sub StartShowsMainWindowAndMenusOpenTheirWindows()
        Dim modFile As String = Path.Combine(AppContext.BaseDirectory, "mod", "startmodule.mdl")
        File.WriteAllText(modFile, "[Module Info]" & vbCrLf & "Software=Start Module" & vbCrLf)
        ' Under Mono the first window thread receives every worker's progress: let it be the tests' one.
        Ui.Get(Function() 0)
        Dim earlier As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        Dim app As New Thread(Sub() GetType(MainForm).Assembly.EntryPoint.Invoke(Nothing, {New String() {}}))
        app.SetApartmentState(ApartmentState.STA)
        app.Start()
        Try
            Dim main As MainForm = Nothing
            Dim limit As Date = Now.AddSeconds(30)
            Do While Now < limit
                Thread.Sleep(100)
                main = Application.OpenForms.OfType(Of MainForm)().FirstOrDefault(Function(f) f.IsHandleCreated AndAlso Not earlier.Contains(f))
                If main IsNot Nothing AndAlso CBool(main.Invoke(Function() main.StartButton.Text <> "")) Then Exit Do
            Loop
            Dim opened As New List(Of String)
            Dim textsOf As Func(Of Form, String) = Function(f) f.Text & "|" & String.Join("|", Ui.Controls(f).Select(Function(c) c.Text))
            main.Invoke(New MethodInvoker(
                Sub()
                    Dim items As List(Of String) = main.ModList.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToList()
                    Assert.Contains("Comodo Dragon", items)
                    Assert.Contains("Opera", items)
                    Assert.Contains("Start Module", items)
                    Assert.Equal(27 + 1, items.Count)
                    Assert.Equal("Start", main.StartButton.Text)
                    Assert.Equal("Options", main.OptionsMenuItem.Text)
                    For Each item In {main.OptionsMenuItem, main.LanguageMenuItem, main.BackupMenuItem, main.OtherMenuItem, main.MigrationMenuItem, main.ReportMenuItem, main.UpdateMenuItem, main.InfoMenuItem}
                        item.PerformClick()
                        Dim shown As Form = Application.OpenForms.Cast(Of Form).Last()
                        opened.Add(shown.GetType().Name & ":" & shown.Text)
                        ' A closed window is disposed: opened again, it is a new one with the same texts.
                        If {main.OtherMenuItem, main.MigrationMenuItem, main.ReportMenuItem, main.UpdateMenuItem}.Contains(item) Then
                            Dim texts As String = textsOf(shown)
                            shown.Close()
                            item.PerformClick()
                            Dim again As Form = Application.OpenForms.Cast(Of Form).Last()
                            Assert.NotSame(shown, again)
                            Assert.Equal(texts, textsOf(again))
                        End If
                    Next
                End Sub))
            Assert.Equal({"BackupSettingsForm", "LanguageForm", "ModuleCreatorForm", "SoftwareOptimizerForm", "MigrationForm", "ReportSection", "UpdateForm", "AboutForm"}, opened.Select(Function(o) o.Split(":"c)(0)).ToArray())
            Assert.Contains("LanguageForm:Language - 1.0.0.0", opened)
            Assert.Contains("ReportSection:Report - 1.0.0.0", opened)
            main.Invoke(New MethodInvoker(Sub() main.ExitMenuItem.PerformClick()))
            Assert.True(app.Join(20000), "the program did not end")
        Finally
            File.Delete(modFile)
        End Try
    End Sub
End Class
