''' <summary>
''' Registry place and language codes that LanguageForm writes, the same that
''' LocalizedText.LoadLanguage reads, and where the language list files are.
''' </summary>
Module Globals
    Public v_start_register As String = "HKEY_LOCAL_MACHINE\"
    Public v_config_register As String = "Software\Zalvara\Backup & Restore"
    Public v_config_lingua_H As String = "Language"

    Public v_cartella_lingue As String = "\lang"
    Public data_directory_cat As String = ""

    Public v_lingua_inglese As String = "eng"
    Public v_lingua_italiano As String = "ita"
    Public v_lingua_francese As String = "fra"
    Public v_lingua_spagnolo As String = "spa"
    Public v_lingua_tedesco As String = "ger"
    Public v_lingua_polacco As String = "pol"
    Public v_lingua_portoghese As String = "por"
    Public v_lingua_russo As String = "rus"
    Public v_lingua_coreano As String = "kor"
    Public v_lingua_cinese_t As String = "cht"
    Public v_lingua_cinese_s As String = "chn"
    Public v_lingua_danship As String = "dan"
    Public v_lingua_romanian As String = "rom"
    Public v_lingua_dutch As String = "ned"
    Public v_lingua_vietnamino As String = "vie"

    Public cartella_elenco_lingue_non_trovata As String = "The language list folder was not found."
    Public menu_messagebox_attenzione As String = "Warning"

    ' Theme setting that MainWindow reads.
    Public REGISTRY_ROOT As String = "HKEY_CURRENT_USER\Software\Zalvara\Backup & Restore"
    Public REGISTRY_VALUE_SELECTED_THEME As String = "Theme"
    Public REGISTRY_DEFAULT_VALUE_SELECTED_THEME As String = "0"
End Module
