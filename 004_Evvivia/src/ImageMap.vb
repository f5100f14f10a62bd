' A string-to-string dictionary whose ImageKeys property joins all keys into one marker-framed
' text in the dictionary's key order.
Option Compare Text

''' <summary>
''' 表示图像映射的设置
''' </summary>
''' <remarks></remarks>
Public Class ImageMap

    Inherits Dictionary(Of String, String)

    Friend ReadOnly Property ImageKeys() As String
        Get
            Dim SB As New System.Text.StringBuilder
            ' Each key is followed by "@" between "Start@" and "End": keys a and b give
            ' "Start@a@b@End", and an empty map gives "Start@End".
            SB.Append("Start@")
            For Each key As String In Me.Keys
                SB.Append(key)
                SB.Append("@")
            Next
            SB.Append("End")
            Return SB.ToString()
        End Get
    End Property

End Class
