Namespace WinForm

    ''' <summary>
    ''' A grid in a form showing one record's columns (ControlTypeEnum.RecordGrid): a row for each
    ''' column of its table that is shown in the record grid (列属性 在记录窗口显示 not False; with
    ''' Columns, "a|b", those), its caption and the value of the table's current row, edited there.
    ''' </summary>
    Public Class RecordGrid
        Inherits Control

        Private ReadOnly _grid As New DataGridView With {.AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False,
                                                          .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, .BackgroundColor = SystemColors.Window}
        Private _table As Evvivia.Table
        Private _columns As String = ""
        Private _filling As Boolean

        Friend Sub New(ByVal name As String)
            _grid.Columns.Add("列", "列")
            _grid.Columns.Add("值", "值")
            _grid.Columns(0).ReadOnly = True
            _grid.Columns(0).DefaultCellStyle.BackColor = SystemColors.Control
            Attach(name, _grid)
            AddHandler _grid.CellValueChanged, AddressOf ValueChanged
        End Sub

        ''' <summary>
        ''' The name of the table whose current row is shown; once the record grid is closed
        ''' (disposed) it no longer follows the table.
        ''' </summary>
        Public Property TableName() As String
            Get
                Return If(_table Is Nothing, "", _table._name)
            End Get
            Set(ByVal value As String)
                _table = GlobalProperties.Tables(value)
                Dim grid As DataGridView = _table.Grid, view As DataView = _table.View
                Dim cellChanged As EventHandler = Sub() Fill(), listChanged As System.ComponentModel.ListChangedEventHandler = Sub() Fill()
                AddHandler grid.CurrentCellChanged, cellChanged
                AddHandler view.ListChanged, listChanged
                AddHandler _grid.Disposed, Sub()
                                               RemoveHandler grid.CurrentCellChanged, cellChanged
                                               RemoveHandler view.ListChanged, listChanged
                                           End Sub
                Fill()
            End Set
        End Property

        Public Property Columns() As String
            Get
                Return _columns
            End Get
            Set(ByVal value As String)
                _columns = If(value, "")
                Fill()
            End Set
        End Property

        ''' <summary>
        ''' Shows the columns with the current row's values; none without a current row. The values
        ''' are read-only where the table, the column or the row does not allow editing.
        ''' </summary>
        Friend Sub Fill()
            If _table Is Nothing OrElse _filling OrElse _grid.IsCurrentCellInEditMode Then Return
            _filling = True
            _grid.Rows.Clear()
            Dim r As Evvivia.Row = _table.Current
            Dim names As String() = _columns.Split("|"c).Select(Function(c) c.Trim()).Where(Function(c) c <> "").ToArray()
            If r IsNot Nothing AndAlso r.BaseDataRow IsNot Nothing Then
                For Each dc As System.Data.DataColumn In _table.DataTable.BaseTable.Columns
                    Dim s As ColumnProperties = TryCast(dc.ExtendedProperties("ColumnProperties"), ColumnProperties)
                    If dc.ColumnName = "_Identify" OrElse (names.Length > 0 AndAlso Not names.Contains(dc.ColumnName)) OrElse (s IsNot Nothing AndAlso s.ShowInRecordGrid = BooleanEnum.False) Then Continue For
                    ' The value as text: one not of the column's type is refused by ValueChanged, not by the grid.
                    Dim i As Integer = _grid.Rows.Add(If(s IsNot Nothing AndAlso s.ShortCaption <> "", s.ShortCaption, dc.Caption), Convert.ToString(r.BaseDataRow(dc)))
                    _grid.Rows(i).Tag = dc
                    _grid.Rows(i).ReadOnly = Not _table.AllowEdit OrElse r.Locked OrElse dc.ReadOnly OrElse dc.Expression <> "" OrElse (s IsNot Nothing AndAlso Not s.AllowEdit)
                Next
            End If
            _filling = False
        End Sub

        ''' <summary>
        ''' A value edited goes to the current row; one that is not of the column's type is refused
        ''' with a message and the row's value shown again.
        ''' </summary>
        Private Sub ValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            If _filling OrElse e.RowIndex < 0 OrElse e.ColumnIndex <> 1 Then Return
            Dim dc As System.Data.DataColumn = DirectCast(_grid.Rows(e.RowIndex).Tag, System.Data.DataColumn)
            Dim r As Evvivia.Row = _table.Current
            Dim v As Object = _grid.Rows(e.RowIndex).Cells(1).Value
            _filling = True
            Try
                r.BaseDataRow(dc) = If(v Is Nothing OrElse Convert.ToString(v) = "", DBNull.Value, Convert.ChangeType(v, dc.DataType))
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is ArgumentException
                MessageBox.Show("""" & Convert.ToString(v) & """不是""" & dc.Caption & """列的值。", "记录窗口", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                _grid.BeginInvoke(New Action(AddressOf Fill))
            Finally
                _filling = False
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' A chart in a form; ChartBuilder builds on it.
    ''' </summary>
    Public Class Chart
        Inherits Control

        Friend Sub New(ByVal name As String)
            Attach(name, New C1.Win.C1Chart.C1Chart())
        End Sub

        Public Sub New()
            Me.New("Chart")
        End Sub
    End Class

    ''' <summary>
    ''' The barcode control as the root BarCodeBuilder builds on it.
    ''' </summary>
    Public Class BarCodeBuilder
        Inherits BarCode

        Public Sub New()
        End Sub

        Friend Sub New(ByVal engine As BarcodeEngine)
            MyBase.New(engine)
        End Sub
    End Class

    ''' <summary>
    ''' The controls of a form, found by name (case-insensitive), in the order they were added.
    ''' </summary>
    Public Class ControlCollection
        Implements IEnumerable(Of Control)

        Private ReadOnly _items As New Dictionary(Of String, Control)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' Typed Object, so callers reach the members of the control's own kind (Value, Checked,
        ''' TabPages ...) late-bound, or cast it to its kind.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return _items(name)
            End Get
        End Property

        Friend Sub Add(ByVal ctl As Control)
            _items(ctl.Name) = ctl
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of Control) Implements IEnumerable(Of Control).GetEnumerator
            Return _items.Values.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace
