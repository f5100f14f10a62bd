Option Compare Text
''' <summary>
''' Builds grouped summary tables from a GroupCollection of groups and a TotalCollection of totals.
''' </summary>
Public Class GroupTableBuilder

    Private _selectstring As String ' Sql语句
    Private _connectionname As String '连接名字
    Private _tablename As String
    Private _groups As GroupCollection
    Private TL As TotalCollection

    Private totle As DataTable
    Private Ser As Boolean  '是否服务器计算
    Private IsAccessConnection As Boolean
    Private DisinctCount As Integer
    Private IsSubTotal As Boolean
    Private _samePeriodGrowth As Boolean
    Private _circleGrowth As Boolean
    Private _grandProportion As Boolean
    Private _groupProportion As Boolean
    Private _verticalTotal As Boolean

    Private _SubtotalLevel As Integer
    Private TempSubtotal As String '创建分组总计行时,使用的总计列的名字
    Private OldSubtotalValue As String  '原总计值
    Private TotalColumns As List(Of String)
    Private _commandTimeOut As Integer
    Private _resultTable As System.Data.DataTable

    ''' <summary>
    ''' Write-only; the flag is stored as given and cannot be read back through this property.
    ''' </summary>
    Public WriteOnly Property FromServer() As Boolean
        Set(ByVal value As Boolean)
            Ser = value
        End Set
    End Property

    ''' <summary>
    ''' Stored without a range check, so zero or negative values are kept.
    ''' </summary>
    Public WriteOnly Property CommandTimeOut() As Integer
        Set(ByVal value As Integer)
            _commandTimeOut = value
        End Set
    End Property

End Class
