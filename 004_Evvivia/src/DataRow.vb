Imports Evvivia.Data

''' <summary>
''' 数据行对象
''' </summary>
''' <remarks></remarks>
Partial Public Class DataRow

    Private _row As System.Data.DataRow

    Friend Sub New(ByVal row As System.Data.DataRow)
        _row = row
    End Sub

    Friend ReadOnly Property BaseDataRow() As System.Data.DataRow
        Get
            Return _row
        End Get
    End Property

    ''' <summary>
    ''' The value of the named column (Nothing for a null value); Nothing is written as a null value.
    ''' </summary>
    Default Public Property Item(ByVal name As String) As Object
        Get
            Dim value As Object = _row(name)
            Return If(IsDBNull(value), Nothing, value)
        End Get
        Set(ByVal value As Object)
            _row(name) = If(value, DBNull.Value)
        End Set
    End Property

    Public ReadOnly Property RowState() As DataRowState
        Get
            Return CType(_row.RowState, DataRowState)
        End Get
    End Property

    ''' <summary>
    ''' Marks the row deleted (a new row is removed at once); Save removes it from the database.
    ''' </summary>
    Public Sub Delete()
        _row.Delete()
    End Sub

    ''' <summary>
    ''' 刷新数据行
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Refresh()
        ' Refresh is Load called with True; check Load for what the flag changes.
        Load(True)
    End Sub

    ''' <summary>
    ''' 拒绝对行所做的所有更改
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Reject()
        ' Public entry point that only delegates to RejectChanges.
        RejectChanges()
    End Sub

    ''' <summary>
    ''' Reads this row from the database again, through its data table's select command, found by
    ''' the data table's key columns. Unsaved changes are overwritten only when overwrite is True; a
    ''' new row, or a row no longer in the database, stays as it is.
    ''' </summary>
    Friend Sub Load(ByVal overwrite As Boolean)
        If _row.RowState = System.Data.DataRowState.Added OrElse _row.RowState = System.Data.DataRowState.Detached Then Return
        If Not overwrite AndAlso _row.RowState <> System.Data.DataRowState.Unchanged Then Return
        Dim table As DataTable = GlobalProperties.DataTables(_row.Table.TableName)
        Dim keys As DataColumn() = table.KeyColumns()
        Dim fresh As System.Data.DataTable = _row.Table.Clone()
        Dim query As System.Data.Odbc.OdbcCommand = table._Adapter.SelectCommand
        Using command As New System.Data.Odbc.OdbcCommand("SELECT * FROM (" & query.CommandText & ") WHERE " & String.Join(" AND ", keys.Select(Function(c) "[" & c.ColumnName & "] = ?")), query.Connection)
            For Each c As DataColumn In keys
                command.Parameters.AddWithValue("k" & c.Ordinal, _row(c, DataRowVersion.Original))
            Next
            DataTable.FillTable(command, fresh)
        End Using
        If fresh.Rows.Count = 0 Then Return
        Dim source As System.Data.DataRow = fresh.Rows(0)
        If _row.RowState = System.Data.DataRowState.Deleted Then _row.RejectChanges()
        _row.ItemArray = source.ItemArray
        _row.AcceptChanges()
    End Sub

    Private Sub RejectChanges()
        _row.RejectChanges()
    End Sub

End Class
