Imports System.Runtime.CompilerServices

Friend Module StringExtensions
    ''' <summary>
    ''' The digits of a native disk id (white space, letters and the NULs a native buffer leaves
    ''' dropped), "0" when it has none: the caller takes the result as a number (Str).
    ''' </summary>
    <Extension()> _
    Friend Function NormalizeStr(ByVal text As String) As String
        Dim digits As New String(text.Where(Function(c) c >= "0"c AndAlso c <= "9"c).ToArray())
        Return If(digits = "", "0", digits)
    End Function
End Module
