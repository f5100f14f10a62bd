' Private fields for subtotal settings: groups, their text form and layout flags. Only
' SubtotalGroups is settable, and nothing here reads them.
Option Compare Text

''' <summary>
''' 分类汇总设置
''' </summary>
''' <remarks></remarks>
Friend Class SubtotalSettings
    Private _Groups As List(Of SubtotalGroup)
    Private _SubtotalGroups As String
    Private _GroupAboveData As Boolean
    Private _TreeVisible As Boolean
    Private _SpillNode As Boolean

    ''' <summary>
    ''' 设置汇总分组
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property SubtotalGroups() As String
        Set(ByVal value As String)
            _SubtotalGroups = value
        End Set
    End Property
End Class
