Partial Friend Class frmSetMergeMode

    Private currentTable As Table
    Private columnNames As List(Of String)
    Private currentColumn As String
    Private mergeMode As MergeModeEnum

    ''' <summary>
    ''' Lists the table's columns, its merge columns checked (none yet: its current column), and
    ''' its merge mode.
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        AddHandler cmdCancel.Click, AddressOf cmdCancel_Click
        currentTable = table
        mergeMode = table.MergeMode
        columnNames = New List(Of String)(table.MergeCols)
        If table.Grid.CurrentCell.Col >= table.Grid.Cols.Fixed Then currentColumn = table.Cols(table.Grid.CurrentCell.Col - 1).Name
        If columnNames.Count = 0 AndAlso currentColumn IsNot Nothing Then columnNames.Add(currentColumn)
        Dim g As DataGridView = C1FlexGrid1
        g.Columns.Clear()
        g.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "Merge", .HeaderText = "合并", .Width = 50})
        g.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Column", .HeaderText = "列", .Width = 150})
        C1FlexGrid1.Cols.Fixed = 0
        g.Columns(1).ReadOnly = True
        g.Rows.Clear()
        For Each c As Col In table.Cols
            g.Rows.Add(columnNames.Contains(c.Name), c.Name)
        Next
        Free.Checked = mergeMode = MergeModeEnum.All
        Standard.Checked = mergeMode = MergeModeEnum.Selected
        NotMerge.Checked = mergeMode = MergeModeEnum.None
    End Sub

    ''' <summary>
    ''' The mode and the columns checked.
    ''' </summary>
    Private Sub ReadChoice()
        Dim g As DataGridView = C1FlexGrid1
        g.EndEdit()
        mergeMode = If(Free.Checked, MergeModeEnum.All, If(Standard.Checked, MergeModeEnum.Selected, MergeModeEnum.None))
        columnNames = g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) CBool(If(r.Cells(0).Value, False))).Select(Function(r) CStr(r.Cells(1).Value)).ToList()
    End Sub

    ''' <summary>
    ''' 确定: the table merges the equal cells of the columns checked, its rows sorted on them so
    ''' that equal values meet (one step on the undo list).
    ''' </summary>
    Private Sub cmdAccept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAccept.Click
        ReadChoice()
        Dim undo As New TableViewUndo(currentTable)
        currentTable.MergeMode = mergeMode
        currentTable.MergeCols.Clear()
        currentTable.MergeCols.AddRange(columnNames)
        If mergeMode <> MergeModeEnum.None AndAlso columnNames.Count > 0 Then
            currentTable.MergeSort = String.Join(", ", columnNames.Select(Function(n) "[" & n & "]"))
            currentTable.View.Sort = currentTable.MergeSort
        End If
        currentTable.ApplyMerge()
        currentTable.AddUndo(undo)
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' 查看代码: the code that gives the table this merging.
    ''' </summary>
    Private Sub btnViewCode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnViewCode.Click
        ReadChoice()
        Dim code As New List(Of String) From {"Dim t As Table = Tables(""" & currentTable._name & """)", "t.MergeMode = MergeModeEnum." & mergeMode.ToString(), "t.MergeCols.Clear()"}
        code.AddRange(columnNames.Select(Function(n) "t.MergeCols.Add(""" & n & """)"))
        code.Add("t.ApplyMerge()")
        MessageBox.Show(String.Join(vbCrLf, code), btnViewCode.Text)
    End Sub

    ''' <summary>
    ''' Only closes the form; nothing is written back to currentTable.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Close()
    End Sub

End Class
