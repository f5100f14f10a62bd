Option Compare Text

''' <summary>
''' Cell style: two colors and four independent font flags. The colors start as the project's colours
''' of the style (Color.Empty when it gives none) and the flags as False until set.
''' </summary>
Public Class CellStyle

    Private table As DataTable
    Private styleName As String

    Friend Sub New(ByVal table As DataTable, ByVal styleName As String)
        Me.table = table
        Me.styleName = styleName
        ' The colours the project gives the style of this name (HTML colour names or #RRGGBB).
        Dim row As System.Data.DataRow = If(table._styleRows, {}).FirstOrDefault(Function(r) r("Name").ToString() = styleName)
        If row Is Nothing Then Return
        BackColor = ColorTranslator.FromHtml(row("BackColor").ToString())
        ForeColor = ColorTranslator.FromHtml(row("ForeColor").ToString())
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
