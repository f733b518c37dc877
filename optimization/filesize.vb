Namespace Global.filesize

    ''' <summary>
    ''' Turns a byte count into a short readable size: bytes below 1 KB, then KB, MB and GB with two
    ''' decimals. 0 gives "0 bytes".
    ''' </summary>
    Public Class filesize

        Public Function roundObjectSize(ByVal size As Double) As String
            Dim units As String() = {"KB", "MB", "GB", "TB"}
            If size < 1024 Then
                Return CLng(size).ToString() & " bytes"
            End If
            Dim unit As Integer = -1
            Do
                size /= 1024
                unit += 1
            Loop While size >= 1024 AndAlso unit < units.Length - 1
            Return size.ToString("0.00", Globalization.CultureInfo.InvariantCulture) & " " & units(unit)
        End Function

    End Class

End Namespace
