Option Compare Text
''' <summary>
''' The row height controls and buttons are declared in the designer partial class.
''' </summary>
Friend Class RowHeightForm
  Private jzgrid As C1.Win.C1FlexGrid.C1FlexGrid
  Private dt As Table

  ''' <summary>
  ''' The rows to set: the header row (the fixed row) and the data rows, both checked.
  ''' </summary>
  Friend Sub New(ByVal table As Table)
    InitializeComponent()
    dt = table
    jzgrid = table.Grid
    CheckedListBox1.Items.AddRange({"标题行", "数据行"})
    CheckedListBox1.SetItemChecked(0, True)
    CheckedListBox1.SetItemChecked(1, True)
    txtRowHeight.Text = jzgrid.Rows.DefaultSize.ToString()
  End Sub

  ''' <summary>
  ''' 确定: the checked rows take the height typed, or with 自动行高 the height their text needs
  ''' (数据行同高: every data row that of the highest). Only the header row changed is undone with
  ''' FixdedRowHeightUndo, else the table's layout is.
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
    Dim height As Integer
    If EnterRowHeight.Checked AndAlso (Not Integer.TryParse(txtRowHeight.Text, height) OrElse height <= 0) Then
      MessageBox.Show("行高必须是大于0的整数。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      txtRowHeight.Focus()
      Return
    End If
    Dim header As Boolean = CheckedListBox1.GetItemChecked(0), data As Boolean = CheckedListBox1.GetItemChecked(1)
    Dim grid As DataGridView = jzgrid
    Dim undo As New TableViewUndo(dt)
    Dim before As Integer = jzgrid.Rows(0).Height
    If header Then
      If AutoRowHeight.Checked Then grid.AutoResizeColumnHeadersHeight() Else jzgrid.Rows(0).Height = height
    End If
    If data Then
      If AutoRowHeight.Checked Then
        grid.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)
        If chkSameHeight.Checked AndAlso grid.Rows.Count > 0 Then jzgrid.Rows.DefaultSize = grid.Rows.Cast(Of DataGridViewRow)().Max(Function(r) r.Height)
      Else
        jzgrid.Rows.DefaultSize = height
      End If
    End If
    If data Then
      dt.AddUndo(undo)
    ElseIf header Then
      dt.AddUndo(New FixdedRowHeightUndo(dt, before, jzgrid.Rows(0).Height))
    End If
    DialogResult = DialogResult.OK
  End Sub
End Class
