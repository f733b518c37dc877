''' <summary>
''' The per-folder sizes are kept as text, unlike FolderSize, and start as "".
''' </summary>
Public Class GoogleChromeCanaryClass

    ''' <summary>
    ''' Nothing on a Double gives 0.
    ''' </summary>
    Public FolderSize As Double = Nothing

    Public LocalProfileFolder As String = ""
    Public LocalProfileFolderSize As String = ""

    Public CacheFolder As String = ""
    Public CacheFolderSize As String = ""

    Public ApplicationCacheFolder As String = ""
    Public ApplicationCacheFolderSize As String = ""

    Public MediaCacheFolder As String = ""
    Public MediaCacheFolderSize As String = ""

    Public Version As String = ""

End Class
