''' <summary>
''' Writes the current language's texts into the captions of every window. Reading a form through
''' My.Forms creates its default instance if none exists, so every listed window is touched even if
''' it was never shown. Call this again after the language changes.
''' </summary>
Module MenuTextLocalizer

    Public Sub ApplyMenuTexts()

        My.Forms.LanguageForm.Text = LocalizedText.MenuLanguageText

        My.Forms.LanguageForm.lblLingua.Text = LocalizedText.MenuLanguageText & ":"

        My.Forms.LanguageForm.button_imposta_lingua.Text = LocalizedText.UiText30

        ' This selects the entry whose value equals the current language's display name, so the
        ' list must hold that exact string.
        My.Forms.LanguageForm.combo_scelta_lingua.SelectedItem = LocalizedText.LanguageDisplayName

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


        My.Forms.AboutForm.Text = LocalizedText.UiText10 & _
        UiText.TitleSeparator() & ProgramInfo.ProductVersion

        My.Forms.AboutForm.VersionLabel.Text = _
        UiText.VersionPrefix() & ProgramInfo.ProductName

        My.Forms.AboutForm.FooterLabel.Text = _
        LocalizedText.UiText19 & ":"


        ' The form keeps this title, with the version appended, because it replaces the plain
        ' title set at the top of this method.
        My.Forms.LanguageForm.Text = LocalizedText.MenuLanguageText & " - " & ProgramInfo.ProductVersion

        My.Forms.LanguageForm.lblLingua.Text = LocalizedText.MenuLanguageText & ":"

        My.Forms.LanguageForm.button_imposta_lingua.Text = LocalizedText.UiText30

        My.Forms.LanguageForm.combo_scelta_lingua.SelectedItem = LocalizedText.LanguageDisplayName

        My.Forms.LanguageForm.label_lingua.Text = LocalizedText.UiText11 & " " & _
        LocalizedText.UiText15

        My.Forms.LanguageForm.label_tradotto.Text = LocalizedText.UiText12 & " " & _
        LocalizedText.UiText16

        My.Forms.LanguageForm.label_versione.Text = LocalizedText.UiText13 & " " & _
        LocalizedText.UiText17

        My.Forms.LanguageForm.label_sitoweb.Text = LocalizedText.UiText14 & " " & _
        LocalizedText.UiText18

        ' The "..." is fixed and is not taken from the language texts.
        My.Forms.MainForm.BackupMenuItem.Text = LocalizedText.UiText35 & "..."


        My.Forms.UpdateForm.CheckButton.Text = LocalizedText.CheckText


        ' UiText35 is also the backup menu item's text, so the menu caption and this title stay in
        ' step.
        My.Forms.ModuleCreatorForm.Text = LocalizedText.UiText35 & " - " & ProgramInfo.ProductVersion

        My.Forms.ModuleCreatorForm.lblInserisciDati.Text = LocalizedText.UiText36

        My.Forms.ModuleCreatorForm.lbl_software_name.Text = LocalizedText.UiText37

        My.Forms.ModuleCreatorForm.lbl_nome_file.Text = LocalizedText.UiText38

        My.Forms.ModuleCreatorForm.lbl_folder.Text = LocalizedText.UiText39

        ' Label5 and Label6 both take UiText43, so changing that text changes both labels.
        My.Forms.ModuleCreatorForm.btn_sfoglia_nome.Text = LocalizedText.UiText43

        My.Forms.ModuleCreatorForm.btn_sfoglia_folder.Text = LocalizedText.UiText43

        My.Forms.ModuleCreatorForm.lblInformazioniAutore.Text = LocalizedText.UiText40

        My.Forms.ModuleCreatorForm.lbl_autore.Text = LocalizedText.UiText41

        My.Forms.ModuleCreatorForm.lbl_sitoweb.Text = LocalizedText.MenuWebsiteText & ":"

        My.Forms.ModuleCreatorForm.lbl_Versione.Text = LocalizedText.UiText42

        My.Forms.ModuleCreatorForm.btn_crea_modulo.Text = LocalizedText.UiText44

        My.Forms.ModuleCreatorForm.btnAiuto.Text = LocalizedText.UiText47

        My.Forms.ModuleCreatorForm.btn_Annulla.Text = LocalizedText.UiText51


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

        My.Forms.SoftwareOptimizerForm.lblSelezionaSoftware.Text = LocalizedText.IntroText

        My.Forms.SoftwareOptimizerForm.lblInformazioniSoftware.Text = LocalizedText.SoftwareInfoText & ":"

        My.Forms.SoftwareOptimizerForm.lblOttimizzazioni.Text = LocalizedText.OptimizationsText & ":"

        My.Forms.SoftwareOptimizerForm.btnScansiona.Text = LocalizedText.ScanText

        My.Forms.SoftwareOptimizerForm.btn_Ottimizza.Text = LocalizedText.OptimizeText

        ' The optimize and migration windows put the version first in their titles, while the
        ' other windows put it last.
        My.Forms.SoftwareOptimizerForm.Text = ProgramInfo.ProductVersion & " - " & LocalizedText.OptimizeText


        My.Forms.MigrationForm.Text = ProgramInfo.ProductVersion & " - " & LocalizedText.UiText08

        My.Forms.MigrationForm.lblMigrazioneOrigine.Text = LocalizedText.SourceSoftwareText & ":"

        My.Forms.MigrationForm.lblMigrazioneOrigineFile.Text = LocalizedText.FileText & ":"

        My.Forms.MigrationForm.lblMigrazioneDestinazione.Text = LocalizedText.DestinationSoftwareText & ":"

        My.Forms.MigrationForm.lblMigrazioneDestinazioneFile.Text = LocalizedText.FileText & ":"

        My.Forms.MigrationForm.btnAvvia.Text = LocalizedText.UiText04

    End Sub


End Module
