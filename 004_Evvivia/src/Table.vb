Imports Evvivia.Data
Imports Evvivia.Lib
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' 表格对象
''' </summary>
''' <remarks></remarks>
Partial Public Class Table
    Implements System.Collections.Generic.IEnumerable(Of Row)

    Private WithEvents _View As DataViewBindingSource
    Private _foxGrid As FlexGridEx
    Private _rows As RowCollection
    Private _cols As ColCollection
    Private _stateFilter As StateFilterEnum
    Private _tableType As TableTypeEnum
    Private _needSaveSetting As Boolean
    Private _visible As Boolean
    Private _tableLayout As TableLayout
    ''' <summary>
    ''' BooleanEnum rather than Boolean, so each grid option can also hold Default as well as an
    ''' explicit value.
    ''' </summary>
    Private _gridOption1 As BooleanEnum
    Private _gridOption2 As BooleanEnum
    Private _gridOption3 As BooleanEnum
    Private _gridOption4 As BooleanEnum
    Private _gridOption5 As BooleanEnum
    Private _gridOption6 As BooleanEnum
    Private _gridOption7 As BooleanEnum
    Private _gridOption8 As BooleanEnum
    Private _gridOption9 As BooleanEnum
    Private _gridOption10 As BooleanEnum
    Private _gridOption11 As BooleanEnum
    Private _gridOption12 As BooleanEnum
    Private _gridOption13 As BooleanEnum
    Private _enterKeyActionDown As BooleanEnum
    Private _gridOption15 As BooleanEnum
    Private _gridOption16 As BooleanEnum
    Private _mergeMode As MergeModeEnum
    ''' <summary>
    ''' Column names held as strings, so a renamed column must be renamed here too.
    ''' </summary>
    Private _mergeCols As System.Collections.Generic.List(Of String)
    Private _mergeSort As String
    Private _dockArea As DockAreaEnum
    Private _dockTitle As Boolean
    Private _autoHide As Boolean
    Private _showCaption As Boolean
    Private _allowClose As Boolean
    Private _autoOpen As Boolean
    Private _subtotalGroups As System.Collections.Generic.List(Of SubtotalGroup)
    Private _option1 As Boolean
    Private _option2 As Boolean
    Private _spillNode As Boolean
    Private _printInfo As PrintInfo
    Friend _name As String
    Friend _text As String

    ''' <summary>
    ''' 分总的出发器
    ''' </summary>
    ''' <remarks></remarks>
    Friend _groupBuilder As GroupTableBuilder

    Friend _sortExpression As String

    '交叉表
    Friend _crossBuilder As CrossTableBuilder

    Private _allowBackgroundStatistics As Boolean
    Friend _sortString As String
    Friend _sortCols As System.Collections.Generic.List(Of String)
    Friend _groupCols As System.Collections.Generic.List(Of String)
    ''' <summary>
    ''' Keyed by column name, so each column carries exactly one sort direction.
    ''' </summary>
    Friend _sortDirections As System.Collections.Generic.Dictionary(Of String, System.ComponentModel.ListSortDirection)

#Region "用于撤消操作的对象"

    ''' <summary>
    ''' 撤消列表
    ''' </summary>
    ''' <remarks></remarks>
    Friend _undoInfo As UndoInfoListClass
    ''' <summary>
    ''' 撤消集合
    ''' </summary>
    ''' <remarks></remarks>
    Friend _undoList As System.Collections.Generic.List(Of UndoBase)
