''' <summary>
''' Same fields as the Pale Moon record. String fields start as "" until filled in.
''' </summary>
Public Class IceDragonClass
    ''' <summary>
    ''' Nothing on a Double gives 0, so the size starts at zero.
    ''' </summary>
    Public FolderSize As Double = Nothing
    Public ProfileFolder As String = ""
    Public ProfileFolderSize As String = ""
    Public LocalProfileFolder As String = ""
    Public LocalProfileFolderSize As String = ""
    Public DefaultProfile As String = ""
    Public DefaultProfileString As String = ""
    Public DefaultProfileFolder As String = ""
    Public BookmarkbackupsSize As String = ""
    Public BookmarkbackupsFolder As String = ""
    Public CacheFolder As String = ""
    Public CacheFolderSize As String = ""
    Public ThumbnailFolder As String = ""
    Public ThumbnailFolderSize As String = ""
    Public Version As String = ""
End Class
