Partial Friend Class frmSetSubtotalMode

    ''' <summary>
    ''' A per-form field, so each open instance keeps its own table.
    ''' </summary>
    Private currentTable As Table
    Private currentIndex As Integer

    ''' <summary>
    ''' The aggregates offered, in the order of AggregateEnum from Sum on.
    ''' </summary>
    Private Shared ReadOnly Aggregates As String() = {"求和", "计数", "平均值", "最大值", "最小值"}

    ''' <summary>
    ''' A row for each of the table's subtotal groups: group column ("*" for all rows), the columns
    ''' totalled (separated by commas), the aggregate and the caption.
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        currentTable = table
        Dim g As DataGridView = SubtotalGrid
        g.Columns.Clear()
        Dim groupOn As New DataGridViewComboBoxColumn With {.Name = "GroupOn", .HeaderText = "分组列", .Width = 120}
        groupOn.Items.Add("*")
        groupOn.Items.AddRange(table.Cols.Select(Function(c) CObj(c.Name)).ToArray())
        Dim aggregate As New DataGridViewComboBoxColumn With {.Name = "Aggregate", .HeaderText = "统计方式", .Width = 80}
        aggregate.Items.AddRange(Aggregates)
        g.Columns.AddRange({groupOn, New DataGridViewTextBoxColumn With {.Name = "TotalOn", .HeaderText = "统计列(逗号分隔)", .Width = 150}, aggregate,
                            New DataGridViewTextBoxColumn With {.Name = "Caption", .HeaderText = "标题", .Width = 80}})
        SubtotalGrid.Cols.Fixed = 0
        ShowGroups(table.SubtotalGroups)
        GroupAbove.Checked = table.GroupAboveData
        TreeVisible.Checked = table.TreeVisible
    End Sub

    Private Sub ShowGroups(ByVal groups As List(Of SubtotalGroup))
        Dim g As DataGridView = SubtotalGrid
        g.Rows.Clear()
        For Each s As SubtotalGroup In groups
            g.Rows.Add(s.GroupOn, s.TotalOn, Aggregates(Math.Max(0, CInt(s.Aggregate) - 1)), s.Caption)
        Next
    End Sub

    ''' <summary>
    ''' The groups of the rows that name a group column; Nothing (after telling the user) when a
    ''' row names a column the table does not have.
    ''' </summary>
    Private Function ReadGroups() As List(Of SubtotalGroup)
        Dim g As DataGridView = SubtotalGrid
        g.EndEdit()
        Dim groups As New List(Of SubtotalGroup)
        For Each r As DataGridViewRow In g.Rows
            Dim groupOn As String = Convert.ToString(r.Cells(0).Value)
            If groupOn = "" Then Continue For
            Dim totalOn As String = Convert.ToString(r.Cells(1).Value)
            Dim unknown As String = totalOn.Split(","c).Select(Function(n) n.Trim()).FirstOrDefault(Function(n) n <> "" AndAlso Not currentTable.Cols.Contains(n))
            If unknown IsNot Nothing Then
                MessageBox.Show("表中没有列""" & unknown & """。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return Nothing
            End If
            groups.Add(New SubtotalGroup With {.GroupOn = groupOn, .TotalOn = totalOn, .Caption = Convert.ToString(r.Cells(3).Value),
                                               .Aggregate = CType(Array.IndexOf(Aggregates, Convert.ToString(r.Cells(2).Value)) + 1, AggregateEnum)})
        Next
        Return groups
    End Function

    ''' <summary>
    ''' Shows the subtotal rows of the groups on the table (one step on the undo list); False when
    ''' the groups could not be read.
    ''' </summary>
    Private Function ApplyGroups() As Boolean
        Dim groups As List(Of SubtotalGroup) = ReadGroups()
        If groups Is Nothing Then Return False
        Dim undo As New TableViewUndo(currentTable)
        currentTable.SubtotalGroups.Clear()
        currentTable.SubtotalGroups.AddRange(groups)
        currentTable.GroupAboveData = GroupAbove.Checked
        currentTable.TreeVisible = TreeVisible.Checked
        currentTable.SpillNode = chkSpill.Checked
        currentTable.Subtotal(True)
        currentTable.ApplyMerge()
        currentTable.AddUndo(undo)
        Return True
    End Function

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApply.Click
        ApplyGroups()
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        If ApplyGroups() Then DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' 增加: a new group row after the current one; 删除 removes it; 上移/下移 move it; 清除 removes all.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        Dim g As DataGridView = SubtotalGrid
        currentIndex = If(g.CurrentCell Is Nothing, g.Rows.Count, g.CurrentCell.RowIndex + 1)
        g.Rows.Insert(currentIndex, "*", "", Aggregates(0), "合计")
        g.CurrentCell = g.Rows(currentIndex).Cells(0)
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
        Dim g As DataGridView = SubtotalGrid
        If g.CurrentCell Is Nothing Then Return
        currentIndex = g.CurrentCell.RowIndex
        g.Rows.RemoveAt(currentIndex)
    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button6.Click
        MoveGroup(-1)
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button7.Click
        MoveGroup(1)
    End Sub

    Private Sub MoveGroup(ByVal offset As Integer)
        Dim g As DataGridView = SubtotalGrid
        If g.CurrentCell Is Nothing Then Return
        currentIndex = g.CurrentCell.RowIndex
        Dim target As Integer = currentIndex + offset
        If target < 0 OrElse target >= g.Rows.Count Then Return
        Dim values As Object() = g.Rows(currentIndex).Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value).ToArray()
        g.Rows.RemoveAt(currentIndex)
        g.Rows.Insert(target, values)
        g.CurrentCell = g.Rows(target).Cells(0)
    End Sub

    Private Sub Button8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button8.Click
        SubtotalGrid.Rows.Count = SubtotalGrid.Rows.Fixed
    End Sub

    ''' <summary>
    ''' The groups and options as a view of only subtotals (TableViewSettings' text).
    ''' </summary>
    Private Function ModeText(ByVal groups As List(Of SubtotalGroup)) As String
        Return "Groups" & vbTab & TableViewSettings.GroupsText(groups) & vbLf & "GroupAboveData" & vbTab & GroupAbove.Checked.ToString() & vbLf & "TreeVisible" & vbTab & TreeVisible.Checked.ToString()
    End Function

    ''' <summary>
    ''' 保存模式: keeps the groups under a name with the project; 已存模式 shows a kept one here.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim groups As List(Of SubtotalGroup) = ReadGroups()
        If groups Is Nothing Then Return
        Dim name As String = InputBox("名称:", btnSave.Text).Trim()
        If name = "" OrElse name.Contains("|") Then Return
        TableViewSettings.Save(currentTable, ExtendTablePropertyTypeEnum.SubtotalMode, name, ModeText(groups))
    End Sub

    Private Sub btnList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnList.Click
        Using f As New ListManagerForm(currentTable, ExtendTablePropertyTypeEnum.SubtotalMode)
            If f.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim mode As TableViewSettings = TableViewSettings.FromText(TableViewSettings.Load(currentTable, ExtendTablePropertyTypeEnum.SubtotalMode, f.SelectedName))
            ShowGroups(mode.GroupList())
            GroupAbove.Checked = mode.GroupAboveData
            TreeVisible.Checked = mode.TreeVisible
        End Using
    End Sub

    ''' <summary>
    ''' 查看代码: the code that shows these subtotal rows.
    ''' </summary>
    Private Sub btnViewCode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnViewCode.Click
        Dim groups As List(Of SubtotalGroup) = ReadGroups()
        If groups Is Nothing Then Return
        Dim code As New List(Of String) From {"Dim t As Table = Tables(""" & currentTable._name & """)", "Dim g As SubtotalGroup", "t.SubtotalGroups.Clear()"}
        For Each s As SubtotalGroup In groups
            code.Add("g = New SubtotalGroup")
            code.Add("g.GroupOn = """ & s.GroupOn & """ : g.TotalOn = """ & s.TotalOn & """ : g.Aggregate = AggregateEnum." & s.Aggregate.ToString() & " : g.Caption = """ & s.Caption & """")
            code.Add("t.SubtotalGroups.Add(g)")
        Next
        code.Add("t.GroupAboveData = " & GroupAbove.Checked.ToString())
        code.Add("t.Subtotal(True)")
        MessageBox.Show(String.Join(vbCrLf, code), btnViewCode.Text)
    End Sub

End Class
