Option Compare Text

Friend Module SharedStrings

    ''' <summary>
    ''' Module fields are shared, so this value is the same for every caller in the application.
    ''' </summary>
    Private _text As String

End Module
