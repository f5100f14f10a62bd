Option Compare Text
''' <summary>
''' The option check boxes, combo box and buttons are declared in the designer partial class.
''' </summary>
Friend Class GridOptionsForm
  Private dt As Table

  ''' <summary>
  ''' The name box lists the table's views kept with the project.
  ''' </summary>
  Friend Sub New(ByVal table As Table)
    InitializeComponent()
    dt = table
    ComboBox1.Items.AddRange(TableViewSettings.Names(dt, ExtendTablePropertyTypeEnum.TableView).ToArray())
  End Sub

  ''' <summary>
  ''' 确定: keeps the checked parts of the table's view under the name (in place of a view of that
  ''' name) with the project.
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
    Dim name As String = ComboBox1.Text.Trim()
    If name = "" OrElse name.Contains("|") Then
      MessageBox.Show("请输入视图名称(不能含有""|"")。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      ComboBox1.Focus()
      Return
    End If
    Dim v As TableViewSettings = TableViewSettings.Capture(dt)
    If Not chkSort.Checked Then v.Sort = Nothing
    If Not chkFilter.Checked Then v.Filter = Nothing
    If Not ChkColPosition.Checked Then v.ColumnString = Nothing
    If Not chkColWidth.Checked Then v.ColumnWidth = Nothing
    If Not ChkColVisible.Checked Then v.ColumnVisible = Nothing
    If Not chkRowHeight.Checked Then v.RowHeight = Nothing
    If Not ChkPrintInfo.Checked Then v.PrintInfo = Nothing
    v.AllowMerge = chkMerge.Checked
    v.Subtotal = chkSubtotal.Checked
    TableViewSettings.Save(dt, ExtendTablePropertyTypeEnum.TableView, name, v.ToText())
    DialogResult = DialogResult.OK
  End Sub
End Class
