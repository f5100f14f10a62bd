''' <summary>
''' Dialog linking parent and child table columns, with cascading update and delete options.
''' </summary>
Friend Class TableRelationForm
    Dim drData As System.Data.DataRow

    ''' <summary>
    ''' The parent and child column of the relation, a row of the grid.
    ''' </summary>
    Private ReadOnly columnPair As New System.Data.DataTable

    ''' <summary>
    ''' The dialog for a new relation (row Nothing) or for the relation of the SysRelation row.
    ''' </summary>
    Friend Sub New(ByVal row As System.Data.DataRow)
        InitializeComponent()
        drData = row
        cmbParentTable.Items.AddRange(ProjectGlobals.TableNames.ToArray())
        cmbChildTable.Items.AddRange(ProjectGlobals.TableNames.ToArray())
        cmRelationTable.Items.AddRange(ProjectGlobals.TableNames.ToArray())
        columnPair.Columns.Add("父表列")
        columnPair.Columns.Add("子表列")
        columnPair.Rows.Add()
        If row IsNot Nothing Then
            cmRelationTable.Text = row("Name").ToString()
            cmbParentTable.SelectedItem = row("ParentTable").ToString()
            cmbChildTable.SelectedItem = row("ChildTable").ToString()
            columnPair.Rows(0).ItemArray = {row("ParentColumn"), row("ChildColumn")}
            CascateUpdate.Checked = row("CascadeUpdate") IsNot DBNull.Value AndAlso CBool(row("CascadeUpdate"))
            CascateDelete.Checked = row("CascadeDelete") IsNot DBNull.Value AndAlso CBool(row("CascadeDelete"))
        End If
        grdCols.Cols.Fixed = 0
        grdCols.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        grdCols.DataSource = columnPair
    End Sub

    ''' <summary>
    ''' A new relation is named after its child table unless the user names it.
    ''' </summary>
    Private Sub cmbChildTable_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbChildTable.SelectedIndexChanged
        If cmRelationTable.Text = "" Then cmRelationTable.Text = CStr(cmbChildTable.SelectedItem)
    End Sub

    ''' <summary>
    ''' Accepts a relation with a name no other relation has, both tables, a column of each, and
    ''' (for a cascade) parent values that are unique; it is written to SysRelation.
    ''' </summary>
    Private Sub btnAccept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAccept.Click
        grdCols.EndEdit()
        columnPair.Rows(0).EndEdit()
        Dim name As String = cmRelationTable.Text.Trim()
        Dim parent As String = CStr(cmbParentTable.SelectedItem), child As String = CStr(cmbChildTable.SelectedItem)
        Dim parentColumn As String = columnPair.Rows(0)(0).ToString().Trim(), childColumn As String = columnPair.Rows(0)(1).ToString().Trim()
        Dim problem As String = Nothing
        Dim names As New System.Data.DataTable
        DataTable.FillTable(Syscmd.Table.Command("SELECT Name FROM [" & RelationTableName & "] WHERE Name = ?", name), names)
        If name = "" Then
            problem = "请输入关系名。"
        ElseIf names.Rows.Count > 0 AndAlso (drData Is Nothing OrElse Not name.Equals(drData("Name").ToString(), StringComparison.OrdinalIgnoreCase)) Then
            problem = "关系名""" & name & """已被使用。"
        ElseIf parent Is Nothing OrElse child Is Nothing Then
            problem = "请选择父表和子表。"
        ElseIf Not GlobalProperties.DataTables(parent).BaseTable.Columns.Contains(parentColumn) OrElse Not GlobalProperties.DataTables(child).BaseTable.Columns.Contains(childColumn) Then
            problem = "请输入父表和子表中的列。"
        ElseIf (CascateUpdate.Checked OrElse CascateDelete.Checked) AndAlso GlobalProperties.DataTables(parent).BaseTable.Rows.Cast(Of System.Data.DataRow)().GroupBy(Function(r) r(parentColumn)).Any(Function(g) g.Count() > 1) Then
            problem = "父表列""" & parentColumn & """有重复值，不能级联。"
        End If
        If problem IsNot Nothing Then
            MessageBox.Show(problem, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Syscmd.Table.RunCommands(Syscmd.Table.Command("DELETE FROM [" & RelationTableName & "] WHERE Name = ?", If(drData Is Nothing, name, drData("Name").ToString())),
                                 Syscmd.Table.Command("INSERT INTO [" & RelationTableName & "] (Name, ParentTable, ParentColumn, ChildTable, ChildColumn, CascadeUpdate, CascadeDelete) VALUES (?, ?, ?, ?, ?, ?, ?)",
                                                      name, parent, parentColumn, child, childColumn, If(CascateUpdate.Checked, 1, 0), If(CascateDelete.Checked, 1, 0)))
        DialogResult = DialogResult.OK
    End Sub
End Class
