Option Compare Text
Imports C1.Win.C1FlexGrid
Partial Public Class FlexGridEx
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

    ''' <summary>
    ''' Set while an action over several rows is under way; Row.Locked then leaves the scroll
    ''' position alone.
    ''' </summary>
    Friend _acs As Object
    Private ReadOnly _checkedRows As New HashSet(Of C1.Win.C1FlexGrid.Row)

    ''' <summary>
    ''' A grid position: row and column as C1FlexGrid counts them (fixed ones included).
    ''' </summary>
    Friend Structure GridCell
        Friend Row As Integer
        Friend Col As Integer
    End Structure

    ''' <summary>
    ''' The position of the current cell; -1 for both when there is none.
    ''' </summary>
    Friend Shadows ReadOnly Property CurrentCell() As GridCell
        Get
            Dim cell As DataGridViewCell = MyBase.CurrentCell
            If cell Is Nothing Then Return New GridCell With {.Row = -1, .Col = -1}
            Return New GridCell With {.Row = cell.RowIndex + Rows.Fixed, .Col = cell.ColumnIndex}
        End Get
    End Property

    ''' <summary>
    ''' A move of the current cell to another: the table's BeforeSelChange (its ranges as Rows and Cols
    ''' count) may keep it where it is; AfterSelChange follows.
    ''' </summary>
    Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
        Dim old As GridCell = CurrentCell
        If Table Is Nothing OrElse old.Row < 0 OrElse rowIndex < 0 OrElse (old.Row - Rows.Fixed = rowIndex AndAlso old.Col = columnIndex) Then Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
        Dim e As New CellRangeChangeEventArgs(Table, New CellRange(Table, old.Row - Rows.Fixed, old.Col - Cols.Fixed, old.Row - Rows.Fixed, old.Col - Cols.Fixed), New CellRange(Table, rowIndex, columnIndex - Cols.Fixed, rowIndex, columnIndex - Cols.Fixed))
        ProjectLoader.RaiseTableEvent(Table, "BeforeSelChange", e)
        ' (Mono's grid lets go of the selection as it moves.)
        If e.Canceled AndAlso IsHandleCreated Then BeginInvoke(New Action(Sub() If MyBase.CurrentCell IsNot Nothing Then MyBase.CurrentCell.Selected = True))
        If e.Canceled OrElse Not MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick) Then Return False
        ProjectLoader.RaiseTableEvent(Table, "AfterSelChange", New CellRangeChangeEventArgs(Table, e.OldRange, e.NewRange))
        Return True
    End Function

    ''' <summary>
    ''' Scrolls the data row at the grid position into view; with toTop it becomes the first
    ''' shown row even when it is already visible.
    ''' </summary>
    Friend Sub MakeVisiblePosition(ByVal row As Integer, ByVal toTop As Boolean)
        Dim gridRows As DataGridViewRowCollection = DirectCast(Me, DataGridView).Rows
        Dim i As Integer = row - Rows.Fixed
        If i < 0 OrElse i >= gridRows.Count Then Return
        If toTop OrElse Not gridRows(i).Displayed Then FirstDisplayedScrollingRowIndex = i
    End Sub

    Friend Function GetRowChecked(ByVal row As Integer) As Boolean
        Return _checkedRows.Contains(Rows(row))
    End Function

    ''' <summary>
    ''' Checks or unchecks the row; a checked row shows a tick in its row header.
    ''' </summary>
    Friend Sub SetRowChecked(ByVal row As Integer, ByVal value As Boolean)
        If value Then _checkedRows.Add(Rows(row)) Else _checkedRows.Remove(Rows(row))
        Rows(row)(-1) = If(value, "√", Nothing)
    End Sub

    ''' <summary>
    ''' A click on a data row's header (its fixed cell or the strip before it, where the tick shows)
    ''' ticks the row, or takes its tick away. Mono's grid raises only MouseClick for the strip.
    ''' </summary>
    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        Dim hit As HitTestInfo = HitTest(e.X, e.Y)
        If hit.RowIndex >= 0 AndAlso hit.ColumnIndex < Cols.Fixed AndAlso e.Button = MouseButtons.Left Then SetRowChecked(hit.RowIndex + Rows.Fixed, Not GetRowChecked(hit.RowIndex + Rows.Fixed))
    End Sub

    ''' <summary>
    ''' Lays the grid out again and repaints it; resizeCols also fits the columns to their content.
    ''' </summary>
    Friend Sub RecalcLayout(ByVal resizeCols As Boolean)
        If resizeCols Then AutoResizeColumns()
        PerformLayout()
        Invalidate()
    End Sub

    ''' <summary>
    ''' Enter and Tab move down to the next row where the table's 按回车键向下移动 / 按Tab键向下移动 say so
    ''' (DataTable.EnterKeyActionDown/TabKeyActionDown), else across to the next cell; Enter comes here
    ''' whether a cell is edited or not, and so do both keys pressed on the grid itself, which Mono's
    ''' grid hands to OnKeyDown to move its own way.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If Table Is Nothing OrElse (keyData <> Keys.Enter AndAlso keyData <> Keys.Tab) Then Return MyBase.ProcessDialogKey(keyData)
        Return If(If(keyData = Keys.Enter, Table.DataTable.EnterKeyActionDown, Table.DataTable.TabKeyActionDown), ProcessEnterKey(Keys.Enter), ProcessTabKey(Keys.Tab))
    End Function

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        If Table IsNot Nothing AndAlso (e.KeyData = Keys.Enter OrElse e.KeyData = Keys.Tab) Then e.Handled = ProcessDialogKey(e.KeyData) Else MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        Return keyData <> Keys.Enter AndAlso MyBase.IsInputKey(keyData)
    End Function

    ''' <summary>
    ''' The view the grid shows. While it shows group rows (ShowRows) the grid holds its rows
    ''' itself, and _rowViews gives each grid data row its view row (Nothing for a group row).
    ''' </summary>
    Private _view As DataView
    Private _rowViews As List(Of DataRowView)
    Private _extendLastCol As Boolean

    ''' <summary>
    ''' Binds the grid to the view; each column after the fixed ones shows the table's Col of its
    ''' data column.
    ''' </summary>
    Friend Sub Bind(ByVal view As DataView)
        If _rowViews IsNot Nothing Then RemoveHandler _view.ListChanged, AddressOf OnViewChanged
        _rowViews = Nothing
        _view = view
        DataSource = view
        For i As Integer = Cols.Fixed To Cols.Count - 1
            Cols(i).UserData = Table.Cols.Add(Columns(i).DataPropertyName)
            Columns(i).Visible = Table.Cols(Columns(i).DataPropertyName).Visible
        Next
        ApplyExtendLastCol()
    End Sub

    ''' <summary>
    ''' Shows the rows given, unbound: a DataRowView is a data row of the view; an Object() is a group
    ''' row, its outline level first and then a value for each grid column after the fixed one. The
    ''' columns keep their Cols; an edit goes to the data row. Any change of the view's rows other
    ''' than a value binds the grid to the view again, which drops the group rows.
    ''' </summary>
    Friend Sub ShowRows(ByVal items As List(Of Object))
        Dim old As New List(Of DataGridViewColumn)
        For i As Integer = Cols.Fixed To Columns.Count - 1
            old.Add(Columns(i))
        Next
        Dim userData As List(Of Object) = Enumerable.Range(Cols.Fixed, old.Count).Select(Function(i) Cols(i).UserData).ToList()
        If _rowViews Is Nothing Then AddHandler _view.ListChanged, AddressOf OnViewChanged
        _updating = True
        Try
            DirectCast(Me, DataGridView).DataSource = Nothing
            While Columns.Count > Cols.Fixed
                Columns.RemoveAt(Columns.Count - 1)
            End While
            Rows.Count = Rows.Fixed
            For i As Integer = 0 To old.Count - 1
                Columns.Add(New DataGridViewTextBoxColumn With {.Name = old(i).Name, .DataPropertyName = old(i).DataPropertyName,
                    .HeaderText = old(i).HeaderText, .Width = old(i).Width, .Visible = old(i).Visible, .ValueType = old(i).ValueType})
                Cols(Cols.Fixed + i).UserData = userData(i)
            Next
            Cols.Fixed = Cols.Fixed ' lays the fixed and frozen columns out again over the new columns
            _rowViews = New List(Of DataRowView)
            For Each item As Object In items
                Dim drv As DataRowView = TryCast(item, DataRowView)
                _rowViews.Add(drv)
                Dim r As C1.Win.C1FlexGrid.Row = Rows.Add()
                If drv IsNot Nothing Then
                    For i As Integer = Cols.Fixed To Columns.Count - 1
                        r(i) = drv(Columns(i).DataPropertyName)
                    Next
                Else
                    Dim values As Object() = DirectCast(item, Object())
                    r.IsNode = True
                    r.Node.Level = CInt(values(0))
                    For i As Integer = 1 To values.Length - 1
                        r(i) = values(i)
                    Next
                    Dim gridRow As DataGridViewRow = DirectCast(Me, DataGridView).Rows(r.Index - Rows.Fixed)
                    gridRow.ReadOnly = True
                    gridRow.DefaultCellStyle = New DataGridViewCellStyle With {.Font = New Font(Font, FontStyle.Bold), .BackColor = SystemColors.Info}
                End If
            Next
        Finally
            _updating = False
        End Try
        ApplyExtendLastCol()
    End Sub

    Private Sub OnViewChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        If e.ListChangedType <> System.ComponentModel.ListChangedType.ItemChanged Then Bind(_view)
    End Sub

    Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
        MyBase.OnCellValueChanged(e)
        If _updating OrElse _rowViews Is Nothing OrElse e.RowIndex < 0 OrElse e.ColumnIndex < Cols.Fixed Then Return
        Dim drv As DataRowView = _rowViews(e.RowIndex)
        If drv IsNot Nothing Then drv.Row(Columns(e.ColumnIndex).DataPropertyName) = If(DirectCast(Me, DataGridView).Rows(e.RowIndex).Cells(e.ColumnIndex).Value, DBNull.Value)
    End Sub

    ''' <summary>
    ''' The view row shown at the grid position; Nothing for a group row or a position outside the
    ''' data rows.
    ''' </summary>
    Friend Function RowView(ByVal row As Integer) As DataRowView
        Dim i As Integer = row - Rows.Fixed
        If i < 0 OrElse i >= Rows.Count - Rows.Fixed Then Return Nothing
        ' ShowRows lists a row's view before it adds the row, which may become current as it is added.
        If _rowViews IsNot Nothing Then Return _rowViews(i)
        Return TryCast(DirectCast(Me, DataGridView).Rows(i).DataBoundItem, DataRowView)
    End Function

    ''' <summary>
    ''' Makes the data row at the grid position current, keeping the current column when there is
    ''' one (else the first shown data column). A bound grid whose rows are not yet those of its view
    ''' (another grid over the same view took the change first and ran its handlers) is left as it
    ''' is: it takes its position when it takes the change.
    ''' </summary>
    Friend Sub SetCurrentRow(ByVal row As Integer)
        If _rowViews Is Nothing AndAlso Rows.Count - Rows.Fixed <> _view.Count Then Return
        Dim col As DataGridViewColumn = If(MyBase.CurrentCell Is Nothing, Nothing, Columns(MyBase.CurrentCell.ColumnIndex))
        If col Is Nothing Then col = Columns.Cast(Of DataGridViewColumn)().OrderBy(Function(c) c.Index < Cols.Fixed).First(Function(c) c.Visible)
        MyBase.CurrentCell = DirectCast(Me, DataGridView).Rows(row - Rows.Fixed).Cells(col.Index)
    End Sub

    ''' <summary>
    ''' Whether the last shown column widens to fill the grid's free width.
    ''' </summary>
    Public Property ExtendLastCol() As Boolean
        Get
            Return _extendLastCol
        End Get
        Set(ByVal value As Boolean)
            _extendLastCol = value
            ApplyExtendLastCol()
        End Set
    End Property

    Private Sub ApplyExtendLastCol()
        Dim last As DataGridViewColumn = Columns.Cast(Of DataGridViewColumn)().LastOrDefault(Function(c) c.Visible)
        For Each c As DataGridViewColumn In Columns
            If Not c.Frozen Then c.AutoSizeMode = If(_extendLastCol AndAlso c Is last, DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.NotSet)
        Next
    End Sub

    Private Sub OnLayoutChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any layout change triggers a recalculation, with False passed as its argument.
        RecalcLayout(False)
    End Sub
End Class
