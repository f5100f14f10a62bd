Option Compare Text
Imports C1.Win.C1FlexGrid
Partial Friend Class FlexGridEx
    Inherits C1.Win.C1FlexGrid.C1FlexGrid

    ''' <summary>
    ''' 用于获取表格对象
    ''' </summary>
    ''' <remarks></remarks>
    Friend Table As Table
    ''' <summary>
    ''' 用于保存行号
    ''' </summary>
    ''' <remarks></remarks>
    Friend RowIndex As Integer
    ''' <summary>
    ''' 设置记录所在格子
    ''' </summary>
    ''' <remarks></remarks>
    Dim Area() As Integer
    ''' <summary>
    ''' Only set, through the write-only lf property.
    ''' </summary>
    Dim _lf As GridAppearance
    Dim _columnValues As Dictionary(Of C1.Win.C1FlexGrid.Column, Integer)
    ''' <summary>
    ''' 用于获取编辑类
    ''' </summary>
    ''' <remarks></remarks>
    Dim _cellUndo As CellUndo
    Dim _lastIndex As Integer
    Dim _updating As Boolean
    Dim _lastTime As Date
    ''' <summary>
    ''' Shared by every grid instance, not kept per grid.
    ''' </summary>
    Private Shared LoadCount As Integer
    ''' <summary>
    ''' Held WithEvents so that the grid can follow StyleChanged.
    ''' </summary>
    Private WithEvents US As VisualStyleClass

    Friend WriteOnly Property lf() As GridAppearance
        Set(ByVal value As GridAppearance)
            _lf = value
        End Set
    End Property

    Private Sub OnLayoutChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any layout change triggers a recalculation, with False passed as its argument.
        RecalcLayout(False)
    End Sub
End Class
