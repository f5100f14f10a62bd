Imports System.Runtime.CompilerServices

Friend Module StringExtensions
    ''' <summary>
    ''' The text without white space and control characters (such as the NULs a native buffer
    ''' leaves), in upper case.
    ''' </summary>
    <Extension()> _
    Friend Function NormalizeStr(ByVal text As String) As String
        Return New String(text.Where(Function(c) Not Char.IsWhiteSpace(c) AndAlso Not Char.IsControl(c)).ToArray()).ToUpperInvariant()
    End Function
End Module
