Partial Friend Class frmFilterAdvanced

    Private currentTable As Table
    ''' <summary>
    ''' A DataView filters and sorts without changing the underlying table's rows.
    ''' </summary>
    Private tableView As DataView
    Private bindingManager As CurrencyManager
    Private conditionTable As DataTable

    ''' <summary>
    ''' The filters kept with 保存筛选, for each table by its name, while the program runs.
    ''' </summary>
    Private Shared ReadOnly keptFilters As New Dictionary(Of String, List(Of String))

    ''' <summary>
    ''' The conditions are the rows of a grid: the column (its name or caption), the operator
    ''' (=, <>, >, >=, <, <=, 包含) and the value; the list shows the filters kept for table t.
    ''' </summary>
    Friend Sub New(ByVal t As Table)
        InitializeComponent()
        currentTable = t
        tableView = New DataView(t.View.Table)
        conditionTable = New DataTable With {.BaseTable = New System.Data.DataTable("条件")}
        For Each name As String In {"列", "运算符", "值"}
            conditionTable.BaseTable.Columns.Add(name, GetType(String))
        Next
        conditionTable.BaseTable.Rows.Add()
        AddHandler conditionTable.BaseTable.ColumnChanged, Sub() KeepBlankRow()
        C1FlexGrid1.DataSource = conditionTable.BaseTable
        bindingManager = DirectCast(BindingContext(conditionTable.BaseTable), CurrencyManager)
        If Not keptFilters.ContainsKey(t._name) Then keptFilters(t._name) = New List(Of String)
        ListBox1.Items.AddRange(keptFilters(t._name).ToArray())
    End Sub

    ''' <summary>
    ''' A blank row stays last in the grid for the next condition.
    ''' </summary>
    Private Sub KeepBlankRow()
        Dim rows As System.Data.DataRowCollection = conditionTable.BaseTable.Rows
        If rows.Count = 0 OrElse rows(rows.Count - 1).ItemArray.Any(Function(v) Convert.ToString(v) <> "") Then rows.Add()
    End Sub

    ''' <summary>
    ''' The filter of the conditions (blank rows left out), each one's parts checked (a wrong one is reported, and
    ''' Nothing returned) and all of them joined by AND; the view tries it before it is used.
    ''' </summary>
    Private Function ConditionFilter() As String
        Dim parts As New List(Of String)
        For Each r As System.Data.DataRow In conditionTable.BaseTable.Rows
            Dim name As String = r("列").ToString().Trim(), op As String = r("运算符").ToString().Trim(), text As String = r("值").ToString().Trim()
            If name & op & text = "" Then Continue For
            Dim c As Col = currentTable.Cols.FirstOrDefault(Function(x) x.DataCol IsNot Nothing AndAlso (x.Name = name OrElse x.Caption = name))
            Dim value As Object = text, number As Double, day As Date
            If c IsNot Nothing AndAlso op <> "包含" Then
                If c.IsNumeric Then value = If(Double.TryParse(text, number), CObj(number), Nothing)
                If c.IsDate Then value = If(Date.TryParse(text, day), CObj(day), Nothing)
            End If
            Dim problem As String = If(c Is Nothing, "没有列""" & name & """。", If(Array.IndexOf({"=", "<>", ">", ">=", "<", "<=", "包含"}, op) < 0, "运算符""" & op & """不对。",
                                    If(text = "" OrElse value Is Nothing, "列""" & name & """的值""" & text & """不对。", Nothing)))
            If problem IsNot Nothing Then
                MessageBox.Show(problem, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return Nothing
            End If
            parts.Add("(" & If(op = "包含", "Convert(" & Syscmd.Filter.FieldName(c) & ", 'System.String') LIKE '*" & Syscmd.Filter.LikeText(text) & "*'",
                               Syscmd.Filter.FieldName(c) & " " & op & " " & Syscmd.Filter.Literal(value)) & ")")
        Next
        If parts.Count = 0 Then
            MessageBox.Show("请输入筛选条件。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If
        Try
            tableView.RowFilter = String.Join(" AND ", parts)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End Try
        Return tableView.RowFilter
    End Function

    ''' <summary>筛选: filters the table with the conditions.</summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim filter As String = ConditionFilter()
        If filter IsNot Nothing AndAlso Syscmd.Filter.ApplyFilter(currentTable, filter) Then DialogResult = DialogResult.OK
    End Sub

    ''' <summary>删除条件: the current condition.</summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If bindingManager.Position >= 0 Then bindingManager.RemoveAt(bindingManager.Position)
        KeepBlankRow()
    End Sub

    ''' <summary>清空条件: all of them.</summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        conditionTable.BaseTable.Rows.Clear()
        KeepBlankRow()
    End Sub

    ''' <summary>保存筛选: keeps the filter of the conditions in the list.</summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim filter As String = ConditionFilter()
        If filter Is Nothing OrElse ListBox1.Items.Contains(filter) Then Return
        keptFilters(currentTable._name).Add(filter)
        ListBox1.Items.Add(filter)
    End Sub

    ''' <summary>使用所选: filters the table with the kept filter chosen in the list.</summary>
    Private Sub btnList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnList.Click
        If ListBox1.SelectedItem Is Nothing Then
            MessageBox.Show("请在列表中选择保存的筛选。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        If Syscmd.Filter.ApplyFilter(currentTable, CStr(ListBox1.SelectedItem)) Then DialogResult = DialogResult.OK
    End Sub

End Class
