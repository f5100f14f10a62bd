''' <summary>
''' The script text of an event property (edited with CodeEditor). It converts to and from String.
''' </summary>
Public Class EventString

    Public Property Text As String

    Public Sub New(ByVal text As String)
        Me.Text = text
    End Sub

    Public Overrides Function ToString() As String
        Return Text
    End Function

    Public Shared Widening Operator CType(ByVal value As String) As EventString
        Return New EventString(value)
    End Operator

    Public Shared Widening Operator CType(ByVal value As EventString) As String
        Return value?.Text
    End Operator
End Class
