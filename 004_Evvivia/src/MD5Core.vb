''' <summary>
''' MD5 hashes of text.
''' </summary>
Friend Module MD5Core
    ''' <summary>
    ''' The MD5 of the text's UTF-8 bytes as 32 lower-case hex digits.
    ''' </summary>
    Friend Function GetHashString(ByVal text As String) As String
        Using md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            Return String.Concat(md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(text)).Select(Function(b) b.ToString("x2")))
        End Using
    End Function
End Module
