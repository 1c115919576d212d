Module mCrypto

    Private Const cKey As String = "DrataRex"

    ''' <summary>
    ''' Each UTF-8 byte, mixed with the key and its position, becomes two hex digits: the same text
    ''' always gives the same code, and the code holds no quote.
    ''' </summary>
    Public Function DB_Crypto(ByVal s As String) As String
        Dim sb As New Text.StringBuilder
        Dim b() As Byte = Text.Encoding.UTF8.GetBytes(s)
        For i As Integer = 0 To b.Length - 1
            sb.Append((b(i) Xor Asc(cKey(i Mod cKey.Length)) Xor (i And 255)).ToString("X2"))
        Next
        Return sb.ToString
    End Function

    Public Function DB_Decrypto(ByVal s As String) As String
        s = s.Trim
        Dim b(s.Length \ 2 - 1) As Byte
        For i As Integer = 0 To b.Length - 1
            b(i) = Convert.ToByte(s.Substring(i * 2, 2), 16) Xor Asc(cKey(i Mod cKey.Length)) Xor (i And 255)
        Next
        Return Text.Encoding.UTF8.GetString(b)
    End Function

End Module
