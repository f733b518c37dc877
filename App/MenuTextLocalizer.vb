''' <summary>
''' Copies the current texts from LocalizedText, with a few pieces from UiText and ProgramInfo, onto
''' menu items, labels, buttons and window titles across the application's forms. ApplyMenuTexts
''' keeps no state of its own; it only assigns each control's Text, or the language combo's
''' SelectedItem. It must therefore run again after LocalizedText changes for the forms to show the
''' new language. Each form is reached through My.Forms, which creates a form's default instance on
''' first access, so one call brings every form it names into existence.
''' </summary>
Module MenuTextLocalizer

    Public Sub ApplyMenuTexts()

        ' LanguageForm's title is assigned again further down with the product version appended,
        ' so that later value is the one left on the form.
        My.Forms.LanguageForm.Text = LocalizedText.MenuLanguageText

        My.Forms.LanguageForm.lblLingua.Text = LocalizedText.MenuLanguageText & ":"

        My.Forms.LanguageForm.button_imposta_lingua.Text = LocalizedText.SetLanguageText

        ' Selecting the current language's display name keeps the combo in step with the language
        ' whose texts are being applied.
        My.Forms.LanguageForm.combo_scelta_lingua.SelectedItem = LocalizedText.LanguageDisplayName

        My.Forms.MainForm.OptionsMenuItem.Text = LocalizedText.MenuOptionsText

        ' Items that open another window get UiText.MenuItemSuffix(), while ExitMenuItem and
        ' WebsiteMenuItem are left without it.
        My.Forms.MainForm.LanguageMenuItem.Text = LocalizedText.MenuLanguageText & _
            UiText.MenuItemSuffix()

        My.Forms.MainForm.ReportMenuItem.Text = LocalizedText.ReportText & _
            UiText.MenuItemSuffix()

        My.Forms.MainForm.ExitMenuItem.Text = LocalizedText.MenuExitText

        My.Forms.MainForm.UpdateMenuItem.Text = LocalizedText.UpdateText & _
            UiText.MenuItemSuffix()

        My.Forms.MainForm.WebsiteMenuItem.Text = LocalizedText.MenuWebsiteText

        My.Forms.MainForm.IntroLabel.Text = LocalizedText.IntroText

        My.Forms.MainForm.Label1.Text = LocalizedText.ProgramLabelText

        My.Forms.MainForm.Label2.Text = LocalizedText.BackupToFileText

        My.Forms.MainForm.Label3.Text = LocalizedText.RestoreFromFileText

        With My.Forms.MainForm.StartButton

            .Text = LocalizedText.StartText

        End With

        My.Forms.MainForm.Label4.Text = LocalizedText.UiText07

        My.Forms.MainForm.MigrationMenuItem.Text = LocalizedText.MigrationText & _
            UiText.MenuItemSuffix()

        My.Forms.MainForm.OtherMenuItem.Text = LocalizedText.MenuOtherText & _
            UiText.MenuItemSuffix()

        My.Forms.MainForm.InfoMenuItem.Text = LocalizedText.MenuInfoText & _
            UiText.MenuItemSuffix()


        ' These titles join the localized text, UiText.TitleSeparator() and the product version,
        ' whereas the forms further down join the same parts with a literal " - ".
        My.Forms.UpdateForm.Text = LocalizedText.UpdateText & _
        UiText.TitleSeparator() & ProgramInfo.ProductVersion

        My.Forms.UpdateForm.Label1.Text = LocalizedText.UpdateIntroText

        My.Forms.UpdateForm.Label2.Text = LocalizedText.CurrentVersionText

        My.Forms.UpdateForm.Label3.Text = LocalizedText.LatestVersionText


        My.Forms.AboutForm.Text = LocalizedText.AboutTitleText & _
        UiText.TitleSeparator() & ProgramInfo.ProductVersion

        ' The version label joins UiText.VersionPrefix() to the product name, not to the version
        ' string.
        My.Forms.AboutForm.VersionLabel.Text = _
        UiText.VersionPrefix() & ProgramInfo.ProductName

        My.Forms.AboutForm.FooterLabel.Text = _
        LocalizedText.AboutFooterText & ":"


        My.Forms.LanguageForm.Text = LocalizedText.MenuLanguageText & " - " & ProgramInfo.ProductVersion

        My.Forms.LanguageForm.lblLingua.Text = LocalizedText.MenuLanguageText & ":"

        My.Forms.LanguageForm.button_imposta_lingua.Text = LocalizedText.SetLanguageText

        My.Forms.LanguageForm.combo_scelta_lingua.SelectedItem = LocalizedText.LanguageDisplayName

        ' Each info label is a localized caption, one space, then the value for the active
        ' translation; for example, LanguageLabelText followed by LanguageNameText.
        My.Forms.LanguageForm.label_lingua.Text = LocalizedText.LanguageLabelText & " " & _
        LocalizedText.LanguageNameText

        My.Forms.LanguageForm.label_tradotto.Text = LocalizedText.TranslatedByLabelText & " " & _
        LocalizedText.TranslatorText

        My.Forms.LanguageForm.label_versione.Text = LocalizedText.TranslationVersionLabelText & " " & _
        LocalizedText.TranslationVersionText

        My.Forms.LanguageForm.label_sitoweb.Text = LocalizedText.WebsiteLabelText & " " & _
        LocalizedText.WebsiteAddress

        ' BackupMenuItem takes a literal ellipsis rather than MenuItemSuffix(), so its ending does
        ' not follow changes to that suffix.
        My.Forms.MainForm.BackupMenuItem.Text = LocalizedText.ModuleCreatorText & "..."


        My.Forms.UpdateForm.CheckButton.Text = LocalizedText.CheckText


        ' ModuleCreatorText is also the backup menu item's text, so the menu caption and this title
        ' stay in step.
        My.Forms.ModuleCreatorForm.Text = LocalizedText.ModuleCreatorText & " - " & ProgramInfo.ProductVersion

        My.Forms.ModuleCreatorForm.lblInserisciDati.Text = LocalizedText.ModuleDataText

        My.Forms.ModuleCreatorForm.lbl_software_name.Text = LocalizedText.SoftwareNameText

        My.Forms.ModuleCreatorForm.lbl_nome_file.Text = LocalizedText.FileNameText

        My.Forms.ModuleCreatorForm.lbl_folder.Text = LocalizedText.FolderText

        ' Both browse buttons take BrowseText, so changing that text changes both.
        My.Forms.ModuleCreatorForm.btn_sfoglia_nome.Text = LocalizedText.BrowseText

        My.Forms.ModuleCreatorForm.btn_sfoglia_folder.Text = LocalizedText.BrowseText

        My.Forms.ModuleCreatorForm.lblInformazioniAutore.Text = LocalizedText.AuthorInfoText

        My.Forms.ModuleCreatorForm.lbl_autore.Text = LocalizedText.AuthorText

        ' The website label reuses MainForm's website menu text with a colon added, so one
        ' translation serves both controls.
        My.Forms.ModuleCreatorForm.lbl_sitoweb.Text = LocalizedText.MenuWebsiteText & ":"

        My.Forms.ModuleCreatorForm.lbl_Versione.Text = LocalizedText.ModuleVersionText

        My.Forms.ModuleCreatorForm.btn_crea_modulo.Text = LocalizedText.CreateText

        My.Forms.ModuleCreatorForm.btnAiuto.Text = LocalizedText.HelpText

        My.Forms.ModuleCreatorForm.btn_Annulla.Text = LocalizedText.CancelText


        ' ReportText also names the report menu item. The report labels below share texts in pairs
        ' as well.
        My.Forms.ReportSection.Text = LocalizedText.ReportText & " - " & ProgramInfo.ProductVersion

        My.Forms.ReportSection.Label1.Text = LocalizedText.UiText50

        My.Forms.ReportSection.Label2.Text = LocalizedText.UiText50

        My.Forms.ReportSection.Label3.Text = LocalizedText.CancelText

        My.Forms.ReportSection.Label4.Text = LocalizedText.CancelText

        My.Forms.ReportSection.Label5.Text = LocalizedText.UiText52

        My.Forms.ReportSection.Label6.Text = LocalizedText.UiText53

        My.Forms.ReportSection.Label7.Text = LocalizedText.UiText54

        My.Forms.ReportSection.Label8.Text = LocalizedText.UiText55

        My.Forms.ReportSection.Label9.Text = LocalizedText.UiText56

        ' This label reuses IntroText, the same text shown in MainForm.IntroLabel.
        My.Forms.SoftwareOptimizerForm.lblSelezionaSoftware.Text = LocalizedText.IntroText

        My.Forms.SoftwareOptimizerForm.lblInformazioniSoftware.Text = LocalizedText.SoftwareInfoText & ":"

        My.Forms.SoftwareOptimizerForm.lblOttimizzazioni.Text = LocalizedText.OptimizationsText & ":"

        My.Forms.SoftwareOptimizerForm.btnScansiona.Text = LocalizedText.ScanText

        My.Forms.SoftwareOptimizerForm.btn_Ottimizza.Text = LocalizedText.OptimizeText

        ' This title and MigrationForm's put the product version before the localized text, the
        ' reverse of the other windows.
        My.Forms.SoftwareOptimizerForm.Text = ProgramInfo.ProductVersion & " - " & LocalizedText.OptimizeText


        My.Forms.MigrationForm.Text = ProgramInfo.ProductVersion & " - " & LocalizedText.MigrationText

        My.Forms.MigrationForm.lblMigrazioneOrigine.Text = LocalizedText.SourceSoftwareText & ":"

        My.Forms.MigrationForm.lblMigrazioneOrigineFile.Text = LocalizedText.FileText & ":"

        My.Forms.MigrationForm.lblMigrazioneDestinazione.Text = LocalizedText.DestinationSoftwareText & ":"

        My.Forms.MigrationForm.lblMigrazioneDestinazioneFile.Text = LocalizedText.FileText & ":"

        ' StartText also labels MainForm.StartButton, so both start buttons change together.
        My.Forms.MigrationForm.btnAvvia.Text = LocalizedText.StartText

    End Sub


End Module
