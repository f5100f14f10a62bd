' A Friend class with one public Integer field, hPips.
Option Compare Text

Friend Class PipCounter

    Public hPips As Integer

End Class
