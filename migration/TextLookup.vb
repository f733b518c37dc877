''' <summary>
''' Supplies three strings decoded on demand from one shared byte table. Each getter returns its
''' cached string if there is one; otherwise DecodeText XORs that getter's slice with a one-byte
''' key, reads the slice as UTF-8 and caches the result. The shared constructor allocates the cache
''' and fills the table before any getter runs.
''' </summary>
Friend NotInheritable Class TextLookup
    Friend Shared _encodedBytes As Byte()
    Friend Shared _cachedStrings As String()

    Private Shared Function DecodeText(index As Integer, start As Integer, length As Integer, key As Integer) As String
        Dim text As String
        For position As Integer = start To start + length - 1
            ' XOR rewrites the table in place, so a slice must be decoded only once; the getters'
            ' cache check stops a second pass, which would restore the encoded bytes.
            _encodedBytes(position) = CByte(_encodedBytes(position) Xor key)
        Next
        text = System.Text.Encoding.UTF8.GetString(_encodedBytes, start, length)
        _cachedStrings(index) = text
        Return text
    End Function

    Public Shared Function GetFirstText() As String
        Return If(_cachedStrings(0), DecodeText(0, 0, 14, 3))
    End Function

    Public Shared Function GetSecondText() As String
        ' The slices sit end to end: 0–13, 14–30 and 31–49, which covers the 50-byte table
        ' exactly.
        Return If(_cachedStrings(1), DecodeText(1, 14, 17, 4))
    End Function

    Public Shared Function GetThirdText() As String
        Return If(_cachedStrings(2), DecodeText(2, 31, 19, 5))
    End Function

    Shared Sub New()
        _cachedStrings = New String(2) {}
        _encodedBytes = New Byte() {75, 65, 81, 92, 77, 76, 87, 80, 87, _
            66, 81, 87, 70, 71, 76, 70, 86, 91, 66, 77, 72, 65, _
            74, 75, 80, 65, 92, 77, 87, 80, 87, 104, 108, 98, _
            119, 100, 113, 108, 106, 107, 43, 87, 96, 118, 106, _
            112, 119, 102, 96, 118}
    End Sub
End Class
