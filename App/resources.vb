Namespace resources

    ''' <summary>
    ''' Flag pictures of the languages, shipped as lang\&lt;code&gt;.png beside the program.
    ''' </summary>
    Public Class resources

        ''' <summary>
        ''' Returns the flag of a language code, or Nothing when no picture ships for it.
        ''' </summary>
        Public Function CaricaBandiera(ByVal codice As String) As Image
            Dim bandiera As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "lang", codice & ".png")
            If IO.File.Exists(bandiera) Then
                Return Image.FromFile(bandiera)
            End If
            Return Nothing
        End Function

    End Class

End Namespace
