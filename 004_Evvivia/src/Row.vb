Option Compare Text
Imports C1.Win.C1FlexGrid
''' <summary>
''' 表示数据表格中的行。
''' </summary>
Partial Public Class Row
    ''' <summary>
    ''' A Row wraps either a DataRow or a DataRowView; when both are present, BaseDataRow prefers
    ''' the DataRow.
    ''' </summary>
    Private _table As Table
    Private _dataRowView As System.Data.DataRowView
    Private _dataRow As System.Data.DataRow
    ''' <summary>
    ''' 缓存获取行位置时的行号
    ''' </summary>
    Private _index As Integer

    ''' <summary>
    ''' The row at the grid position; its data row is the one the grid shows there (none for a
    ''' group row).
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal position As Integer)
        _table = table
        _index = position
        If table.State <> TableState.Design Then _dataRowView = table.Grid.RowView(position)
    End Sub
    ''' <summary>
    ''' 获取此行所在的数据表格。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Table() As Table
        Get
            Return Me._table
        End Get
        Private Set(ByVal value As Table)
            Me._table = value
        End Set
    End Property
    ''' <summary>
    ''' 获取此行对应的数据行。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DataRow() As DataRow
        Get
            ' Design-state tables and group rows have no data row, so both properties return
            ' Nothing for them.
            If Me._table.State = TableState.Design OrElse Me.IsGroup Then
                Return Nothing
            End If
            ' A new DataRow wrapper is created on every call.
            Return New DataRow(Me.BaseDataRow)
        End Get
    End Property
    ''' <summary>
    ''' 获取此行对应的基础数据行。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property BaseDataRow() As System.Data.DataRow
        Get
            If Me._table.State = TableState.Design OrElse Me.IsGroup Then
                Return Nothing
            End If
            If Me._dataRow IsNot Nothing Then Return _dataRow
            Return Me._dataRowView.Row
        End Get
    End Property

    ''' <summary>
    ''' 获取或设置指定列的单元格值。
    ''' <para>如果列为真值选择列，则按此列的自定义值的类型进行转换。</para>
    ''' </summary>
    ''' <param name="key">列的名称。</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal key As String) As Object
        Get
            Return Me.GetValue(Me._table.Cols(key))
        End Get
        Set(ByVal Value As Object)
            ' Writes to button columns and writes in design state are ignored silently. The column
            ' lookup comes first, so an unknown name still throws ArgumentException.
            If TypeOf Me._table.Cols(key) Is ButtonCol Then
                Exit Property
            End If
            If Me._table.State = TableState.Design Then
                Exit Property
            End If
            Me.SetData(Me._table.Cols(key), Value)
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置指定列的单元格值。
    ''' <para>如果列为真值选择列，则按此列的自定义值的类型进行转换。</para>
    ''' </summary>
    ''' <param name="col">列。</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal col As Col) As Object
        Get
            Return Me.GetValue(col)
        End Get
        Set(ByVal Value As Object)
            If TypeOf col Is ButtonCol Then
                Exit Property
            End If
            If Me._table.State = TableState.Design Then
                Exit Property
            End If
            Me.SetData(col, Value)
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置指定索引列的单元格值。
    ''' <para>如果列为真值选择列，则按此列的自定义值的类型进行转换。</para>
    ''' </summary>
    ''' <param name="index">要获取或设置的单元格所在列的索引。</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As Object
        Get
            Return Me.GetValue(Me._table.Cols(index))
        End Get
        Set(ByVal Value As Object)
            If TypeOf Me._table.Cols(index) Is ButtonCol Then
                Exit Property
            End If
            If Me._table.State = TableState.Design Then
                Exit Property
            End If
            Me.SetData(Me._table.Cols(index), Value)
        End Set
    End Property
    ''' <summary>
    ''' 获取此行是否是分组行。
    ''' <para>分组行是指按某一列自动分组时生成的，而不是由添加命令所能增加的行</para>
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsGroup() As Boolean
        Get
            ' Checks grid column 1 at this row's position.
            Return Me._table.Grid.GetCellRange(Me.GetPosition, 1).IsGroupRow
        End Get
    End Property
    ''' <summary>
    ''' 获取此行的层级。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Level() As Integer
        Get
            Return Me._table.Grid.Rows(Me.GetPosition).Node.Level
        End Get
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示此行是否处于锁定状态，如果此行已锁定，则会显示一个锁定图标。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Locked() As Boolean
        Get
            ' The locked state is stored as the grid row's IsSelected flag.
            Return Me._table.Grid.Rows(Me.GetPosition).IsSelected
        End Get
        Set(ByVal value As Boolean)
            Dim e As New DataRowEventArgs(Me._table.DataTable, Me.DataRow)
            ProjectLoader.RaiseTableEvent(Me._table, "DataRowLockedChanging", e)
            If e.Canceled Then Return
            Me._table.Grid.Rows(Me.GetPosition).IsSelected = value
            ProjectLoader.RaiseTableEvent(Me._table, "DataRowLockedChanged", New DataRowEventArgs(Me._table.DataTable, Me.DataRow))
            ' When a row is locked and _acs is Nothing, the grid scrolls the current cell's row
            ' into view.
            If value AndAlso Me._table.Grid._acs Is Nothing Then
                Me._table.Grid.MakeVisiblePosition(Me._table.Grid.CurrentCell.Row, False)
            End If
        End Set
    End Property
    ''' <summary>
    ''' 获取此行的索引。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Index() As Integer
        Get
            ' This is one more than the grid position. For example, a row at grid position 3
            ' reports Index 4.
            Return Me._index + 1
        End Get
    End Property
#Region "复选设置"
    ''' <summary>
    ''' 获取此行是否被复选
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Checked() As Boolean
        Get
            Return Me._table.Grid.GetRowChecked(Me.GetPosition)
        End Get
        Set(ByVal value As Boolean)
            Dim e As New RowColEventArgs(Me._table, Me, Nothing)
            ProjectLoader.RaiseTableEvent(Me._table, "BeforeCheckRow", e)
            If e.Cancel Then Return
            Me._table.Grid.SetRowChecked(Me.GetPosition, value)
            ProjectLoader.RaiseTableEvent(Me._table, "AfterCheckRow", New RowColEventArgs(Me._table, Me, Nothing))
        End Set
    End Property
#End Region
    ''' <summary>
    ''' The value of the column's data column in this row (Nothing for a null value); a row with
    ''' no data row, such as a group row, gives the value shown in the grid cell.
    ''' </summary>
    Private Function GetValue(ByVal col As Col) As Object
        Dim dr As System.Data.DataRow = Me.BaseDataRow
        If dr Is Nothing Then Return Me._table.Grid.Rows(Me.GetPosition)(col.Index + 1)
        Dim value As Object = dr(col.DataCol.BaseColumn)
        Return If(IsDBNull(value), Nothing, value)
    End Function

    ''' <summary>
    ''' Writes the value (Nothing as a null value) to the column's data column in this row, or to
    ''' the grid cell when the row has no data row.
    ''' </summary>
    Private Sub SetData(ByVal col As Col, ByVal value As Object)
        Dim dr As System.Data.DataRow = Me.BaseDataRow
        If dr Is Nothing Then
            Me._table.Grid.Rows(Me.GetPosition)(col.Index + 1) = value
        Else
            dr(col.DataCol.BaseColumn) = If(value, DBNull.Value)
        End If
    End Sub
    ''' <summary>
    ''' Whether the cell of the named column is empty (a null value).
    ''' </summary>
    Public Function IsNull(ByVal key As String) As Boolean
        Return Me.GetValue(Me._table.Cols(key)) Is Nothing
    End Function

    ''' <summary>
    ''' Writes this row's changes to the database.
    ''' </summary>
    Public Sub Save()
        Me._table.DataTable.SaveRows({Me.BaseDataRow})
    End Sub

    ''' <summary>
    ''' Marks this row deleted (a new row is removed at once); saving removes it from the database.
    ''' </summary>
    Public Sub Delete()
        Me._table.DeleteRow(Me.BaseDataRow)
    End Sub

    ''' <summary>
    ''' Drops this row's unsaved changes (a new row is removed).
    ''' </summary>
    Public Sub Reject()
        Me.BaseDataRow.RejectChanges()
    End Sub

#Region "定位"
    ''' <summary>
    ''' 获取此行的位置
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property GetPosition() As Integer
        Get
            ' Returns the position cached when the row was created; it is not recomputed from the
            ' grid.
            Return Me._index
        End Get
    End Property
#End Region
End Class
