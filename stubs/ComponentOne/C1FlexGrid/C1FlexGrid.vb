' Stand-in for ComponentOne C1.Win.C1FlexGrid (not served by any registry): the grid is a WinForms
' DataGridView that keeps the C1 index model. Row 0 is the fixed header row (the column headers) and data
' rows start at Rows.Fixed; column 0 is the fixed column (frozen, read-only, header-coloured) and column -1
' is the row header. A DataTable/DataView set as DataSource fills the columns after the fixed ones.
Imports System.ComponentModel
Imports System.Data

Namespace C1.Win.C1FlexGrid

    ' Names in the library's order; the host's own TextAlignEnum is this value + 1.
    Public Enum TextAlignEnum
        LeftTop
        LeftCenter
        LeftBottom
        CenterTop
        CenterCenter
        CenterBottom
        RightTop
        RightCenter
        RightBottom
        GeneralTop
        GeneralCenter
        GeneralBottom
    End Enum

    Public Enum VisualStyle
        Office2007Blue
        Office2007Silver
        Office2007Black
    End Enum

    Public Class RowColEventArgs
        Inherits EventArgs
    End Class

    ' How cells with equal values merge; only columns with AllowMerging merge, down the rows.
    Public Enum AllowMergingEnum
        None
        Free
        RestrictRows
        RestrictCols
        RestrictAll
    End Enum

    Public Class C1FlexGrid
        Inherits DataGridView

        Private ReadOnly _rows As RowCollection
        Private ReadOnly _cols As ColumnCollection
        Private _showSort As Boolean = True
        ' Bound columns dropped since the grid was last given a DataSource, by data field.
        Private ReadOnly _dropped As New Dictionary(Of String, DataGridViewColumn)

        ' Text of the selected cells: columns separated by tabs, rows by CR; setting it pastes from the top-left selected cell.
        Public Property Clip As String
            Get
                Dim cells = SelectedCells.Cast(Of DataGridViewCell)().ToList()
                If cells.Count = 0 Then Return ""
                Dim r0 = cells.Min(Function(c) c.RowIndex), r1 = cells.Max(Function(c) c.RowIndex)
                Dim c0 = cells.Min(Function(c) c.ColumnIndex), c1 = cells.Max(Function(c) c.ColumnIndex)
                Return String.Join(vbCr, Enumerable.Range(r0, r1 - r0 + 1).Select(Function(r) String.Join(vbTab,
                    Enumerable.Range(c0, c1 - c0 + 1).Select(Function(c) Convert.ToString(GridRows(r).Cells(c).Value)))))
            End Get
            Set(ByVal value As String)
                Dim cells = SelectedCells.Cast(Of DataGridViewCell)().ToList()
                If cells.Count = 0 OrElse value Is Nothing Then Return
                Dim r0 = cells.Min(Function(c) c.RowIndex), c0 = cells.Min(Function(c) c.ColumnIndex)
                Dim lines = value.Split(vbCr)
                For i = 0 To lines.Length - 1
                    If r0 + i >= GridRows.Count Then Exit For
                    Dim parts = lines(i).Split(vbTab)
                    For j = 0 To parts.Length - 1
                        If c0 + j < Columns.Count AndAlso Not Columns(c0 + j).ReadOnly Then GridRows(r0 + i).Cells(c0 + j).Value = parts(j)
                    Next
                Next
            End Set
        End Property

        Public Sub New()
            _rows = New RowCollection(Me)
            _cols = New ColumnCollection(Me)
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            RowHeadersVisible = False
            ' The library's empty grid: 10 columns (1 fixed) and 50 rows (1 fixed).
            _cols.Count = 10
            _rows.Count = 50
        End Sub

        Public Shadows ReadOnly Property Rows As RowCollection
            Get
                Return _rows
            End Get
        End Property

        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return _cols
            End Get
        End Property

        Friend ReadOnly Property GridRows As DataGridViewRowCollection
            Get
                Return MyBase.Rows
            End Get
        End Property

        ' Binding keeps the fixed columns (unbound) and lets the data source generate the others after them.
        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(ByVal value As Object)
                If MyBase.DataSource IsNot Nothing Then MyBase.DataSource = Nothing Else GridRows.Clear()
                While Columns.Count > _cols.Fixed
                    Columns.RemoveAt(Columns.Count - 1)
                End While
                AutoGenerateColumns = True
                _dropped.Clear()
                ' A grid that is on no form yet has no binding context; C1's grid shows its rows at once.
                If BindingContext Is Nothing Then BindingContext = New BindingContext()
                MyBase.DataSource = value
                _cols.ApplyLayout()
            End Set
        End Property

        ' "count,fixed,...,defaultWidth,Columns:" as the designer writes it; only the leading numbers are read.
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property ColumnInfo As String
            Get
                Return String.Format("{0},{1},0,0,0,{2},Columns:", _cols.Count, _cols.Fixed, _cols.DefaultWidth)
            End Get
            Set(ByVal value As String)
                Dim head() As String = value.Split(":"c)(0).Split(","c)
                Dim n As Integer
                If head.Length > 5 AndAlso Integer.TryParse(head(5), n) AndAlso n > 0 Then _cols.DefaultWidth = n
                If Integer.TryParse(head(0), n) Then _cols.Count = n
                If head.Length > 1 AndAlso Integer.TryParse(head(1), n) Then _cols.Fixed = n
            End Set
        End Property

        ' Whether the sort glyph is drawn in the header of the sorted column.
        Public Property ShowSort As Boolean
            Get
                Return _showSort
            End Get
            Set(ByVal value As Boolean)
                _showSort = value
                If Not value AndAlso SortedColumn IsNot Nothing Then SortedColumn.HeaderCell.SortGlyphDirection = SortOrder.None
            End Set
        End Property

        ' Mono's DataGridView binds again by itself when its handle is made, generating its columns anew: each
        ' new column of a dropped one's field takes over its Column (UserData, alignment) and layout, as C1's stay.
        Protected Overrides Sub OnColumnRemoved(ByVal e As DataGridViewColumnEventArgs)
            MyBase.OnColumnRemoved(e)
            If e.Column.DataPropertyName <> "" Then _dropped(e.Column.DataPropertyName) = e.Column
        End Sub

        Protected Overrides Sub OnColumnAdded(ByVal e As DataGridViewColumnEventArgs)
            MyBase.OnColumnAdded(e)
            Dim old As DataGridViewColumn = Nothing
            If Not _dropped.TryGetValue(e.Column.DataPropertyName, old) Then Return
            _dropped.Remove(old.DataPropertyName)
            Dim c As DataGridViewColumn = e.Column
            c.HeaderText = old.HeaderText : c.Width = old.Width : c.Visible = old.Visible : c.SortMode = old.SortMode
            c.DefaultCellStyle = old.DefaultCellStyle : c.HeaderCell.Style = old.HeaderCell.Style : c.ReadOnly = old.ReadOnly : c.Frozen = old.Frozen
            Dim col As Column = TryCast(old.Tag, Column)
            If col IsNot Nothing Then col._gridColumn = c : c.Tag = col
        End Sub

        Protected Overrides Sub OnSorted(ByVal e As EventArgs)
            MyBase.OnSorted(e)
            If Not _showSort AndAlso SortedColumn IsNot Nothing Then SortedColumn.HeaderCell.SortGlyphDirection = SortOrder.None
        End Sub

        Public Function GetCellRange(ByVal row As Integer, ByVal col As Integer) As CellRange
            Return New CellRange(Me, row)
        End Function

        Private _allowMerging As AllowMergingEnum

        Public Property AllowMerging As AllowMergingEnum
            Get
                Return _allowMerging
            End Get
            Set(ByVal value As AllowMergingEnum)
                _allowMerging = value
                Invalidate()
            End Set
        End Property

        ' Whether the data cell merges with the one below it: both show the same text in a merging column, and
        ' with RestrictCols/RestrictAll the merging columns on its left merge there too.
        Private Function MergesDown(ByVal r As Integer, ByVal c As Integer) As Boolean
            If _allowMerging = AllowMergingEnum.None OrElse c < _cols.Fixed OrElse r < _rows.Fixed OrElse r + 1 >= _rows.Count Then Return False
            If Not _cols(c).AllowMerging Then Return False
            If Not String.Equals(Convert.ToString(_rows(r)(c)), Convert.ToString(_rows(r + 1)(c))) Then Return False
            If _allowMerging = AllowMergingEnum.RestrictCols OrElse _allowMerging = AllowMergingEnum.RestrictAll Then
                For k As Integer = _cols.Fixed To c - 1
                    If _cols(k).AllowMerging AndAlso Columns(k).Visible AndAlso Not MergesDown(r, k) Then Return False
                Next
            End If
            Return True
        End Function

        ' The block of rows the cell is merged into (the cell alone when it merges with none).
        Public Function GetMergedRange(ByVal row As Integer, ByVal col As Integer) As CellRange
            Dim top As Integer = row, bottom As Integer = row
            While top > _rows.Fixed AndAlso MergesDown(top - 1, col)
                top -= 1
            End While
            While MergesDown(bottom, col)
                bottom += 1
            End While
            Return New CellRange(Me, top, bottom)
        End Function

        ' A merged block is drawn as one cell: its text in the first row, no lines between its rows.
        Protected Overrides Sub OnCellPainting(ByVal e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            ' Mono draws a column header's text at its left whatever the alignment of its own style: drawn here as aligned.
            If Not e.Handled AndAlso e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 AndAlso Columns(e.ColumnIndex).HeaderCell.HasStyle AndAlso Columns(e.ColumnIndex).HeaderCell.Style.Alignment <> DataGridViewContentAlignment.NotSet Then
                e.Paint(e.CellBounds, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground)
                Dim k As Integer = CInt(Math.Log(e.CellStyle.Alignment, 2))
                TextRenderer.DrawText(e.Graphics, Convert.ToString(e.FormattedValue), e.CellStyle.Font, e.CellBounds, e.CellStyle.ForeColor, CType((k Mod 4) Or (k \ 4 * 4) Or TextFormatFlags.EndEllipsis, TextFormatFlags))
                e.Handled = True
            End If
            If e.Handled OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse _allowMerging = AllowMergingEnum.None Then Return
            Dim range As CellRange = GetMergedRange(e.RowIndex + _rows.Fixed, e.ColumnIndex)
            If range.TopRow = range.BottomRow Then Return
            e.PaintBackground(e.CellBounds, False)
            If range.TopRow = e.RowIndex + _rows.Fixed Then e.PaintContent(e.CellBounds)
            Using pen As New Pen(GridColor)
                Dim b As Rectangle = e.CellBounds
                e.Graphics.DrawLine(pen, b.Right - 1, b.Top, b.Right - 1, b.Bottom - 1)
                If range.BottomRow = e.RowIndex + _rows.Fixed Then e.Graphics.DrawLine(pen, b.Left, b.Bottom - 1, b.Right - 1, b.Bottom - 1)
            End Using
            e.Handled = True
        End Sub
    End Class

    Public Structure CellRange
        Private ReadOnly _grid As C1FlexGrid
        Private ReadOnly _row As Integer
        Private ReadOnly _bottom As Integer

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal row As Integer)
            _grid = grid
            _row = row
            _bottom = row
        End Sub

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal row As Integer, ByVal bottom As Integer)
            _grid = grid
            _row = row
            _bottom = bottom
        End Sub

        Public ReadOnly Property TopRow As Integer
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property BottomRow As Integer
            Get
                Return _bottom
            End Get
        End Property

        ' A group row is an outline node row (Row.IsNode), as subtotals create.
        Public ReadOnly Property IsGroupRow As Boolean
            Get
                Return _row >= _grid.Rows.Fixed AndAlso _row < _grid.Rows.Count AndAlso _grid.Rows(_row).IsNode
            End Get
        End Property
    End Structure

    Public Class RowCollection
        Implements IEnumerable

        Private ReadOnly _grid As C1FlexGrid
        Private ReadOnly _header As Row

        Friend Sub New(ByVal grid As C1FlexGrid)
            _grid = grid
            _header = New Row(grid, Nothing)
        End Sub

        Public ReadOnly Property Fixed As Integer
            Get
                Return 1
            End Get
        End Property

        Public Property Count As Integer
            Get
                Return Fixed + _grid.GridRows.Count
            End Get
            Set(ByVal value As Integer)
                If _grid.DataSource IsNot Nothing Then Throw New InvalidOperationException("Rows.Count cannot be set on a bound grid.")
                Dim n As Integer = Math.Max(0, value - Fixed)
                If n > _grid.GridRows.Count Then
                    _grid.GridRows.Add(n - _grid.GridRows.Count)
                Else
                    While _grid.GridRows.Count > n
                        _grid.GridRows.RemoveAt(_grid.GridRows.Count - 1)
                    End While
                End If
            End Set
        End Property

        ' Rows are kept high enough for their text: Mono's DataGridView draws no text in a row lower than
        ' the font height + 6 (the 17 pixels designed for a 12-pixel Windows font would hide every value).
        Public Property DefaultSize As Integer
            Get
                Return _grid.RowTemplate.Height
            End Get
            Set(ByVal value As Integer)
                value = Math.Max(value, _grid.Font.Height + 6)
                _grid.RowTemplate.Height = value
                For Each r As DataGridViewRow In _grid.GridRows
                    r.Height = value
                Next
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                If index < 0 OrElse index >= Count Then Throw New IndexOutOfRangeException("Row index " & index & " is out of range.")
                If index < Fixed Then Return _header
                Dim gr As DataGridViewRow = _grid.GridRows(index - Fixed)
                If TypeOf gr.Tag IsNot Row Then gr.Tag = New Row(_grid, gr)
                Return DirectCast(gr.Tag, Row)
            End Get
        End Property

        Public Function Add() As Row
            Return Item(_grid.GridRows.Add() + Fixed)
        End Function

        Public Iterator Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            For i As Integer = 0 To Count - 1
                Yield Item(i)
            Next
        End Function
    End Class

    Public Class Row
        Private ReadOnly _grid As C1FlexGrid
        Private ReadOnly _gridRow As DataGridViewRow ' Nothing for the fixed header row
        Private ReadOnly _node As New Node()
        Private _selected As Boolean

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal gridRow As DataGridViewRow)
            _grid = grid
            _gridRow = gridRow
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return If(_gridRow Is Nothing, 0, _gridRow.Index + _grid.Rows.Fixed)
            End Get
        End Property

        Public Property Height As Integer
            Get
                Return If(_gridRow Is Nothing, _grid.ColumnHeadersHeight, _gridRow.Height)
            End Get
            Set(ByVal value As Integer)
                If _gridRow Is Nothing Then _grid.ColumnHeadersHeight = Math.Max(4, value) Else _gridRow.Height = Math.Max(2, value)
            End Set
        End Property

        ' Cell values; on the header row they are the column captions, and column -1 is the row header.
        Default Public Property Item(ByVal col As Integer) As Object
            Get
                If _gridRow Is Nothing Then
                    If col < 0 Then Return _grid.TopLeftHeaderCell.Value
                    Return _grid.Columns(col).HeaderText
                End If
                If col < 0 Then Return _gridRow.HeaderCell.Value
                Return _gridRow.Cells(col).Value
            End Get
            Set(ByVal value As Object)
                If _gridRow Is Nothing Then
                    If col < 0 Then _grid.TopLeftHeaderCell.Value = value Else _grid.Columns(col).HeaderText = Convert.ToString(value)
                ElseIf col < 0 Then
                    _gridRow.HeaderCell.Value = value
                    _grid.RowHeadersVisible = True
                Else
                    Dim drv As DataRowView = TryCast(_gridRow.DataBoundItem, DataRowView)
                    Dim field As String = _grid.Columns(col).DataPropertyName
                    If drv IsNot Nothing AndAlso Not String.IsNullOrEmpty(field) Then
                        drv.Row(field) = If(value, DBNull.Value)
                    Else
                        _gridRow.Cells(col).Value = value
                    End If
                End If
            End Set
        End Property

        ' A flag of its own (not the cell selection), drawn in the highlight colours.
        Public Property IsSelected As Boolean
            Get
                Return _selected
            End Get
            Set(ByVal value As Boolean)
                If _gridRow Is Nothing Then Return
                _selected = value
                _gridRow.DefaultCellStyle.BackColor = If(value, SystemColors.Highlight, Color.Empty)
                _gridRow.DefaultCellStyle.ForeColor = If(value, SystemColors.HighlightText, Color.Empty)
            End Set
        End Property

        Public Property IsNode As Boolean

        Public ReadOnly Property Node As Node
            Get
                Return _node
            End Get
        End Property
    End Class

    ' The outline node of a row: its level in the outline tree (0 for rows outside an outline).
    Public Class Node
        Public Property Level As Integer
    End Class

    Public Class ColumnCollection
        Private ReadOnly _grid As C1FlexGrid
        Private _fixed As Integer = 1
        Private _frozen As Integer
        Friend DefaultWidth As Integer = 100

        Friend Sub New(ByVal grid As C1FlexGrid)
            _grid = grid
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Dim gc As DataGridViewColumn = _grid.Columns(index)
                If TypeOf gc.Tag IsNot Column Then gc.Tag = New Column(gc)
                Return DirectCast(gc.Tag, Column)
            End Get
        End Property

        Public Property Count As Integer
            Get
                Return _grid.Columns.Count
            End Get
            Set(ByVal value As Integer)
                While _grid.Columns.Count > Math.Max(0, value)
                    _grid.Columns.RemoveAt(_grid.Columns.Count - 1)
                End While
                While _grid.Columns.Count < value
                    Dim c As New DataGridViewTextBoxColumn()
                    c.Width = DefaultWidth
                    c.ValueType = GetType(Object)
                    _grid.Columns.Add(c)
                End While
                ApplyLayout()
            End Set
        End Property

        Public Property Fixed As Integer
            Get
                Return _fixed
            End Get
            Set(ByVal value As Integer)
                _fixed = Math.Max(0, value)
                ApplyLayout()
            End Set
        End Property

        ' Scrollable columns kept frozen to the right of the fixed ones.
        Public Property Frozen As Integer
            Get
                Return _frozen
            End Get
            Set(ByVal value As Integer)
                _frozen = Math.Max(0, value)
                ApplyLayout()
            End Set
        End Property

        Friend Sub ApplyLayout()
            Dim cols As DataGridViewColumnCollection = _grid.Columns
            For i As Integer = cols.Count - 1 To 0 Step -1
                cols(i).Frozen = i < _fixed + _frozen
            Next
            For i As Integer = 0 To cols.Count - 1
                Dim isFixed As Boolean = i < _fixed
                cols(i).ReadOnly = isFixed
                cols(i).DefaultCellStyle.BackColor = If(isFixed, SystemColors.Control, Color.Empty)
                If isFixed Then cols(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End Sub
    End Class

    Public Class Column
        Friend _gridColumn As DataGridViewColumn
        Private _align As TextAlignEnum = TextAlignEnum.GeneralCenter

        Friend Sub New(ByVal gridColumn As DataGridViewColumn)
            _gridColumn = gridColumn
        End Sub

        Public Property UserData As Object

        ' Whether equal cells of this column merge (see C1FlexGrid.AllowMerging).
        Public Property AllowMerging As Boolean

        ' Left/Center/Right/General by Top/Center/Bottom; General puts numbers right and the rest left.
        Public Property TextAlign As TextAlignEnum
            Get
                Return _align
            End Get
            Set(ByVal value As TextAlignEnum)
                _align = value
                Dim h As Integer = CInt(value) \ 3, v As Integer = CInt(value) Mod 3
                If h = 3 Then h = If(IsNumeric(_gridColumn.ValueType), 2, 0)
                _gridColumn.DefaultCellStyle.Alignment = CType(1 << (h + 4 * v), DataGridViewContentAlignment)
            End Set
        End Property

        Private Shared Function IsNumeric(ByVal t As Type) As Boolean
            If t Is Nothing Then Return False
            Select Case Type.GetTypeCode(t)
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return True
            End Select
            Return False
        End Function
    End Class

End Namespace
