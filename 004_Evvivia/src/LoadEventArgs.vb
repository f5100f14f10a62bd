' Passes a table to load handlers. A handler may replace the table and set Cancel, which starts
' False.
Option Compare Text

''' <summary>
''' 表示事件参数
''' </summary>
Public Class LoadEventArgs

    Friend Sub New(ByVal table As DataTable)
        dataTableValue = table
    End Sub

    ''' <summary>
    ''' 获取或者设置数据表
    ''' </summary>
    Public Property DataTable() As DataTable
        Get
            Return Me.dataTableValue
        End Get
        Set(ByVal value As DataTable)
            ' A handler may swap in a different table for the one given at construction.
            Me.dataTableValue = value
        End Set
    End Property
    Private dataTableValue As DataTable

    ''' <summary>
    ''' 获取或者设置是否继续执行默认查询
    ''' </summary>
    Public Property Cancel() As Boolean
        Get
            Return Me.cancelValue
        End Get
        Set(ByVal value As Boolean)
            Me.cancelValue = value
        End Set
    End Property
    Private cancelValue As Boolean

End Class
