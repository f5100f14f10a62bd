' Gathers several small types. They include an enumerator over a list of Connection objects, a
' string list carrying display and value column indexes, a row event argument with a cancel flag,
' and read accessors for Connection. They also include a row collection and its enumerator, which
' wrap System.Data rows in the library's own DataRow type. The row collection takes a snapshot of
' its table's rows when it is created. Both the collection and its enumerator build a new DataRow
' wrapper on each read, so wrappers are never shared between reads.
Option Compare Text

Friend Class OuterConnectionSetting

    WriteOnly Property Valid() As Boolean
        Set(ByVal value As Boolean)
            Me.validValue = value
        End Set
    End Property
    Private validValue As Boolean
End Class

''' <summary>
''' ConnectionCollection 枚举数
''' </summary>
Partial Public Class ConnectionEnumerater

    Implements System.Collections.Generic.IEnumerator(Of Connection)

    ''' <summary>
    ''' Starts at -1 so that the first MoveNext moves to index 0, as IEnumerator requires before
    ''' Current is read.
    ''' </summary>
    Private index As Integer
    Private disposedValue As Boolean
    Private list As List(Of Connection)

    Friend Sub New(ByVal connections As List(Of Connection))
        ' Keeps a reference to the caller's list rather than a copy, so items added or removed
        ' during enumeration change what MoveNext and Current see.
        list = connections
        ' Reset places the position before the first item.
        Reset()
    End Sub

    Public Sub Reset() Implements System.Collections.IEnumerator.Reset

        index = -1

    End Sub

    Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        index += 1
        ' Compares with the live Count on each call. For a list of 2, calls return True, True,
        ' then False, with index at 2.
        Return index < list.Count
    End Function

    Public ReadOnly Property Current() As Connection Implements System.Collections.Generic.IEnumerator(Of Connection).Current
        Get
            ' Reading Current before the first MoveNext (index -1), or after the end, throws
            ' ArgumentOutOfRangeException from the list indexer.
            Return list(index)
        End Get
    End Property

    Private ReadOnly Property Current1() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return Me.Current
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only sets the flag; the list is left untouched.
        disposedValue = True
    End Sub

End Class


''' <summary>
''' 表示魔法表的多行选择集合
''' </summary>
Public Class MultiDataMap
    Inherits List(Of String)

    ''' <summary>
    ''' 获取或者设置显示列的列索引
    ''' </summary>
    Public Property DisplayCol() As Integer
        Get
            Return Me.displayColValue
        End Get
        Set(ByVal value As Integer)
            Me.displayColValue = value
        End Set
    End Property
    ''' <summary>
    ''' Both column indexes start at 0, the Integer default, until set.
    ''' </summary>
    Private displayColValue As Integer

    ''' <summary>
    ''' 获取或者设置值列的列索引
    ''' </summary>
    Public Property ValueCol() As Integer
        Get
            Return Me.valueColValue
        End Get
        Set(ByVal value As Integer)
            Me.valueColValue = value
        End Set
    End Property
    Private valueColValue As Integer

End Class

''' <summary>
''' 表示行事件参数
''' </summary>
Public Class DataRowEventArgs

    Friend Sub New(ByVal table As DataTable, ByVal row As DataRow)
        ' Stores the table and row as given; Cancel starts False.
        dataTableValue = table : dataRowValue = row
    End Sub

    ''' <summary>
    ''' Lets the assembly read back the write-only Cancel after handlers run.
    ''' </summary>
    Friend ReadOnly Property Canceled As Boolean
        Get
            Return cancelValue
        End Get
    End Property

    ''' <summary>
    ''' 获取数据表
    ''' </summary>
    Public ReadOnly Property DataTable() As DataTable
        Get
            Return Me.dataTableValue
        End Get
    End Property
    Private dataTableValue As DataTable

    ''' <summary>
    ''' 获取数据行
    ''' </summary>
    Public ReadOnly Property DataRow() As DataRow
        Get
            Return Me.dataRowValue
        End Get
    End Property
    Private dataRowValue As DataRow

    ''' <summary>
    ''' 设置表示事件是否取消的值
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean

        Set(ByVal value As Boolean)
            Me.cancelValue = value
        End Set

    End Property
    Private cancelValue As Boolean


End Class

Partial Public Class Connection

    Friend ReadOnly Property Name() As String
        Get
            Return _name
        End Get
    End Property

    Friend ReadOnly Property ConnectionString() As String
        Get
            Return _connectionstring
        End Get
    End Property

End Class

Partial Public Class DataRowCollection
    Implements IEnumerable(Of DataRow)

    Private sourceTable As System.Data.DataTable
    Private rows As System.Data.DataRow()

    Friend Sub New(ByVal table As System.Data.DataTable)
        sourceTable = table
        ' Select with no arguments returns the table's current rows, leaving out deleted ones, as
        ' a new array. Count, indexing and enumeration all use this snapshot, not rows added or
        ' removed later.
        rows = table.Select()
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            ' A table with no rows gives an empty array, so Count is 0 rather than an error.
            Return rows.Length
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As DataRow
        Get
            ' Each read wraps the row in a new DataRow object, so two reads of the same index give
            ' different wrapper instances. An index outside 0 to Count-1 throws
            ' IndexOutOfRangeException from the array.
            Return New DataRow(rows(index))
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of DataRow) Implements IEnumerable(Of DataRow).GetEnumerator
        ' Passes the same snapshot array to the enumerator, so For Each and indexing see the same
        ' rows.
        Return New DataRowEnumerator(rows)
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        ' Serves non-generic enumeration by deferring to the typed enumerator.
        Return GetEnumerator()
    End Function

End Class


Partial Public Class DataRowEnumerator
    Implements IEnumerator(Of DataRow)

    Private rows As System.Data.DataRow()
    Private index As Integer
    Private disposedValue As Boolean

    Friend Sub New(ByVal rows As System.Data.DataRow())
        Me.rows = rows
        Reset()
    End Sub

    Public Sub Reset() Implements System.Collections.IEnumerator.Reset
        ' Positions the enumerator before the first row, so MoveNext must be called once before
        ' Current.
        index = -1

    End Sub

    Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        index += 1
        ' For a 3-row snapshot, MoveNext returns True for indexes 0, 1 and 2, and False once index
        ' reaches 3.
        Return index < rows.Length
    End Function

    Public ReadOnly Property Current() As DataRow Implements System.Collections.Generic.IEnumerator(Of DataRow).Current
        Get
            ' Builds a new wrapper each time Current is read, just as the collection indexer does.
            Return New DataRow(rows(index))
        End Get
    End Property

    Private ReadOnly Property Current1() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return Me.Current
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        disposedValue = True
    End Sub

End Class
