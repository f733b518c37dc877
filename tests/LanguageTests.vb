Public Class LanguageTests
    Private Const Key As String = "HKEY_LOCAL_MACHINE\Software\Zalvara\Backup & Restore"

    Private Shared ReadOnly Property Language As LanguageForm
        Get
            Return Global.My.MyProject.Forms.LanguageForm
        End Get
    End Property

    ''' <summary>Chooses a language in the window and presses OK. Call it on the window thread.</summary>
    Private Shared Sub Choose(name As String)
        Language.combo_scelta_lingua.SelectedItem = name
        Language.button_imposta_lingua.PerformClick()
    End Sub

    ''' <summary>
    ''' The window lists the shipped languages with the current one and its flag; choosing Italiano
    ''' stores it and changes every window's texts at once, and English brings them back.
    ''' </summary>
    <Fact>
    Public Sub SwitchingTheLanguageChangesTheTexts()
        Microsoft.Win32.Registry.SetValue(Key, "Language", "eng")
        Try
            Ui.Run(Sub()
                       Main.Open()
                       Global.My.MyProject.Forms.LanguageForm = Nothing
                       Language.Show()
                   End Sub)
            Assert.Equal("English,Italiano", Ui.Get(Function() String.Join(",", Language.combo_scelta_lingua.Items.Cast(Of String).OrderBy(Function(n) n))))
            Assert.Equal("English", Ui.Get(Function() Language.combo_scelta_lingua.Text))
            Assert.NotNull(Ui.Get(Function() Language.pbox_bandiera.Image))

            Ui.Run(Sub() Choose("Italiano"))
            Assert.Equal("ita", Microsoft.Win32.Registry.GetValue(Key, "Language", ""))
            Assert.Equal("Avvia", Ui.Get(Function() Global.My.MyProject.Forms.MainForm.StartButton.Text))
            Assert.Equal("Lingua - 1.0.0.0", Ui.Get(Function() Language.Text))
            Assert.Equal("Analizza", Ui.Get(Function() Global.My.MyProject.Forms.SoftwareOptimizerForm.btnScansiona.Text))

            Ui.Run(Sub() Choose("English"))
            Assert.Equal("eng", Microsoft.Win32.Registry.GetValue(Key, "Language", ""))
            Assert.Equal("Start", Ui.Get(Function() Global.My.MyProject.Forms.MainForm.StartButton.Text))
        Finally
            Microsoft.Win32.Registry.SetValue(Key, "Language", "eng")
        End Try
    End Sub

    ''' <summary>
    ''' LoadLanguage: a known code loads its file, a code with a file of its own in lang\ takes that
    ''' file's name, and a code with no file falls back to English with a message.
    ''' </summary>
    <Fact>
    Public Sub LoadLanguageBranches()
        Dim own As String = Path.Combine(AppContext.BaseDirectory, "lang", "tst.xml")
        File.WriteAllText(own, File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "lang", "eng.xml")).Replace("<lang_name>English<", "<lang_name>Test<").Replace(">Start<", ">Go<"))
        Try
            Microsoft.Win32.Registry.SetValue(Key, "Language", "ita")
            LocalizedText.LoadLanguage()
            Assert.Equal("Italiano", LocalizedText.LanguageDisplayName)
            Assert.Equal("Avvia", LocalizedText.StartText)

            Microsoft.Win32.Registry.SetValue(Key, "Language", "tst")
            LocalizedText.LoadLanguage()
            Assert.Equal("Test", LocalizedText.LanguageDisplayName)
            Assert.Equal("Go", LocalizedText.StartText)

            Microsoft.Win32.Registry.SetValue(Key, "Language", "xyz")
            Ui.Run(AddressOf LocalizedText.LoadLanguage, Ui.Press("OK"))
            Assert.Equal({"Cannot load the language. English language will set as default"}, Ui.Messages)
            Assert.Equal("English", LocalizedText.LanguageDisplayName)
            Assert.Equal("Start", LocalizedText.StartText)
        Finally
            File.Delete(own)
            Microsoft.Win32.Registry.SetValue(Key, "Language", "eng")
        End Try
    End Sub
End Class
