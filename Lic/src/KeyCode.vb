''' <summary>
''' Stand-in for the key code check: it refuses every key and yields no feature bits.
''' Lic.KeyCode in Functions.vb binds to this class, not to the KeyCode string there.
''' </summary>
Friend Class KeyCode
    Shared Function ValidateKeyCode(ByVal KeyHexStr As String, ByRef UserName As String, ByRef ProdName As String) As Boolean
        Return False
    End Function

    Shared Function ExtractKeyFBits(ByVal KeyHexStr As String, ByRef UserName As String, ByRef ProdName As String) As Integer
        Return 0
    End Function
End Class
