Imports System.Xml

Module LocalizedText
    Public MenuOptionsText As String  'Menu Options
    Public MenuLanguageText As String  'Menu Language
    Public MenuExitText As String  'Menu Exit
    Public MenuInfoText As String  'Menu Info
    Public UpdateText As String  'Update
    Public MenuWebsiteText As String  'Menu Website
    Public IntroText As String  'Text 1
    Public ProgramLabelText As String
    Public BackupToFileText As String
    Public RestoreFromFileText As String
    Public StartText As String
    Public UiText05 As String
    Public InfoMessage As String
    Public UiText07 As String
    Public MigrationText As String
    Public MenuOtherText As String
    Public AboutTitleText As String
    Public LanguageLabelText As String
    Public TranslatedByLabelText As String
    Public TranslationVersionLabelText As String
    Public WebsiteLabelText As String
    Public LanguageNameText As String
    Public TranslatorText As String
    Public TranslationVersionText As String
    Public WebsiteAddress As String
    Public AboutFooterText As String
    Public ErrorCaption As String
    Public UiText21 As String
    Public CloseProgramPrefix As String
    Public CloseProgramSuffix As String
    Public ProgramFolderNotFoundText As String
    Public UiText25 As String
    Public UiText26 As String
    Public NetworkErrorMessage As String
    Public InfoCaption As String
    Public LanguageErrorText As String
    Public SetLanguageText As String
    Public LanguageDisplayName As String  'Langages
    Public UpdateIntroText As String
    Public CurrentVersionText As String
    Public LatestVersionText As String
    Public ModuleCreatorText As String
    Public ModuleDataText As String
    Public SoftwareNameText As String
    Public FileNameText As String
    Public FolderText As String
    Public AuthorInfoText As String
    Public AuthorText As String
    Public ModuleVersionText As String
    Public BrowseText As String
    Public CreateText As String
    Public SoftwareNameTooShortText As String
    Public FolderTooShortText As String
    Public HelpText As String
    Public ModuleCreatedText As String
    Public ReportText As String
    Public UiText50 As String
    Public CancelText As String
    Public UiText52 As String
    Public UiText53 As String
    Public UiText54 As String
    Public UiText55 As String
    Public UiText56 As String
    Public DownloadCompleteCaption As String
    Public DownloadCompleteMessage As String
    Public CheckText As String  'check
    Public ScanText As String  'scan
    Public OptimizeText As String  'optimize
    Public SoftwareInfoText As String  'software_info
    Public OptimizationsText As String  'optimizations
    Public SoftwareVersionText As String  'software_version
    Public DefaultProfileFolderText As String  'default_profile_folder
    Public ProfileFolderText As String  'profile_folder
    Public ProfileFolderSizeText As String  'profile_folder_size
    Public LocalProfileFolderText As String  'local_profile_folder
    Public LocalProfileFolderSizeText As String  'local_profile_folder_size
    Public ContinueText As String  'continue
    Public Notice005Text As String  'notice_005
    Public FileText As String  'file
    Public SourceSoftwareText As String  'source_software
    Public DestinationSoftwareText As String  'destination_software
    Public Notice004Text As String  'notice_004
    Public Error007Text As String  'error_007
    Public Error008Text As String  'error_008
    Public Error009Text As String  'error_009
    Public Error010Text As String  'error_010
    Public Error011Text As String  'error_011
    Public Error012Text As String  'error_012
    Public Error013Text As String  'error_013
    Public SelectedSoftwareText As String  'selected_software
    Public SelectedBackupText As String  'selected_backup


    Public Sub LoadLanguage()
        Dim lang As String = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\Zalvara\Backup & Restore", "Language", "eng")
        Dim xmlDoc As New XmlDocument

        If lang = "ita" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\ita.xml")
            LanguageDisplayName = "Italiano"
        ElseIf lang = "eng" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\eng.xml")
            LanguageDisplayName = "English"
        ElseIf lang = "spa" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\spa.xml")
            LanguageDisplayName = "Español"
        ElseIf lang = "fra" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\fra.xml")
            LanguageDisplayName = "Français"
        ElseIf lang = "ger" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\ger.xml")
            LanguageDisplayName = "Deutsch"
        ElseIf lang = "por" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\por.xml")
            LanguageDisplayName = "Português-PT"
        ElseIf lang = "rus" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\rus.xml")
            LanguageDisplayName = "Русский"
        ElseIf lang = "chn" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\chn.xml")
            LanguageDisplayName = "中国的"
        ElseIf lang = "jap" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\jap.xml")
            LanguageDisplayName = "日本人"
        ElseIf lang = "ukr" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\ukr.xml")
            LanguageDisplayName = "Український"
        ElseIf lang = "rom" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\rom.xml")
            LanguageDisplayName = "Român"
        ElseIf lang = "cro" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\cro.xml")
            LanguageDisplayName = "Hrvatski"
        ElseIf lang = "hin" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\hin.xml")
            LanguageDisplayName = "हिंदी"
        ElseIf lang = "ara" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\ara.xml")
            LanguageDisplayName = "العربية"
        ElseIf lang = "pol" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\pol.xml")
            LanguageDisplayName = "Polski"
        ElseIf lang = "ned" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\ned.xml")
            LanguageDisplayName = "Nederlands"
        ElseIf lang = "hun" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\hun.xml")
            LanguageDisplayName = "Hungarian"
        ElseIf lang = "slv" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\slv.xml")
            LanguageDisplayName = "Slovenščina"
        ElseIf lang = "bel" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\bel.xml")
            LanguageDisplayName = "Беларускія"
        ElseIf lang = "vie" Then
            xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\vie.xml")
            LanguageDisplayName = "Việt"
        Else
            Dim langFiles = My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath + "\lang", FileIO.SearchOption.SearchTopLevelOnly, "*.xml")
            If langFiles.Count > 0 Then

                Try
                    For i = 0 To langFiles.Count
                        xmlDoc.Load(langFiles(i))
                        Dim test As String = langFiles(i)
                        test = test.Remove(0, test.Length - 7)
                        test = test.Remove(3, 4)

                        If lang = test Then
                            xmlDoc.Load(langFiles(i))
                            LanguageDisplayName = xmlDoc.GetElementsByTagName("lang_name").Item(0).InnerText
                            Exit For
                        End If

                    Next

                Catch ex As Exception
                    MessageBox.Show("Cannot load the language. English language will set as default", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    xmlDoc.Load(My.Application.Info.DirectoryPath + "\lang\eng.xml")
                    LanguageDisplayName = "English"
                End Try

            End If
        End If



        MenuOptionsText = xmlDoc.GetElementsByTagName("menu_options").Item(0).InnerText
        MenuLanguageText = xmlDoc.GetElementsByTagName("menu_language").Item(0).InnerText
        MenuExitText = xmlDoc.GetElementsByTagName("menu_exit").Item(0).InnerText
        MenuInfoText = xmlDoc.GetElementsByTagName("menu_info").Item(0).InnerText
        UpdateText = xmlDoc.GetElementsByTagName("update").Item(0).InnerText
        MenuWebsiteText = xmlDoc.GetElementsByTagName("menu_website").Item(0).InnerText
        IntroText = xmlDoc.GetElementsByTagName("text_1").Item(0).InnerText

        ProgramLabelText = xmlDoc.GetElementsByTagName(UiText.ahv()).Item(0).InnerText
        BackupToFileText = xmlDoc.GetElementsByTagName(UiText.ags()).Item(0).InnerText
        RestoreFromFileText = xmlDoc.GetElementsByTagName(UiText.ahw()).Item(0).InnerText
        StartText = xmlDoc.GetElementsByTagName(UiText.ahx()).Item(0).InnerText
        UiText05 = xmlDoc.GetElementsByTagName(UiText.ahy()).Item(0).InnerText
        InfoMessage = xmlDoc.GetElementsByTagName(UiText.ahz()).Item(0).InnerText
        UiText07 = xmlDoc.GetElementsByTagName(UiText.aia()).Item(0).InnerText
        MigrationText = xmlDoc.GetElementsByTagName(UiText.aib()).Item(0).InnerText
        MenuOtherText = xmlDoc.GetElementsByTagName(UiText.aic()).Item(0).InnerText
        AboutTitleText = xmlDoc.GetElementsByTagName(UiText.aid()).Item(0).InnerText
        LanguageLabelText = xmlDoc.GetElementsByTagName(UiText.aie()).Item(0).InnerText
        TranslatedByLabelText = xmlDoc.GetElementsByTagName(UiText.aif()).Item(0).InnerText
        TranslationVersionLabelText = xmlDoc.GetElementsByTagName(UiText.aig()).Item(0).InnerText
        WebsiteLabelText = xmlDoc.GetElementsByTagName(UiText.aih()).Item(0).InnerText
        LanguageNameText = xmlDoc.GetElementsByTagName(UiText.aez()).Item(0).InnerText
        TranslatorText = xmlDoc.GetElementsByTagName(UiText.aii()).Item(0).InnerText
        TranslationVersionText = xmlDoc.GetElementsByTagName(UiText.aij()).Item(0).InnerText
        WebsiteAddress = xmlDoc.GetElementsByTagName(UiText.aik()).Item(0).InnerText
        AboutFooterText = xmlDoc.GetElementsByTagName(UiText.ail()).Item(0).InnerText
        ErrorCaption = xmlDoc.GetElementsByTagName(UiText.aim()).Item(0).InnerText
        UiText26 = xmlDoc.GetElementsByTagName(UiText.ain()).Item(0).InnerText
        UiText21 = xmlDoc.GetElementsByTagName(UiText.aio()).Item(0).InnerText
        CloseProgramPrefix = xmlDoc.GetElementsByTagName(UiText.aip()).Item(0).InnerText
        CloseProgramSuffix = xmlDoc.GetElementsByTagName(UiText.aiq()).Item(0).InnerText
        ProgramFolderNotFoundText = xmlDoc.GetElementsByTagName(UiText.air()).Item(0).InnerText
        UiText25 = xmlDoc.GetElementsByTagName(UiText.ais()).Item(0).InnerText
        NetworkErrorMessage = xmlDoc.GetElementsByTagName(UiText.ait()).Item(0).InnerText
        InfoCaption = xmlDoc.GetElementsByTagName(UiText.aiu()).Item(0).InnerText
        LanguageErrorText = String.Format(xmlDoc.GetElementsByTagName(UiText.aiv()).Item(0).InnerText, ProgramInfo.ProductVersion)
        SetLanguageText = xmlDoc.GetElementsByTagName(UiText.aiw()).Item(0).InnerText
        UpdateIntroText = xmlDoc.GetElementsByTagName(UiText.aix()).Item(0).InnerText
        CurrentVersionText = xmlDoc.GetElementsByTagName(UiText.aiy()).Item(0).InnerText
        LatestVersionText = xmlDoc.GetElementsByTagName(UiText.aiz()).Item(0).InnerText
        ModuleCreatorText = xmlDoc.GetElementsByTagName(UiText.aja()).Item(0).InnerText
        ModuleDataText = xmlDoc.GetElementsByTagName(UiText.ajb()).Item(0).InnerText
        SoftwareNameText = xmlDoc.GetElementsByTagName(UiText.ajc()).Item(0).InnerText
        FileNameText = xmlDoc.GetElementsByTagName(UiText.ajd()).Item(0).InnerText
        FolderText = xmlDoc.GetElementsByTagName(UiText.aje()).Item(0).InnerText
        AuthorInfoText = xmlDoc.GetElementsByTagName(UiText.ajf()).Item(0).InnerText
        AuthorText = xmlDoc.GetElementsByTagName(UiText.ajg()).Item(0).InnerText
        ModuleVersionText = xmlDoc.GetElementsByTagName(UiText.ajh()).Item(0).InnerText
        BrowseText = xmlDoc.GetElementsByTagName(UiText.aji()).Item(0).InnerText
        CreateText = xmlDoc.GetElementsByTagName(UiText.ajj()).Item(0).InnerText
        SoftwareNameTooShortText = xmlDoc.GetElementsByTagName(UiText.ajk()).Item(0).InnerText
        FolderTooShortText = xmlDoc.GetElementsByTagName(UiText.ajl()).Item(0).InnerText

        'PopUp

        HelpText = xmlDoc.GetElementsByTagName(UiText.ajm()).Item(0).InnerText
        ModuleCreatedText = String.Format(xmlDoc.GetElementsByTagName(UiText.ajn()).Item(0).InnerText, ProgramInfo.ProductVersion)
        ReportText = xmlDoc.GetElementsByTagName(UiText.ajo()).Item(0).InnerText
        UiText50 = xmlDoc.GetElementsByTagName(UiText.ajp()).Item(1).InnerText
        CancelText = xmlDoc.GetElementsByTagName(UiText.ajq()).Item(0).InnerText
        UiText52 = xmlDoc.GetElementsByTagName(UiText.ajr()).Item(0).InnerText
        UiText53 = xmlDoc.GetElementsByTagName(UiText.ajs()).Item(0).InnerText
        UiText54 = xmlDoc.GetElementsByTagName(UiText.ajt()).Item(0).InnerText
        UiText55 = xmlDoc.GetElementsByTagName(UiText.aju()).Item(0).InnerText
        UiText56 = xmlDoc.GetElementsByTagName(UiText.ajv()).Item(0).InnerText
        DownloadCompleteCaption = xmlDoc.GetElementsByTagName(UiText.ajw()).Item(0).InnerText
        DownloadCompleteMessage = String.Format(xmlDoc.GetElementsByTagName(UiText.ajx()).Item(0).InnerText, vbCrLf, ProgramInfo.ProductVersion)
        CheckText = xmlDoc.GetElementsByTagName("check").Item(0).InnerText
        ScanText = xmlDoc.GetElementsByTagName("scan").Item(0).InnerText
        OptimizeText = xmlDoc.GetElementsByTagName("optimize").Item(0).InnerText
        SoftwareInfoText = xmlDoc.GetElementsByTagName("software_info").Item(0).InnerText
        OptimizationsText = xmlDoc.GetElementsByTagName("optimizations").Item(0).InnerText
        SoftwareVersionText = xmlDoc.GetElementsByTagName("software_version").Item(0).InnerText
        DefaultProfileFolderText = xmlDoc.GetElementsByTagName("default_profile_folder").Item(0).InnerText
        ProfileFolderText = xmlDoc.GetElementsByTagName("profile_folder").Item(0).InnerText
        ProfileFolderSizeText = xmlDoc.GetElementsByTagName("profile_folder_size").Item(0).InnerText
        LocalProfileFolderText = xmlDoc.GetElementsByTagName("local_profile_folder").Item(0).InnerText
        LocalProfileFolderSizeText = xmlDoc.GetElementsByTagName("local_profile_folder_size").Item(0).InnerText
        ContinueText = xmlDoc.GetElementsByTagName("continue").Item(0).InnerText
        Notice005Text = xmlDoc.GetElementsByTagName("notice_005").Item(0).InnerText
        FileText = xmlDoc.GetElementsByTagName("file").Item(0).InnerText
        SourceSoftwareText = xmlDoc.GetElementsByTagName("source_software").Item(0).InnerText
        DestinationSoftwareText = xmlDoc.GetElementsByTagName("destination_software").Item(0).InnerText
        Notice004Text = xmlDoc.GetElementsByTagName("notice_004").Item(0).InnerText
        Error007Text = xmlDoc.GetElementsByTagName("error_007").Item(0).InnerText
        Error008Text = xmlDoc.GetElementsByTagName("error_008").Item(0).InnerText
        Error009Text = xmlDoc.GetElementsByTagName("error_009").Item(0).InnerText
        Error010Text = xmlDoc.GetElementsByTagName("error_010").Item(0).InnerText
        Error011Text = xmlDoc.GetElementsByTagName("error_011").Item(0).InnerText
        Error012Text = xmlDoc.GetElementsByTagName("error_012").Item(0).InnerText
        Error013Text = xmlDoc.GetElementsByTagName("error_013").Item(0).InnerText
        SelectedSoftwareText = xmlDoc.GetElementsByTagName("selected_software").Item(0).InnerText
        SelectedBackupText = xmlDoc.GetElementsByTagName("selected_backup").Item(0).InnerText



    End Sub


End Module
