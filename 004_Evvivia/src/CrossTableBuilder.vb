Option Compare Text
''' <summary>
''' Builds cross-tab summary tables. Group settings live in a GroupCollection and a
''' CrossGroupCollection, and totals in a CrossTotalCollection.
''' </summary>
Public Class CrossTableBuilder
    Private _selectstring As String
    Private _sqlconnection As Boolean
    Private _connectionname As String
    Private _tablename As String
    Private HGr As GroupCollection
    Private VGr As CrossGroupCollection
    Private TL As CrossTotalCollection

    Private rst As DataTable
    Private _subtotal As Boolean
    Private _horizontalTotal As Boolean
    Private _verticalTotal As Boolean
    Private DistinctCount As Integer
    Private _orderByTotal As Boolean
    Private _horizontalProportion As Boolean
    Private _horizontalProportionCaption As String
    Private _verticalProportionCaption As String
    Private _verticalProportion As Boolean
    Private _tableVisible As Boolean
    Private _decimals As Integer
    Private _totalColumns As List(Of String)
    Private _commandTimeOut As Integer
    Private _groupColumns As List(Of String)
    Private _caption As String
    Private _filter As String
    Private _orderString As String
    Private _tempTotalName As String
    Private _tempGroupName As String

    ''' <summary>
    ''' Write-only, and stored unchanged; no default is applied when the value is empty or Nothing.
    ''' </summary>
    Public WriteOnly Property HorizontalProportionCaption() As String
        Set(ByVal value As String)
            _horizontalProportionCaption = value
        End Set
    End Property

    Public WriteOnly Property VerticalProportionCaption() As String
        Set(ByVal value As String)
            _verticalProportionCaption = value
        End Set
    End Property

    ''' <summary>
    ''' Stored with no range check, so zero or negative values are kept.
    ''' </summary>
    Public WriteOnly Property CommandTimeOut() As Integer
        Set(ByVal value As Integer)
            _commandTimeOut = value
        End Set
    End Property

    ''' <summary>
    ''' A builder of a cross table over the rows of the project's data table of the name.
    ''' </summary>
    Public Sub New(Optional ByVal tableName As String = "")
        _tablename = tableName
        HGr = New GroupCollection
        VGr = New CrossGroupCollection
        TL = New CrossTotalCollection
        _decimals = 2
    End Sub

    ''' <summary>
    ''' The groups of the rows (水平分组: a row for each set of their values).
    ''' </summary>
    Public ReadOnly Property HGroups() As GroupCollection
        Get
            Return HGr
        End Get
    End Property

    ''' <summary>
    ''' The groups of the columns (垂直分组: columns for each set of their values).
    ''' </summary>
    Public ReadOnly Property VGroups() As CrossGroupCollection
        Get
            Return VGr
        End Get
    End Property

    Public ReadOnly Property Totals() As CrossTotalCollection
        Get
            Return TL
        End Get
    End Property

    Public Property Filter() As String
        Get
            Return _filter
        End Get
        Set(ByVal value As String)
            _filter = value
        End Set
    End Property

    Public Property HorizontalTotal() As Boolean
        Get
            Return _horizontalTotal
        End Get
        Set(ByVal value As Boolean)
            _horizontalTotal = value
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

    Public Property OrderByTotal() As Boolean
        Get
            Return _orderByTotal
        End Get
        Set(ByVal value As Boolean)
            _orderByTotal = value
        End Set
    End Property

    Public Property HorizontalProportion() As Boolean
        Get
            Return _horizontalProportion
        End Get
        Set(ByVal value As Boolean)
            _horizontalProportion = value
        End Set
    End Property

    Public Property VerticalProportion() As Boolean
        Get
            Return _verticalProportion
        End Get
        Set(ByVal value As Boolean)
            _verticalProportion = value
        End Set
    End Property

    Public Property Subtotal() As Boolean
        Get
            Return _subtotal
        End Get
        Set(ByVal value As Boolean)
            _subtotal = value
        End Set
    End Property

    Public Property Decimals() As Integer
        Get
            Return _decimals
        End Get
        Set(ByVal value As Integer)
            _decimals = value
        End Set
    End Property

    ''' <summary>
    ''' 服务器计算: the rows are taken from the database (see GroupTableBuilder.SourceRows).
    ''' </summary>
    Public Property FromServer() As Boolean
        Get
            Return _sqlconnection
        End Get
        Set(ByVal value As Boolean)
            _sqlconnection = value
        End Set
    End Property

    Friend ReadOnly Property ProportionCaptions() As String()
        Get
            Return {_horizontalProportionCaption, _verticalProportionCaption}
        End Get
    End Property

    ''' <summary>
    ''' The cross table: a row for each set of values of the row groups, and for each set of values
    ''' of the column groups a column of each total (named by the values, and by the total when
    ''' there are several), each cell the total of the rows with both; with 合计 columns (a row's
    ''' totals), 占比 columns (a row's total in percent of all), 小计 rows for each value of the first
    ''' row group, a 合计 row and a 占比 row (each column's total in percent of all) when asked. Rows
    ''' are in the order of their values, or by their first total, the largest first.
    ''' </summary>
    Public Function Build() As fxDataSource
        Dim rows As System.Data.DataRow() = Nothing
        Dim source As System.Data.DataTable = GroupTableBuilder.SourceRows(_tablename, _filter, _sqlconnection, _commandTimeOut, rows)
        Dim result As New fxDataSource With {.crp = Me, .TableName = _tablename}
        For Each g As GroupOn In HGr
            result.Columns.Add(g.ColumnName, g.ColumnType(source)).Caption = If(g.Caption <> "", g.Caption, g.ColumnName)
        Next
        Dim vText = Function(r As System.Data.DataRow) String.Join("_", VGr.Select(Function(g) Convert.ToString(g.Value(r))))
        Dim vSets = rows.GroupBy(vText).Select(Function(s) New With {.Text = s.Key, .Keys = VGr.Select(Function(g) g.Value(s.First())).ToArray()}).ToList()
        vSets.Sort(Function(a, b) GroupTableBuilder.CompareKeys(a.Keys, b.Keys))
        ' Each column: its total, the column values of its cells (Nothing for a row's total) and
        ' whether it is a proportion.
        Dim columns As New List(Of Tuple(Of Integer, String, Boolean))
        For Each v In vSets
            For j As Integer = 0 To TL.Count - 1
                Dim name As String = If(v.Text = "", "(空)", v.Text) & If(TL.Count > 1, "_" & TL(j).ColumnName, "")
                result.Columns.Add(name, GetType(Double))
                columns.Add(Tuple.Create(j, v.Text, False))
            Next
        Next
        For j As Integer = 0 To TL.Count - 1
            Dim suffix As String = If(TL.Count > 1, "_" & TL(j).ColumnName, "")
            If _horizontalTotal Then
                result.Columns.Add("合计" & suffix, GetType(Double))
                columns.Add(Tuple.Create(j, CStr(Nothing), False))
            End If
            If _horizontalProportion Then
                result.Columns.Add(If(_horizontalProportionCaption <> "", _horizontalProportionCaption, "占比") & suffix, GetType(Double))
                columns.Add(Tuple.Create(j, CStr(Nothing), True))
            End If
        Next
        Dim grand As Object() = TL.Select(Function(t) t.Compute(rows, _decimals)).ToArray()
        Dim cells = Function(subset As List(Of System.Data.DataRow)) columns.Select(Function(c)
                                                                                      Dim total As Object = TL(c.Item1).Compute(If(c.Item2 Is Nothing, subset, subset.Where(Function(r) vText(r) = c.Item2)), _decimals)
                                                                                      Return If(c.Item3, GroupTableBuilder.Ratio(total, grand(c.Item1), False, _decimals), total)
                                                                                  End Function).ToArray()
        Dim hSets = rows.GroupBy(Function(r) String.Join(ChrW(1), HGr.Select(Function(g) Convert.ToString(g.Value(r))))) _
                        .Select(Function(s) New With {.Keys = HGr.Select(Function(g) g.Value(s.First())).ToArray(), .Rows = s.ToList()}).ToList()
        If _orderByTotal AndAlso TL.Count > 0 Then
            hSets = hSets.OrderByDescending(Function(s) Val(Convert.ToString(TL(0).Compute(s.Rows, _decimals)))).ToList()
        Else
            hSets.Sort(Function(a, b) GroupTableBuilder.CompareKeys(a.Keys, b.Keys))
        End If
        Dim label = Sub(r As System.Data.DataRow, level As Integer, text As String)
                        If level < HGr.Count AndAlso result.Columns(level).DataType Is GetType(String) Then r(level) = text
                    End Sub
        For i As Integer = 0 To hSets.Count - 1
            result.Rows.Add(hSets(i).Keys.Concat(cells(hSets(i).Rows)).ToArray())
            Dim first As String = Convert.ToString(hSets(i).Keys(0))
            If _subtotal AndAlso HGr.Count > 1 AndAlso Not _orderByTotal AndAlso (i = hSets.Count - 1 OrElse Convert.ToString(hSets(i + 1).Keys(0)) <> first) Then
                Dim r As System.Data.DataRow = result.Rows.Add(New Object() {hSets(i).Keys(0)}.Concat(Enumerable.Repeat(DBNull.Value, HGr.Count - 1)).Concat(cells(hSets.Where(Function(s) Convert.ToString(s.Keys(0)) = first).SelectMany(Function(s) s.Rows).ToList())).ToArray())
                label(r, 1, "小计")
            End If
        Next
        Dim totals As Object() = cells(rows.ToList())
        If _verticalTotal Then label(result.Rows.Add(Enumerable.Repeat(CObj(DBNull.Value), HGr.Count).Concat(totals).ToArray()), 0, "合计")
        If _verticalProportion Then
            Dim shares = columns.Select(Function(c, k) If(c.Item3, DBNull.Value, GroupTableBuilder.Ratio(totals(k), grand(c.Item1), False, _decimals))).ToArray()
            label(result.Rows.Add(Enumerable.Repeat(CObj(DBNull.Value), HGr.Count).Concat(shares).ToArray()), 0, If(_verticalProportionCaption <> "", _verticalProportionCaption, "占比"))
        End If
        result.AcceptChanges()
        Return result
    End Function

End Class
