' Private fields for the parts of a query. Only Distinct can be set from outside, and no member
' here reads any of them.
Option Compare Text

''' <summary>
''' 查询定义
''' </summary>
''' <remarks></remarks>
Friend Class QueryDefinition
    Private _BaseTable As String
    Private _LinkTables As String
    Private _Columns As String
    Private _Filter As String
    Private _Order As String
    Private _Top As String
    Private _Distinct As Boolean

    ''' <summary>
    ''' 设置是否去除重复行
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property Distinct() As Boolean
        Set(ByVal value As Boolean)
            ' Stored only; no shown code reads it.
            _Distinct = value
        End Set
    End Property
End Class
