Imports Evvivia.Data

''' <summary>
''' 数据行对象
''' </summary>
''' <remarks></remarks>
Partial Public Class DataRow

    Private _row As System.Data.DataRow

    Friend Sub New(ByVal row As System.Data.DataRow)
        _row = row
    End Sub

    ''' <summary>
    ''' 刷新数据行
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Refresh()
        ' Refresh is Load called with True; check Load for what the flag changes.
        Load(True)
    End Sub

    ''' <summary>
    ''' 拒绝对行所做的所有更改
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Reject()
        ' Public entry point that only delegates to RejectChanges.
        RejectChanges()
    End Sub

End Class
