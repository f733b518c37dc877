''' <summary>
''' Holds one Firefox install's folders and sizes. Every string field starts as "", so readers
''' must expect an empty value for anything not filled in.
''' </summary>
Public Class FirefoxClass

    ''' <summary>
    ''' Assigning Nothing to a Double gives 0, not an empty value.
    ''' </summary>
    Public FolderSize As Double = Nothing

    Public ProfileFolder As String = ""
    Public ProfileFolderSize As String = ""

    Public LocalProfileFolder As String = ""
    Public LocalProfileFolderSize As String = ""

    Public DefaultProfile As String = ""
    Public DefaultProfileString As String = ""
    Public DefaultProfileFolder As String = ""

    Public CrashReportsSize As String = ""
    Public CrashReportsFolder As String = ""
    Public BookmarkbackupsSize As String = ""
    Public BookmarkbackupsFolder As String = ""
    Public MiniDumpsSize As String = ""
    Public MiniDumpsFolder As String = ""

    Public CacheFolder As String = ""
    Public CacheFolderSize As String = ""
    Public ThumbnailFolder As String = ""
    Public ThumbnailFolderSize As String = ""

    Public Version As String = ""

End Class
