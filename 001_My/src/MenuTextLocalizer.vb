''' <summary>
''' Writes the current language's texts into the captions of every window. Reading a form through
''' My.Forms creates its default instance if none exists, so every listed window is touched even if
''' it was never shown. Call this again after the language changes.
''' </summary>
Module MenuTextLocalizer

    Public Sub ApplyMenuTexts()

        My.Forms.LanguageForm.Text = LocalizedText.MenuLanguageText

        My.Forms.LanguageForm.LanguageLabel.Text = LocalizedText.MenuLanguageText & ":"

        My.Forms.LanguageForm.ApplyButton.Text = LocalizedText.UiText30

        ' This selects the entry whose value equals the current language's display name, so the
        ' list must hold that exact string.
        My.Forms.LanguageForm.LanguageComboBox.SelectedItem = LocalizedText.LanguageDisplayName

        My.Forms.MainForm.OptionsMenuItem.Text = LocalizedText.MenuOptionsText

        ' Only the items that get MenuItemSuffix share that ending. The options, exit and website
        ' items are set without it.
        My.Forms.MainForm.LanguageMenuItem.Text = LocalizedText.MenuLanguageText & _
            UiText.MenuItemSuffix()

        My.Forms.MainForm.ReportMenuItem.Text = LocalizedText.UiText49 & _
            UiText.MenuItemSuffix()

        My.Forms.MainForm.ExitMenuItem.Text = LocalizedText.MenuExitText

        My.Forms.MainForm.UpdateMenuItem.Text = LocalizedText.UpdateText & _
            UiText.MenuItemSuffix()

        My.Forms.MainForm.WebsiteMenuItem.Text = LocalizedText.MenuWebsiteText

        My.Forms.MainForm.IntroLabel.Text = LocalizedText.IntroText

        My.Forms.MainForm.Label1.Text = LocalizedText.UiText01

        My.Forms.MainForm.Label2.Text = LocalizedText.UiText02

        My.Forms.MainForm.Label3.Text = LocalizedText.UiText03

        With My.Forms.MainForm.StartButton

            .Text = LocalizedText.UiText04

        End With

        My.Forms.MainForm.Label4.Text = LocalizedText.UiText07

        My.Forms.MainForm.MigrationMenuItem.Text = LocalizedText.UiText08 & _
            UiText.MenuItemSuffix()

        My.Forms.MainForm.OtherMenuItem.Text = LocalizedText.UiText09 & _
            UiText.MenuItemSuffix()

        My.Forms.MainForm.InfoMenuItem.Text = LocalizedText.MenuInfoText & _
            UiText.MenuItemSuffix()


        ' The title is built as the text, then the separator, then the product version.
        My.Forms.UpdateForm.Text = LocalizedText.UpdateText & _
        UiText.TitleSeparator() & ProgramInfo.ProductVersion

        My.Forms.UpdateForm.Label1.Text = LocalizedText.UiText32

        My.Forms.UpdateForm.Label2.Text = LocalizedText.UiText33

        My.Forms.UpdateForm.Label3.Text = LocalizedText.UiText34


        My.Forms.InfoForm.Text = LocalizedText.UiText10 & _
        UiText.TitleSeparator() & ProgramInfo.ProductVersion

        My.Forms.InfoForm.VersionLabel.Text = _
        UiText.VersionPrefix() & ProgramInfo.ProductName

        My.Forms.InfoForm.DescriptionLabel.Text = _
        LocalizedText.UiText19 & ":"


        ' The form keeps this title, with the version appended, because it replaces the plain
        ' title set at the top of this method.
        My.Forms.LanguageForm.Text = LocalizedText.MenuLanguageText & " - " & ProgramInfo.ProductVersion

        My.Forms.LanguageForm.LanguageLabel.Text = LocalizedText.MenuLanguageText & ":"

        My.Forms.LanguageForm.ApplyButton.Text = LocalizedText.UiText30

        My.Forms.LanguageForm.LanguageComboBox.SelectedItem = LocalizedText.LanguageDisplayName

        My.Forms.LanguageForm.Label1.Text = LocalizedText.UiText11 & " " & _
        LocalizedText.UiText15

        My.Forms.LanguageForm.Label2.Text = LocalizedText.UiText12 & " " & _
        LocalizedText.UiText16

        My.Forms.LanguageForm.Label3.Text = LocalizedText.UiText13 & " " & _
        LocalizedText.UiText17

        My.Forms.LanguageForm.Label4.Text = LocalizedText.UiText14 & " " & _
        LocalizedText.UiText18

        ' The "..." is fixed and is not taken from the language texts.
        My.Forms.MainForm.BackupMenuItem.Text = LocalizedText.UiText35 & "..."


        My.Forms.UpdateForm.CheckButton.Text = LocalizedText.CheckText


        ' UiText35 is also the backup menu item's text, so the menu caption and this title stay in
        ' step.
        My.Forms.BackupForm.Text = LocalizedText.UiText35 & " - " & ProgramInfo.ProductVersion

        My.Forms.BackupForm.Label1.Text = LocalizedText.UiText36

        My.Forms.BackupForm.Label2.Text = LocalizedText.UiText37

        My.Forms.BackupForm.Label3.Text = LocalizedText.UiText38

        My.Forms.BackupForm.Label4.Text = LocalizedText.UiText39

        ' Label5 and Label6 both take UiText43, so changing that text changes both labels.
        My.Forms.BackupForm.Label5.Text = LocalizedText.UiText43

        My.Forms.BackupForm.Label6.Text = LocalizedText.UiText43

        My.Forms.BackupForm.Label7.Text = LocalizedText.UiText40

        My.Forms.BackupForm.Label8.Text = LocalizedText.UiText41

        My.Forms.BackupForm.WebsiteLabel.Text = LocalizedText.MenuWebsiteText & ":"

        My.Forms.BackupForm.Label9.Text = LocalizedText.UiText42

        My.Forms.BackupForm.Label10.Text = LocalizedText.UiText44

        My.Forms.BackupForm.Label11.Text = LocalizedText.UiText47

        My.Forms.BackupForm.Label12.Text = LocalizedText.UiText51


        ' UiText49 also names the report menu item. The report labels below share texts in pairs
        ' as well.
        My.Forms.ReportSection.Text = LocalizedText.UiText49 & " - " & ProgramInfo.ProductVersion

        My.Forms.ReportSection.Label1.Text = LocalizedText.UiText50

        My.Forms.ReportSection.Label2.Text = LocalizedText.UiText50

        My.Forms.ReportSection.Label3.Text = LocalizedText.UiText51

        My.Forms.ReportSection.Label4.Text = LocalizedText.UiText51

        My.Forms.ReportSection.Label5.Text = LocalizedText.UiText52

        My.Forms.ReportSection.Label6.Text = LocalizedText.UiText53

        My.Forms.ReportSection.Label7.Text = LocalizedText.UiText54

        My.Forms.ReportSection.Label8.Text = LocalizedText.UiText55

        My.Forms.ReportSection.Label9.Text = LocalizedText.UiText56

        My.Forms.OptimizeForm.IntroLabel.Text = LocalizedText.IntroText

        My.Forms.OptimizeForm.SoftwareInfoLabel.Text = LocalizedText.SoftwareInfoText & ":"

        My.Forms.OptimizeForm.OptimizationsLabel.Text = LocalizedText.OptimizationsText & ":"

        My.Forms.OptimizeForm.ScanButton.Text = LocalizedText.ScanText

        My.Forms.OptimizeForm.OptimizeButton.Text = LocalizedText.OptimizeText

        ' The optimize and migration windows put the version first in their titles, while the
        ' other windows put it last.
        My.Forms.OptimizeForm.Text = ProgramInfo.ProductVersion & " - " & LocalizedText.OptimizeText


        My.Forms.MigrationForm.Text = ProgramInfo.ProductVersion & " - " & LocalizedText.UiText08

        My.Forms.MigrationForm.SourceLabel.Text = LocalizedText.SourceSoftwareText & ":"

        My.Forms.MigrationForm.SourceFileLabel.Text = LocalizedText.FileText & ":"

        My.Forms.MigrationForm.DestinationLabel.Text = LocalizedText.DestinationSoftwareText & ":"

        My.Forms.MigrationForm.DestinationFileLabel.Text = LocalizedText.FileText & ":"

        My.Forms.MigrationForm.StartButton.Text = LocalizedText.UiText04

    End Sub


End Module
