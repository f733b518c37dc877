''' <summary>
''' Keeps two strings as XOR-masked UTF-8 bytes in one shared array and decodes each on its first
''' request. The decoded text is cached, so later calls return it without decoding again.
''' </summary>
<System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Auto, CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
Friend NotInheritable Class StringTable

    Friend Shared _encryptedBytes As Byte() = {75, 65, 81, 92, 69, 74, 79, 70, 77, 76, 87, 70, 91, 74, 80, 87, 80, 105, 109, 99, 118, 101, 112, 109, 107, 106, 42, 86, 97, 119, 107, 113, 118, 103, 97, 119}
    Friend Shared _cachedStrings As String() = New String() {Nothing, Nothing}

    Private Shared Function DecryptString(ByVal index As Integer, ByVal start As Integer, ByVal length As Integer, ByVal key As Integer) As String
        For position As Integer = start To start + length - 1
            ' The XOR rewrites the shared array in place, so each range must be decoded only once.
            ' The cache check in the getters ensures this.
            _encryptedBytes(position) = CByte(_encryptedBytes(position) Xor key)
        Next
        Dim result As String = System.Text.Encoding.UTF8.GetString(_encryptedBytes, start, length)
        _cachedStrings(index) = result
        Return result
    End Function

    Public Shared Function GetFirstString() As String
        ' Slot 0 is bytes 0 to 16 with key 3.
        Return If(StringTable._cachedStrings(0), StringTable.DecryptString(0, 0, 17, 3))
    End Function

    Public Shared Function GetSecondString() As String
        ' Slot 1 is bytes 17 to 35 with key 4, so together the two slots cover all 36 bytes.
        Return If(StringTable._cachedStrings(1), StringTable.DecryptString(1, 17, 19, 4))
    End Function

End Class
