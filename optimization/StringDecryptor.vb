''' <summary>
''' Holds the library's hidden strings. The original member is not decoded here: it returns the
''' separator and its own name, which FirefoxClass uses as the mini-dump subfolder.
''' </summary>
Friend NotInheritable Class StringDecryptor

    Public Shared Function GetCachedString1() As String
        Return "\GetCachedString1"
    End Function

End Class
