Public Class MaxthonClass

    ''' <summary>
    ''' Nothing on a Double gives 0. The strings start as "".
    ''' </summary>
    Public FolderSize As Double = Nothing

    Public ProfileFolder As String = ""
    Public ProfileFolderSize As String = ""

    Public CacheFolder As String = ""
    Public CacheFolderSize As String = ""

    Public Version As String = ""

End Class