#End Region

    Friend _assembly As System.Reflection.Assembly
    ' The code bound to the table (its part's UserCode, the project's event code of its data table):
    ' ProjectLoader.RaiseTableEvent runs each one's handler of the event's name.
    Friend _codes As New List(Of Type)

    Private _printProcess As frmPrintProcess
    Private _printCount As Integer
    Private _treeState As TreeState
    Friend _tableName As String
    Private _treeNavigator As TreeNavigator
    Friend _statistics As TableGrid
    Friend _pageKey As String
    Friend _pageIndex As Integer
    Friend _frdLoadTreePageOver As String
    Friend _isLoaded As Boolean
    Friend _isRelationLoaded As Boolean
    Friend _isTreeLoaded As Boolean
    Friend _frdLoadTreeReverse As Boolean

    ''' <summary>
    ''' Cdecl with Ansi marshalling, so the native side writes narrow characters into buffer;
    ''' set its Capacity large enough before the call.
    ''' </summary>
    <DllImport("Interop.ADOSC.dll", EntryPoint:="FindPort_2", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function FindPort_2(ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal buffer As StringBuilder) As Integer
    End Function

    ''' <summary>
    ''' 表格名称发生改变时触发
    ''' </summary>
    ''' <remarks></remarks>
    Public Event NameChanged(ByVal sender As Object, ByVal e As NameChangedEventArgs)

    ''' <summary>
    ''' Default is a value distinct from False, so this clears the override instead of switching
    ''' the action off.
    ''' </summary>
    Friend Sub ResetEnterKeyAction()
        _enterKeyActionDown = BooleanEnum.Default
    End Sub

    ''' <summary>
    ''' Write-only, so callers can set the value but cannot read it back through this property.
    ''' </summary>
    Public WriteOnly Property SpillNode() As Boolean
        Set(ByVal Value As Boolean)
            _spillNode = Value
        End Set
    End Property

    ''' <summary>
    ''' Write-only, so callers can set the value but cannot read it back through this property.
    ''' </summary>
    Public WriteOnly Property AllowBackgroundStatistics() As Boolean
        Set(ByVal Value As Boolean)
            _allowBackgroundStatistics = Value
        End Set
    End Property

    Private _groupAboveData As Boolean
    Private _treeVisible As Boolean

    ''' <summary>
    ''' The table named name over the project's data table dataTableName: its grid shows the data
    ''' table's default view, with a Col for each data column.
    ''' </summary>
    Friend Sub New(ByVal name As String, ByVal dataTableName As String)
        _name = name
        _tableName = dataTableName
        _foxGrid = New FlexGridEx With {.Table = Me, .BindingContext = New BindingContext()}
        _foxGrid.Bind(DataTable.BaseTable.DefaultView)
        WatchGrid()
    End Sub

    ''' <summary>
    ''' Entering the grid makes this the current table (GlobalProperties.CurrentTable, which Syscmd
    ''' acts on); each cell edited in it goes on the undo list (Syscmd.Edit.Undo). The cells of a locked
    ''' row or of a column that does not allow editing are not edited.
    ''' </summary>
    Private Sub WatchGrid()
        AddHandler _foxGrid.Enter, Sub() GlobalProperties.CurrentTable = Me
        Dim before As Object = Nothing
        Dim cell = Function(row As Integer, col As Integer) As KeyValuePair(Of DataRowView, String)
                       Return New KeyValuePair(Of DataRowView, String)(_foxGrid.RowView(row + _foxGrid.Rows.Fixed), _foxGrid.Columns(col).DataPropertyName)
                   End Function
        AddHandler _foxGrid.CellBeginEdit, Sub(s As Object, e As DataGridViewCellCancelEventArgs)
                                               If Not DataTable.AllowEdit OrElse Rows(e.RowIndex).Locked OrElse (e.ColumnIndex > 0 AndAlso Not Cols(e.ColumnIndex - 1).AllowEdit) Then e.Cancel = True
                                               Dim c = cell(e.RowIndex, e.ColumnIndex)
                                               before = If(c.Key Is Nothing OrElse c.Value = "", Nothing, c.Key(c.Value))
                                           End Sub
        AddHandler _foxGrid.CellEndEdit, Sub(s As Object, e As DataGridViewCellEventArgs)
                                             Dim c = cell(e.RowIndex, e.ColumnIndex)
                                             If c.Key Is Nothing OrElse c.Value = "" OrElse Object.Equals(before, c.Key(c.Value)) Then Return
                                             If _undoList Is Nothing Then _undoList = New List(Of UndoBase)
                                             _undoList.Add(New CellUndo(c.Key.Row, c.Value, before))
                                         End Sub
    End Sub

    ''' <summary>
    ''' A child table ("Parent.Child"): the relation, its parent table, the view of the child rows of
    ''' the parent's current row that the grid shows, and the Filter set on top of it.
    ''' </summary>
    Friend _relation As System.Data.DataRelation
    Friend _parent As Table
    Private _childView As DataView
    Private _filter As String = ""

    ''' <summary>
    ''' The child table of the relation under the parent table: its grid shows the child rows of the
    ''' parent's current row and follows the parent's position and the parent's rows.
    ''' </summary>
    Friend Sub New(ByVal parent As Table, ByVal relation As System.Data.DataRelation)
        _name = parent._name & "." & relation.ChildTable.TableName
        _tableName = relation.ChildTable.TableName
        _parent = parent
        _relation = relation
        _childView = New DataView(relation.ChildTable)
        FollowParent()
        _foxGrid = New FlexGridEx With {.Table = Me, .BindingContext = New BindingContext()}
        _foxGrid.Bind(_childView)
        WatchGrid()
        AddHandler parent.Grid.CurrentCellChanged, Sub() FollowParent()
        AddHandler parent.View.ListChanged, Sub() FollowParent()
    End Sub

    ''' <summary>
    ''' The view the grid shows: the data table's default view, or a child table's own view.
    ''' </summary>
    Friend ReadOnly Property View() As DataView
        Get
            Return If(_childView, DataTable.BaseTable.DefaultView)
        End Get
    End Property

    ''' <summary>
    ''' The parent's current data row; Nothing when there is none.
    ''' </summary>
    Private Function ParentRow() As System.Data.DataRow
        Dim i As Integer = _parent.Position
        Dim drv As DataRowView = If(i < 0, Nothing, _parent.Grid.RowView(i + _parent.Grid.Rows.Fixed))
        Return If(drv Is Nothing, Nothing, drv.Row)
    End Function

    ''' <summary>
    ''' Filters the child view to the rows whose child columns hold the parent row's values (no
    ''' rows without a parent row or with a null value), within Filter.
    ''' </summary>
    Private Sub FollowParent()
        Dim p As System.Data.DataRow = ParentRow()
        Dim f As String = "1 = 0"
        If p IsNot Nothing AndAlso Not _relation.ParentColumns.Any(Function(c) IsDBNull(p(c))) Then
            f = String.Join(" AND ", _relation.ChildColumns.Select(Function(c, i) "[" & c.ColumnName & "] = " &
                If(TypeOf p(_relation.ParentColumns(i)) Is String, "'" & CStr(p(_relation.ParentColumns(i))).Replace("'", "''") & "'",
                   Convert.ToString(p(_relation.ParentColumns(i)), Globalization.CultureInfo.InvariantCulture))))
        End If
        If _filter <> "" Then f &= " AND (" & _filter & ")"
        If _childView.RowFilter <> f Then _childView.RowFilter = f
    End Sub

    ''' <summary>
    ''' The grid that shows this table.
    ''' </summary>
    Public ReadOnly Property Grid() As FlexGridEx
        Get
            Return _foxGrid
        End Get
    End Property

    Public ReadOnly Property Cols() As ColCollection
        Get
            If _cols Is Nothing Then _cols = New ColCollection(Me)
            Return _cols
        End Get
    End Property

    Public ReadOnly Property Rows() As RowCollection
        Get
            If _rows Is Nothing Then _rows = New RowCollection(Me)
            Return _rows
        End Get
    End Property

    ''' <summary>
    ''' The data table behind this table, found by its name among the project's DataTables.
    ''' </summary>
    Public ReadOnly Property DataTable() As DataTable
        Get
            Return GlobalProperties.DataTables(_tableName)
        End Get
    End Property

    ''' <summary>
    ''' The index of the current row (as Rows counts); -1 when there is none. A value outside the
    ''' rows leaves the current row as it is.
    ''' </summary>
    Public Property Position() As Integer
        Get
            Dim row As Integer = Grid.CurrentCell.Row
            Return If(row < Grid.Rows.Fixed, -1, row - Grid.Rows.Fixed)
        End Get
        Set(ByVal value As Integer)
            If value >= 0 AndAlso value < Rows.Count Then Grid.SetCurrentRow(value + Grid.Rows.Fixed)
        End Set
    End Property

    ''' <summary>
    ''' The current row; Nothing when there is none.
    ''' </summary>
    Public ReadOnly Property Current() As Row
        Get
            Dim i As Integer = Position
            Return If(i < 0, Nothing, Rows(i))
        End Get
    End Property

    ''' <summary>
    ''' The row filter of the view the grid shows (the syntax of DataView.RowFilter); a child
    ''' table's applies within the parent row's child rows.
    ''' </summary>
    Public Property Filter() As String
        Get
            If _childView IsNot Nothing Then Return _filter
            Return DataTable.BaseTable.DefaultView.RowFilter
        End Get
        Set(ByVal value As String)
            If _childView IsNot Nothing Then
                _filter = If(value, "")
                FollowParent()
                Return
            End If
            DataTable.BaseTable.DefaultView.RowFilter = value
        End Set
    End Property

    ''' <summary>
    ''' Adds a row to the data table (a child table's row with the parent row's values in the
    ''' child columns) and makes it current; the new row, or Nothing when the view does not show it
    ''' or the table's BeforeAddDataRow cancels. DataRowAdding sees the row before it is added,
    ''' DataRowAdded after.
    ''' </summary>
    Public Function AddNew() As Row
        Dim before As New DataRowEventArgs(DataTable, Nothing)
        ProjectLoader.RaiseTableEvent(Me, "BeforeAddDataRow", before)
        If before.Canceled Then Return Nothing
        Dim dr As System.Data.DataRow = DataTable.BaseTable.NewRow()
        Dim p As System.Data.DataRow = If(_relation Is Nothing, Nothing, ParentRow())
        For k As Integer = 0 To If(p Is Nothing, -1, _relation.ChildColumns.Length - 1)
            dr(_relation.ChildColumns(k)) = p(_relation.ParentColumns(k))
        Next
        ProjectLoader.RaiseTableEvent(Me, "DataRowAdding", New DataRowEventArgs(DataTable, New DataRow(dr)))
        DataTable.BaseTable.Rows.Add(dr)
        ProjectLoader.RaiseTableEvent(Me, "DataRowAdded", New DataRowEventArgs(DataTable, New DataRow(dr)))
        Dim i As Integer = FindRow(New DataRow(dr))
        If i < 0 Then Return Nothing
        Position = i
        Return Rows(i)
    End Function

    ''' <summary>
    ''' Deletes the data row between the table's DataRowDeleting, whose Cancel keeps it, and
    ''' DataRowDeleted.
    ''' </summary>
    Friend Sub DeleteRow(ByVal dr As System.Data.DataRow)
        Dim e As New DataRowEventArgs(DataTable, New DataRow(dr))
        ProjectLoader.RaiseTableEvent(Me, "DataRowDeleting", e)
        If e.Canceled Then Return
        dr.Delete()
        ProjectLoader.RaiseTableEvent(Me, "DataRowDeleted", New DataRowEventArgs(DataTable, New DataRow(dr)))
    End Sub

    ''' <summary>
    ''' The index of the row that shows the data row; -1 when none does.
    ''' </summary>
    Public Function FindRow(ByVal dataRow As DataRow) As Integer
        For i As Integer = 0 To Rows.Count - 1
            Dim drv As DataRowView = Grid.RowView(i + Grid.Rows.Fixed)
            If drv IsNot Nothing AndAlso drv.Row Is dataRow.BaseDataRow Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The index of the first row from start on whose data row matches the filter, continuing from
    ''' the first row when wrap is set; -1 when none does.
    ''' </summary>
    Public Function FindRow(ByVal filter As String, ByVal start As Integer, ByVal wrap As Boolean) As Integer
        Dim found As New HashSet(Of System.Data.DataRow)(DataTable.BaseTable.Select(filter))
        Dim count As Integer = Rows.Count
        For n As Integer = 0 To If(wrap, count, count - Math.Max(start, 0)) - 1
            Dim i As Integer = (Math.Max(start, 0) + n) Mod count
            Dim drv As DataRowView = Grid.RowView(i + Grid.Rows.Fixed)
            If drv IsNot Nothing AndAlso found.Contains(drv.Row) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Whether the cells can be edited in the grid.
    ''' </summary>
    Public Property AllowEdit() As Boolean
        Get
            Return Not Grid.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            Grid.ReadOnly = Not value
        End Set
    End Property

    Public ReadOnly Property SubtotalGroups() As List(Of SubtotalGroup)
        Get
            If _subtotalGroups Is Nothing Then _subtotalGroups = New List(Of SubtotalGroup)
            Return _subtotalGroups
        End Get
    End Property

    ''' <summary>
    ''' Whether Subtotal puts a group's row above its rows rather than below them.
    ''' </summary>
    Public Property GroupAboveData() As Boolean
        Get
            Return _groupAboveData
        End Get
        Set(ByVal value As Boolean)
            _groupAboveData = value
        End Set
    End Property

    ''' <summary>
    ''' Whether the outline tree of the group rows is shown. The grid draws no outline tree, so the
    ''' group rows always show flat.
    ''' </summary>
    Public Property TreeVisible() As Boolean
        Get
            Return _treeVisible
        End Get
        Set(ByVal value As Boolean)
            _treeVisible = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the SubtotalGroups: a group row for each run of rows with the same values of the group
    ''' columns (of this group and the ones before it; "*" makes one run of all rows), with its
    ''' caption and the aggregate of each TotalOn column over the run, below the run (above with
    ''' GroupAboveData). With sort the view is first sorted on the group columns, so each value
    ''' makes one run. With no groups the grid shows the plain rows again. A change of the rows
    ''' drops the group rows.
    ''' </summary>
    Public Sub Subtotal(ByVal sort As Boolean)
        Dim view As DataView = Me.View
        Dim groups As List(Of SubtotalGroup) = SubtotalGroups
        If groups.Count = 0 Then
            Grid.Bind(view)
            Return
        End If
        Dim keyCols As List(Of String) = groups.Where(Function(g) g.GroupOn <> "*").Select(Function(g) g.GroupOn).ToList()
        If sort AndAlso keyCols.Count > 0 Then view.Sort = String.Join(", ", keyCols.Select(Function(c) "[" & c & "]"))
        Dim rows As List(Of DataRowView) = view.Cast(Of DataRowView)().ToList()
        ' The key of row i at level k: the values of the group columns of the groups up to k.
        Dim key = Function(i As Integer, k As Integer) String.Join(ChrW(1), groups.Take(k + 1).Where(Function(g) g.GroupOn <> "*").Select(Function(g) rows(i)(g.GroupOn).ToString()))
        Dim items As New List(Of Object)
        For i As Integer = 0 To rows.Count - 1
            If _groupAboveData Then
                For k As Integer = 0 To groups.Count - 1
                    If i = 0 OrElse key(i, k) <> key(i - 1, k) Then
                        Dim last As Integer = i
                        While last + 1 < rows.Count AndAlso key(last + 1, k) = key(i, k)
                            last += 1
                        End While
                        items.Add(GroupRow(groups(k), k, rows.GetRange(i, last - i + 1)))
                    End If
                Next
            End If
            items.Add(rows(i))
            If Not _groupAboveData Then
                For k As Integer = groups.Count - 1 To 0 Step -1
                    If i = rows.Count - 1 OrElse key(i, k) <> key(i + 1, k) Then
                        Dim first As Integer = i
                        While first > 0 AndAlso key(first - 1, k) = key(i, k)
                            first -= 1
                        End While
                        items.Add(GroupRow(groups(k), k, rows.GetRange(first, i - first + 1)))
                    End If
                Next
            End If
        Next
        Grid.ShowRows(items)
    End Sub

    ''' <summary>
    ''' The group row of the run for FlexGridEx.ShowRows: the level, then per grid column the caption
    ''' (in the group column, for "*" in the first visible column) or the aggregate of a TotalOn
    ''' column.
    ''' </summary>
    Private Function GroupRow(ByVal group As SubtotalGroup, ByVal level As Integer, ByVal run As List(Of DataRowView)) As Object()
        Dim values(Grid.Cols.Count - 1) As Object
        values(0) = level
        If group.GroupOn = "*" Then
            values(Cols.First(Function(c) c.Visible).Index + 1) = group.Caption
        Else
            values(Cols(group.GroupOn).Index + 1) = (run(0)(group.GroupOn).ToString() & " " & group.Caption).Trim()
        End If
        For Each name As String In If(group.TotalOn, "").Split(","c).Select(Function(s) s.Trim()).Where(Function(s) s <> "")
            Dim present As List(Of Object) = run.Select(Function(r) r(name)).Where(Function(v) Not IsDBNull(v)).ToList()
            Dim result As Object = Nothing
            Select Case group.Aggregate
                Case AggregateEnum.Sum
                    ' Text that is no number is left out, as the grid's aggregates do (TotalOn may name a text column).
                    result = present.Where(Function(v) IsNumeric(v)).Sum(Function(v) CDec(v))
                Case AggregateEnum.Count
                    result = present.Count
                Case AggregateEnum.Average
                    If present.Count > 0 Then result = present.Average(Function(v) CDec(v))
                Case AggregateEnum.Max
                    If present.Count > 0 Then result = present.Max()
                Case AggregateEnum.Min
                    If present.Count > 0 Then result = present.Min()
            End Select
            values(Cols(name).Index + 1) = result
        Next
        Return values
    End Function

    ''' <summary>
    ''' The number of header rows of the grid (and of the report header CreateReportHeader writes).
    ''' </summary>
    Public ReadOnly Property HeaderRows() As Integer
        Get
            Return Grid.Rows.Fixed
        End Get
    End Property

    Public ReadOnly Property Font() As Font
        Get
            Return Grid.Font
        End Get
    End Property

    ''' <summary>
    ''' The table's print settings (page, titles, header and footer, watermark), made on first use.
    ''' </summary>
    Public ReadOnly Property PrintInfo() As PrintInfo
        Get
            If _printInfo Is Nothing Then _printInfo = New PrintInfo(Me)
            Return _printInfo
        End Get
    End Property

    ''' <summary>
    ''' Writes the column captions into the first HeaderRows rows of the report table, one report
    ''' column per column (per visible column with visibleOnly).
    ''' </summary>
    Public Sub CreateReportHeader(ByVal report As C1.C1Preview.RenderTable, ByVal visibleOnly As Boolean)
        Dim cc As Integer = 0
        For Each c As Col In Cols
            If c.Visible OrElse Not visibleOnly Then
                report.Cells(0, cc).Text = If(String.IsNullOrEmpty(c.Caption), c.Name, c.Caption)
                cc += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' The cell at the row and column indexes (as Rows and Cols count): its value, or with formatted
    ''' the text the grid shows.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal row As Integer, ByVal col As Integer, ByVal formatted As Boolean) As Object
        Get
            If formatted Then Return DirectCast(Grid, DataGridView).Rows(row).Cells(col + 1).FormattedValue
            Return Rows(row)(col)
        End Get
    End Property

    ''' <summary>
    ''' Saves the visible columns of the rows the grid shows (group rows too) as a sheet of an Excel
    ''' file, captions in the first row.
    ''' </summary>
    Public Sub SaveExcel(ByVal fileName As String, ByVal sheetName As String)
        Dim book As New C1.C1Excel.C1XLBook()
        Dim sheet As C1.C1Excel.XLSheet = book.Sheets(0)
        sheet.Name = sheetName
        Dim shown As List(Of Col) = Cols.Where(Function(c) c.Visible).ToList()
        For j As Integer = 0 To shown.Count - 1
            sheet(0, j).Value = If(String.IsNullOrEmpty(shown(j).Caption), shown(j).Name, shown(j).Caption)
        Next
        For i As Integer = 0 To Rows.Count - 1
            Dim r As Row = Rows(i)
            For j As Integer = 0 To shown.Count - 1
                sheet(i + 1, j).Value = r(shown(j))
            Next
        Next
        book.Save(fileName)
    End Sub

    ''' <summary>
    ''' The navigation tree beside the grid, on the left of the grid's page; Nothing for none.
    ''' </summary>
    Friend Property TreeNavigator() As TreeNavigator
        Get
            Return _treeNavigator
        End Get
        Set(ByVal value As TreeNavigator)
            If _treeNavigator IsNot Nothing Then _treeNavigator.Dispose()
            _treeNavigator = value
            If value Is Nothing OrElse Grid.Parent Is Nothing Then Return
            value.Dock = DockStyle.Left
            Grid.Parent.Controls.Add(value)
        End Set
    End Property

    Friend Property State As TableState
    Friend Property IconList As IconList

    Public Function GetEnumerator() As IEnumerator(Of Row) Implements IEnumerable(Of Row).GetEnumerator
        Return New RowEnumerator(Me)
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
