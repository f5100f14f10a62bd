' Private fields for a column's name, width, visibility and changed flag; no member here uses
' them.
Option Compare Text

''' <summary>
''' 列信息
''' </summary>
''' <remarks></remarks>
Friend Class ColumnInfo
    Private _Name As String
    Private _Width As Integer
    Private _Visible As Boolean
    Private _Changed As Boolean
End Class
