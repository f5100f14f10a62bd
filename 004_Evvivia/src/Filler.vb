Option Compare Text

''' <summary>
''' Settings for filling a receiving table from a source table: which columns to match, an optional
''' filter, and flags that decide which values are taken.
''' </summary>
Public Class Filler

    ''' <summary>
    ''' 获取或者设置过滤源表
    ''' </summary>
    Public Property SourceTable As DataTable
        Get
            Return Me.sourceTableValue
        End Get
        Set(ByVal value As DataTable)
            Me.sourceTableValue = value
        End Set
    End Property
    ''' <summary>
    ''' The setter keeps the caller's DataTable object itself, so later changes to that table are
    ''' seen here.
    ''' </summary>
    Private sourceTableValue As DataTable

    ''' <summary>
    ''' 获取或者查询接收表
    ''' </summary>
    Public Property DataTable As DataTable
        Get
            Return Me.dataTableValue
        End Get
        Set(ByVal value As DataTable)
            Me.dataTableValue = value
        End Set
    End Property
    Private dataTableValue As DataTable

    ''' <summary>
    ''' 设置用于筛选数据的源表字段
    ''' </summary>
    Public WriteOnly Property SourceCols() As String

        Set(ByVal value As String)
            Me.sourceColsStr = value
        End Set
    End Property
    ''' <summary>
    ''' Kept as the raw string; nothing here splits it or checks it against SourceTable.
    ''' </summary>
    Private sourceColsStr As String

    ''' <summary>
    ''' 设置用于过滤数据的接收表字段
    ''' </summary>
    Public WriteOnly Property DataCols() As String
        Set(ByVal value As String)
            Me.dataColsStr = value
        End Set
    End Property
    ''' <summary>
    ''' Also a raw string, not checked against DataTable when set.
    ''' </summary>
    Private dataColsStr As String

    ''' <summary>
    ''' 获取或者设置用于筛选源表数据的过滤表达式
    ''' </summary>
    Public Property Filter() As String
        Get
            Return Me.filterValue
        End Get
        Set(ByVal value As String)
            Me.filterValue = value
        End Set
    End Property
    Private filterValue As String

    ''' <summary>
    ''' 获取或者设置是否排除已经存在的数据
    ''' </summary>
    Public Property ExcludeExistValue() As Boolean
        Get
            Return Me.excludeExistValueFlag
        End Get
        Set(ByVal value As Boolean)
            Me.excludeExistValueFlag = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as False until set.
    ''' </summary>
    Private excludeExistValueFlag As Boolean

    ''' <summary>
    ''' 获取或者设置是否排除空数据
    ''' </summary>
    Public Property ExcludeNullValue() As Boolean
        Get
            Return Me.excludeNullValueFlag
        End Get
        Set(ByVal value As Boolean)
            Me.excludeNullValueFlag = value
        End Set
    End Property
    ''' <summary>
    ''' Independent of ExcludeExistValue; both can be on together.
    ''' </summary>
    Private excludeNullValueFlag As Boolean

    ''' <summary>
    ''' 设置是否是在已存在的行上更新数据
    ''' </summary>
    Public WriteOnly Property Append() As Boolean
        Set(ByVal value As Boolean)
            Me.isAppend = value
        End Set
    End Property
    ''' <summary>
    ''' Per its summary this chooses whether existing rows are updated; it can only be set, and
    ''' starts as False.
    ''' </summary>
    Private isAppend As Boolean

    ''' <summary>
    ''' 获取或者设置是否只添加不重复的值
    ''' </summary>
    Public Property Distinct() As Boolean
        Get
            Return Me.distinctValue
        End Get
        Set(ByVal value As Boolean)
            Me.distinctValue = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as False, so repeated values are not filtered out unless this is set.
    ''' </summary>
    Private distinctValue As Boolean

    ''' <summary>
    ''' Fills the receiving table from the source table: the values of SourceCols (comma-joined) of
    ''' the source rows that pass Filter go to DataCols (the same names when not given), as new
    ''' rows, or with Append into the receiving table's rows in turn (new rows after its last).
    ''' ExcludeNullValue leaves out rows whose values are all empty, ExcludeExistValue the values the
    ''' receiving table has already, Distinct repeated ones. The receiving table is saved; the
    ''' number of rows filled.
    ''' </summary>
    Public Function Fill() As Integer
        Dim source As System.Data.DataTable = sourceTableValue.BaseTable, target As System.Data.DataTable = dataTableValue.BaseTable
        Dim sCols As String() = sourceColsStr.Split(","c).Select(Function(c) c.Trim()).ToArray()
        Dim dCols As String() = If(String.IsNullOrEmpty(dataColsStr), sCols, dataColsStr.Split(","c).Select(Function(c) c.Trim()).ToArray())
        Dim key = Function(values As IEnumerable(Of Object)) String.Join(ChrW(1), values.Select(Function(v) v.ToString()))
        Dim seen As New HashSet(Of String)
        If excludeExistValueFlag Then seen.UnionWith(target.Rows.Cast(Of System.Data.DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted).Select(Function(r) key(dCols.Select(Function(c) r(c)))))
        Dim n As Integer = 0
        For Each r As System.Data.DataRow In source.Select(If(filterValue, ""))
            Dim values As Object() = sCols.Select(Function(c) r(c)).ToArray()
            If excludeNullValueFlag AndAlso values.All(Function(v) v Is DBNull.Value OrElse v.ToString() = "") Then Continue For
            If (excludeExistValueFlag OrElse distinctValue) AndAlso Not seen.Add(key(values)) Then Continue For
            Dim row As System.Data.DataRow = If(isAppend AndAlso n < target.Rows.Count, target.Rows(n), target.NewRow())
            For i As Integer = 0 To dCols.Length - 1
                row(dCols(i)) = values(i)
            Next
            If row.RowState = DataRowState.Detached Then target.Rows.Add(row)
            n += 1
        Next
        dataTableValue.Save()
        Return n
    End Function
End Class
