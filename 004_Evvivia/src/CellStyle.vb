Option Compare Text

''' <summary>
''' Cell style: two colors and four independent font flags. The colors start as Color.Empty and the
''' flags as False until set.
''' </summary>
Public Class CellStyle

    Private table As DataTable
    Private styleName As String

    Friend Sub New(ByVal table As DataTable, ByVal styleName As String)
        Me.table = table
        Me.styleName = styleName
    End Sub

    ''' <summary>
    ''' 获取或者设置背景颜色
    ''' </summary>
    Public Property BackColor() As Color

    ''' <summary>
    ''' 获取或者设置前景颜色
    ''' </summary>
    Public Property ForeColor() As Color

    ''' <summary>
    ''' 获取或者设置字体是否粗体
    ''' </summary>
    Public Property FontBold() As Boolean

    ''' <summary>
    ''' 获取或者设置是否是斜体
    ''' </summary>
    Public Property FontItalic() As Boolean

    ''' <summary>
    ''' 获取或者设置是否有下划线
    ''' </summary>
    Public Property FontUnderline() As Boolean

    ''' <summary>
    ''' 获取或者设置是否有删除线
    ''' </summary>
    Public Property FontStrikeout() As Boolean


End Class
