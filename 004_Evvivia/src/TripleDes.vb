' Two classes, each holding a TripleDESCryptoServiceProvider; the decryptor class cannot be
' inherited.
Option Compare Text

Friend Class TripleDesEncryptor

    Private provider As System.Security.Cryptography.TripleDESCryptoServiceProvider

End Class

Friend NotInheritable Class TripleDesDecryptor

    Private provider As System.Security.Cryptography.TripleDESCryptoServiceProvider

End Class
