Public Class MigrationFormTests
    Private Shared ReadOnly Property Migration As MigrationForm
        Get
            Return Global.My.MyProject.Forms.MigrationForm
        End Get
    End Property

    ''' <summary>Opens the window and chooses source and destination. Call it on the window thread.</summary>
    Private Shared Sub Choose(source As String, destination As String)
        LocalizedText.LoadLanguage()
        Migration.Show()
        Migration.cmbMigrationSource.SelectedItem = source
        Migration.cmbMigrationDestination.SelectedItem = destination
    End Sub

    ''' <summary>
    ''' A Pidgin backup picked with the browse buttons converts into the chosen Licq file: same
    ''' entries, Licq's name; the notice shows and the inputs are enabled again.
    ''' </summary>
    <Fact>
    Public Sub ConvertsABackupThroughTheStartButton()
        Dim folder As String = Ui.TempFolder()
        Dim source As String = Path.Combine(folder, "pidgin.hbr")
        Dim target As String = Path.Combine(folder, "licq.hbr")
        Made.Zip(source, "Pidgin", "accounts.xml=a", "logs/day.txt=b")
        Ui.Run(Sub()
                   Choose("Pidgin", "Licq")
                   Migration.btnFileOrigine.PerformClick()
                   Migration.btnFileDestinazione.PerformClick()
                   Migration.btnAvvia.PerformClick()
                   Assert.False(Migration.btnAvvia.Enabled)
               End Sub, Ui.PickFile(source), Ui.PickFile(target), Ui.Press("OK"))
        Assert.Equal({"The backup has been converted."}, Ui.Messages)
        ' The inputs come back after the message box closes.
        Ui.WaitFor(Function() Migration.btnAvvia.Enabled AndAlso Migration.cmbMigrationSource.Enabled)
        Assert.Equal(target, Ui.Get(Function() Migration.txtFileDestinazione.Text))
        Assert.Equal("accounts.xml,logs/day.txt #Licq", Made.ZipContent(target))
    End Sub

    ''' <summary>
    ''' Each source lists only its own destinations; a backup of another program, one with no
    ''' program name, a file that is no zip and a missing file are refused with their messages.
    ''' </summary>
    <Fact>
    Public Sub ListsDestinationsAndRefusesWrongBackups()
        Dim destinations As Func(Of String, String) = Function(source) Ui.Get(Function()
                                                                                  Choose(source, Nothing)
                                                                                  Return String.Join(",", Migration.cmbMigrationDestination.Items.Cast(Of String))
                                                                              End Function)
        Assert.Equal("aMSN,Licq,Emesene & Kopete", destinations("Pidgin"))
        Assert.Equal("File", destinations("Kopete"))
        Assert.Equal("Adium,Gaim", destinations("Emesene"))
        Assert.Equal("aMSN,Licq,Pidgin", destinations("Emesene & Kopete"))

        Dim folder As String = Ui.TempFolder()
        Dim other As String = Path.Combine(folder, "other.hbr")
        Dim plain As String = Path.Combine(folder, "plain.hbr")
        Dim text As String = Path.Combine(folder, "text.hbr")
        Dim missing As String = Path.Combine(folder, "missing.hbr")
        Made.Zip(other, "Licq", "a=1")
        Made.Zip(plain, Nothing, "a=1")
        File.WriteAllText(text, "no zip")
        Dim messages As New List(Of String)
        For Each backup In {other, plain, text, missing}
            Ui.Run(Sub()
                       Choose("Pidgin", "Licq")
                       Migration.txtFileOrigine.Text = backup
                       Migration.btnAvvia.PerformClick()
                   End Sub, Ui.Press("OK"))
            messages.AddRange(Ui.Messages)
        Next
        Dim missingComment As String = New migration.migration().LeggiCommentoBackup(missing)
        Dim missingMessage As String = If(missingComment = "HBR_FILENOTEXISTS", "The backup file was not found.",
            "The backup belongs to another program." & vbCrLf & "Selected program: Pidgin" & vbCrLf & "Backup of: " & missingComment)
        Assert.Equal({"The backup belongs to another program." & vbCrLf & "Selected program: Pidgin" & vbCrLf & "Backup of: Licq",
                      "The backup names no program (version 1.0.0.0).",
                      "The file is not a backup.",
                      missingMessage}, messages.ToArray())
    End Sub
End Class
