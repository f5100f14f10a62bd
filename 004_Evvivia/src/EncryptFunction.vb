''' <summary>
''' Checksums of files and encryption of texts.
''' </summary>
Public Module EncryptFunction
    ''' <summary>
    ''' The CRC-32 of the file's content as 8 upper-case hex digits.
    ''' </summary>
    Friend Function CRCCheckFile(ByVal fileName As String) As String
        Dim crc As UInteger = &HFFFFFFFFUI
        For Each b As Byte In IO.File.ReadAllBytes(fileName)
            crc = crc Xor b
            For k As Integer = 1 To 8
                crc = If((crc And 1UI) <> 0, (crc >> 1) Xor &HEDB88320UI, crc >> 1)
            Next
        Next
        Return (crc Xor &HFFFFFFFFUI).ToString("X8")
    End Function

    ''' <summary>
    ''' The text encrypted with TripleDES, as Base64: the cipher key is the SHA-256 hash of key (first
    ''' 24 bytes), the IV that of password (first 8 bytes), so the same text, key and password always
    ''' give the same result and a code can be checked by encrypting its source again.
    ''' </summary>
    Public Function EncryptText(ByVal text As String, ByVal key As String, ByVal password As String) As String
        Using sha As System.Security.Cryptography.SHA256 = System.Security.Cryptography.SHA256.Create(), des As New System.Security.Cryptography.TripleDESCryptoServiceProvider
            des.Key = sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(key)).Take(24).ToArray()
            des.IV = sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(password)).Take(8).ToArray()
            Dim data() As Byte = System.Text.Encoding.UTF8.GetBytes(text)
            Using encryptor As System.Security.Cryptography.ICryptoTransform = des.CreateEncryptor()
                Return Convert.ToBase64String(encryptor.TransformFinalBlock(data, 0, data.Length))
            End Using
        End Using
    End Function
End Module
