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
    Friend ReadOnly Property IsFromServer() As Boolean
        Get
            Return Ser
        End Get
    End Property

    Public WriteOnly Property CommandTimeOut() As Integer
        Set(ByVal value As Integer)
            _commandTimeOut = value
        End Set
    End Property

    Private _decimals As Integer = 2

    ''' <summary>
    ''' A builder of a group table over the rows of the project's data table of the name.
    ''' </summary>
    Public Sub New(Optional ByVal tableName As String = "")
        _tablename = tableName
        _groups = New GroupCollection
        TL = New TotalCollection
    End Sub

    Public ReadOnly Property Groups() As GroupCollection
        Get
            Return _groups
        End Get
    End Property

    Public ReadOnly Property Totals() As TotalCollection
        Get
            Return TL
        End Get
    End Property

    ''' <summary>
    ''' The condition the rows are taken with (DataTable.Select), all rows when empty.
    ''' </summary>
    Public Property Filter() As String
        Get
            Return _selectstring
        End Get
        Set(ByVal value As String)
            _selectstring = value
        End Set
    End Property

    Public Property Subtotal() As Boolean
        Get
            Return IsSubTotal
        End Get
        Set(ByVal value As Boolean)
            IsSubTotal = value
        End Set
    End Property

    Public Property SamePeriodGrowth() As Boolean
        Get
            Return _samePeriodGrowth
        End Get
        Set(ByVal value As Boolean)
            _samePeriodGrowth = value
        End Set
    End Property

    Public Property CircleGrowth() As Boolean
        Get
            Return _circleGrowth
        End Get
        Set(ByVal value As Boolean)
            _circleGrowth = value
        End Set
    End Property

    Public Property GrandProportion() As Boolean
        Get
            Return _grandProportion
        End Get
        Set(ByVal value As Boolean)
            _grandProportion = value
        End Set
    End Property

    Public Property GroupProportion() As Boolean
        Get
            Return _groupProportion
        End Get
        Set(ByVal value As Boolean)
            _groupProportion = value
        End Set
    End Property

    Public Property VerticalTotal() As Boolean
        Get
            Return _verticalTotal
        End Get
        Set(ByVal value As Boolean)
            _verticalTotal = value
        End Set
    End Property

    ''' <summary>
    ''' Decimal places of averages, proportions and growths.
    ''' </summary>
    Public Property Decimals() As Integer
        Get
            Return _decimals
        End Get
        Set(ByVal value As Integer)
            _decimals = value
        End Set
    End Property

    ''' <summary>
    ''' The group table: a row for each set of group values (in their order) with the totals of its
    ''' rows; proportions (percent of the grand total, of the first group's total) and growths
    ''' (percent over the previous period, 环比, and over the same period a year before, 同比, which
    ''' needs a group by year) as columns; 小计 rows for each value of the first group and a 合计 row
    ''' at the end when asked.
    ''' </summary>
    Public Function Build() As fxDataSource
        Dim rows As System.Data.DataRow() = Nothing
        Dim source As System.Data.DataTable = SourceRows(_tablename, _selectstring, Ser, _commandTimeOut, rows)
        Dim result As New fxDataSource With {.grp = Me, .TableName = _tablename}
        For Each g As GroupOn In _groups
            result.Columns.Add(g.ColumnName, g.ColumnType(source)).Caption = If(g.Caption <> "", g.Caption, g.ColumnName)
        Next
        Dim yearGroup As Integer = _groups.FindIndex(Function(g) g.DateGroup = DateGroupEnum.Year)
        Dim level As Boolean = _groupProportion AndAlso _groups.Count > 1, samePeriod As Boolean = _samePeriodGrowth AndAlso yearGroup >= 0
        TotalColumns = New List(Of String)
        For Each t As TotalOn In TL
            result.Columns.Add(t.ColumnName, If(t.Aggregate = AggregateEnum.Count, GetType(Integer), GetType(Double))).Caption = If(t.Caption <> "", t.Caption, t.ColumnName)
            TotalColumns.Add(t.ColumnName)
        Next
        For Each t As TotalOn In TL
            For Each extra As String In {If(_grandProportion, "占比", ""), If(level, "组内占比", ""), If(_circleGrowth, "环比", ""), If(samePeriod, "同比", "")}
                If extra <> "" Then result.Columns.Add(t.ColumnName & "_" & extra, GetType(Double))
            Next
        Next

        Dim sets = rows.GroupBy(Function(r) String.Join(ChrW(1), _groups.Select(Function(g) Convert.ToString(g.Value(r))))) _
                       .Select(Function(s) New With {.Keys = _groups.Select(Function(g) g.Value(s.First())).ToArray(), .Rows = s.ToList()}).ToList()
        sets.Sort(Function(a, b) CompareKeys(a.Keys, b.Keys))
        Dim values As List(Of Object()) = sets.Select(Function(s) Compute(s.Rows)).ToList()
        Dim grand As Object() = Compute(rows)
        Dim firstLevel As New Dictionary(Of String, Object())
        If level OrElse IsSubTotal Then
            For Each s In sets.GroupBy(Function(x) Convert.ToString(x.Keys(0)))
                firstLevel(s.Key) = Compute(s.SelectMany(Function(x) x.Rows))
            Next
        End If
        Dim same = Function(a As Object(), b As Object(), except As Integer) Enumerable.Range(0, a.Length).All(Function(i) i = except OrElse Convert.ToString(a(i)) = Convert.ToString(b(i)))

        For i As Integer = 0 To sets.Count - 1
            Dim keys As Object() = sets(i).Keys
            Dim extras As New List(Of Object)
            For j As Integer = 0 To TL.Count - 1
                If _grandProportion Then extras.Add(Ratio(values(i)(j), grand(j), False, _decimals))
                If level Then extras.Add(Ratio(values(i)(j), firstLevel(Convert.ToString(keys(0)))(j), False, _decimals))
                If _circleGrowth Then
                    Dim before As Object = If(i > 0 AndAlso same(keys, sets(i - 1).Keys, keys.Length - 1), values(i - 1)(j), DBNull.Value)
                    extras.Add(Ratio(values(i)(j), before, True, _decimals))
                End If
                If samePeriod Then
                    Dim k As Integer = sets.FindIndex(Function(x) same(keys, x.Keys, yearGroup) AndAlso IsNumeric(x.Keys(yearGroup)) AndAlso IsNumeric(keys(yearGroup)) AndAlso CInt(x.Keys(yearGroup)) = CInt(keys(yearGroup)) - 1)
                    extras.Add(Ratio(values(i)(j), If(k >= 0, values(k)(j), DBNull.Value), True, _decimals))
                End If
            Next
            result.Rows.Add(keys.Concat(values(i)).Concat(extras).ToArray())
            If IsSubTotal AndAlso _groups.Count > 1 AndAlso (i = sets.Count - 1 OrElse Convert.ToString(sets(i + 1).Keys(0)) <> Convert.ToString(keys(0))) Then
                AddTotalRow(result, 1, "小计", keys(0), firstLevel(Convert.ToString(keys(0))), grand)
            End If
        Next
        If _verticalTotal Then AddTotalRow(result, 0, "合计", DBNull.Value, grand, grand)
        result.AcceptChanges()
        Return result
    End Function

    ''' <summary>
    ''' The data table's rows that meet the condition, and the table they are in; 服务器计算 (from
    ''' server) takes them from the database, all of the table's rows there, loaded or not.
    ''' </summary>
    Friend Shared Function SourceRows(ByVal tableName As String, ByVal filter As String, ByVal fromServer As Boolean, ByVal timeout As Integer, ByRef rows As System.Data.DataRow()) As System.Data.DataTable
        Dim source As System.Data.DataTable = GlobalProperties.DataTables(tableName).BaseTable
        If Not fromServer Then
            rows = source.Select(If(filter, ""))
            Return source
        End If
        source = New System.Data.DataTable
        Using command As New Odbc.OdbcCommand("SELECT * FROM [" & tableName & "]" & If(filter <> "", " WHERE " & filter, ""), service.NewConnection())
            command.CommandTimeout = timeout
            DataTable.FillTable(command, source)
            command.Connection.Dispose()
        End Using
        rows = source.Select()
        Return source
    End Function

    ''' <summary>
    ''' The value of each total over the rows.
    ''' </summary>
    Private Function Compute(ByVal rows As IEnumerable(Of System.Data.DataRow)) As Object()
        Return TL.Select(Function(t) t.Compute(rows, _decimals)).ToArray()
    End Function

    ''' <summary>
    ''' A 小计 or 合计 row: its text in the group column of the level (when that column holds text),
    ''' the first group's value before it, the totals and their share of the grand total.
    ''' </summary>
    Private Sub AddTotalRow(ByVal result As System.Data.DataTable, ByVal level As Integer, ByVal text As String, ByVal first As Object, ByVal totals As Object(), ByVal grand As Object())
        Dim r As System.Data.DataRow = result.NewRow()
        If level > 0 Then r(0) = first
        If level < _groups.Count AndAlso result.Columns(level).DataType Is GetType(String) Then r(level) = text
        For j As Integer = 0 To TL.Count - 1
            r(TotalColumns(j)) = totals(j)
            If _grandProportion Then r(TotalColumns(j) & "_占比") = Ratio(totals(j), grand(j), False, _decimals)
        Next
        result.Rows.Add(r)
    End Sub

    ''' <summary>
    ''' The value in percent of the whole (or, for a growth, its change in percent of the value
    ''' before); DBNull when either is not a number or the whole is 0.
    ''' </summary>
    Friend Shared Function Ratio(ByVal value As Object, ByVal whole As Object, ByVal growth As Boolean, ByVal decimals As Integer) As Object
        If Not IsNumeric(value) OrElse Not IsNumeric(whole) OrElse CDbl(whole) = 0 Then Return DBNull.Value
        Return Math.Round(100 * (CDbl(value) - If(growth, CDbl(whole), 0)) / CDbl(whole), decimals)
    End Function

    ''' <summary>
    ''' Orders sets of group values: empty values first, numbers and dates by value, text as the
    ''' culture sorts it.
    ''' </summary>
    Friend Shared Function CompareKeys(ByVal a As Object(), ByVal b As Object()) As Integer
        For i As Integer = 0 To a.Length - 1
            Dim x As Object = a(i), y As Object = b(i), c As Integer
            If IsDBNull(x) OrElse IsDBNull(y) Then
                c = If(IsDBNull(x), 0, 1) - If(IsDBNull(y), 0, 1)
            ElseIf TypeOf x Is Date AndAlso TypeOf y Is Date Then
                c = Date.Compare(CDate(x), CDate(y))
            ElseIf TypeOf x IsNot String AndAlso IsNumeric(x) AndAlso IsNumeric(y) Then
                c = CDbl(x).CompareTo(CDbl(y))
            Else
                c = String.Compare(Convert.ToString(x), Convert.ToString(y), StringComparison.CurrentCulture)
            End If
            If c <> 0 Then Return c
        Next
        Return 0
    End Function

End Class
