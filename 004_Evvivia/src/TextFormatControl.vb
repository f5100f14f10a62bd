''' <summary>
''' FormatControl of the drop-down editors: whether blanks at the start or end of the typed text
''' are cut off before the text becomes the value.
''' </summary>
Friend Class TextFormatControl
    Public TrimStart As Boolean
    Public TrimEnd As Boolean

    Friend Function Apply(ByVal text As String) As String
        If TrimStart Then text = text.TrimStart()
        If TrimEnd Then text = text.TrimEnd()
        Return text
    End Function
End Class
