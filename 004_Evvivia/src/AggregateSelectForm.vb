Option Compare Text
Friend Class AggregateSelectForm
  ''' <summary>
  ''' Declared Friend so other code in this assembly can read the selected text directly.
  ''' </summary>
  Friend _selectedText As String
  Private m_aggregateType As AggregateEnum
  Private dt As Table

  ''' <summary>
  ''' The table's columns to total by the aggregate: for a sum or an average only those of numbers.
  ''' </summary>
  Friend Sub New(ByVal table As Table, ByVal aggregate As AggregateEnum)
    InitializeComponent()
    dt = table
    m_aggregateType = aggregate
    Dim numeric As Boolean = aggregate = AggregateEnum.Sum OrElse aggregate = AggregateEnum.Average
    Dim source As System.Data.DataTable = table.DataTable.BaseTable
    For Each c As Col In table.Cols
      Dim t As Type = source.Columns(c.Name).DataType
      If Not numeric OrElse Not c.Name.StartsWith("_") AndAlso {GetType(Double), GetType(Decimal), GetType(Single), GetType(Integer), GetType(Long), GetType(Short)}.Contains(t) Then CList.Items.Add(c.Name)
    Next
    Text = "选择统计列(" & frmGroupTableBuilder.Aggregates(aggregate - 1) & ")"
  End Sub

  ''' <summary>
  ''' 全选 and 全不选 check or clear all; 确定 gives the checked columns (separated by commas).
  ''' </summary>
  Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click, Button2.Click
    For i As Integer = 0 To CList.Items.Count - 1
      CList.SetItemChecked(i, sender Is Button1)
    Next
  End Sub

  Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
    If CList.CheckedItems.Count = 0 Then Return
    _selectedText = String.Join(",", CList.CheckedItems.Cast(Of String)())
    DialogResult = DialogResult.OK
  End Sub
End Class
