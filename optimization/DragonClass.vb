Public Class DragonClass

    ''' <summary>
    ''' Nothing on a Double gives 0. The strings start as "".
    ''' </summary>
    Public FolderSize As Double = Nothing

    Public LocalProfileFolder As String = ""
    Public LocalProfileFolderSize As String = ""

    Public CacheFolder As String = ""
    Public CacheFolderSize As String = ""

    Public Version As String = ""

End Class
