Public Class OperaClass

    ''' <summary>
    ''' Nothing on a Double gives 0, so this starts at zero.
    ''' </summary>
    Public FolderSize As Double = Nothing
    Public ProfileFolder As String = ""
    Public ProfileFolderSize As String = ""
    Public LocalProfileFolder As String = ""
    Public LocalProfileFolderSize As String = ""
    Public CacheFolder As String = ""
    Public CacheFolderSize As String = ""
    Public MediaCacheFolder As String = ""
    Public MediaCacheFolderSize As String = ""
    Public Version As String = ""

    ''' <summary>
    ''' Created with each instance, so it starts as an empty list rather than Nothing.
    ''' </summary>
    Public OldVersions As New Collections.Generic.List(Of String)
    Public OldVersionsSize As String = ""

End Class
