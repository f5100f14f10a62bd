''' <summary>
''' Relations dialog: lists relations beside add, edit, delete, rename and close buttons.
''' </summary>
Friend Class RelationsForm

    ''' <summary>
    ''' The rows of SysRelation; Changed once one is written, so the window follows on closing.
    ''' </summary>
    Private relations As System.Data.DataTable
    Friend Changed As Boolean

    Private Sub RelationsForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ListRelations()
    End Sub

    ''' <summary>
    ''' Each call builds a fresh table and refills the list in the same row order, so list index i
    ''' always names relations.Rows(i). Selected depends on that match, which is why every write
    ''' ends by calling this again.
    ''' </summary>
    Private Sub ListRelations()
        relations = New System.Data.DataTable
        DataTable.FillTable(Syscmd.Table.Command("SELECT * FROM [" & RelationTableName & "] ORDER BY Name"), relations)
        lstRelations.Items.Clear()
        lstRelations.Items.AddRange(relations.Rows.Cast(Of System.Data.DataRow)().Select(Function(r) r("Name").ToString()).ToArray())
        ' Selects the first relation when there is one; an empty list leaves SelectedIndex at -1.
        If lstRelations.Items.Count > 0 Then lstRelations.SelectedIndex = 0
    End Sub

    Private Function Selected() As System.Data.DataRow
        ' Gives Nothing when no item is selected, so callers must check before reading the row.
        Return If(lstRelations.SelectedIndex < 0, Nothing, relations.Rows(lstRelations.SelectedIndex))
    End Function

    ''' <summary>
    ''' A Nothing row opens the relation dialog with no row, which is how Add reuses this path.
    ''' </summary>
    Private Sub Edit(ByVal row As System.Data.DataRow)
        Using f As New TableRelationForm(row)
            ' Cancelling or closing the dialog any other way leaves Changed and the list
            ' untouched.
            If f.ShowDialog(Me) <> DialogResult.OK Then Return
        End Using
        Changed = True
        ListRelations()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Edit(Nothing)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        If Selected() IsNot Nothing Then Edit(Selected())
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Dim r As System.Data.DataRow = Selected()
        If r Is Nothing OrElse MessageBox.Show("确定要删除关系""" & r("Name").ToString() & """吗？", Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
        ' Deletes by name rather than by list position, so every row with that name is removed.
        Syscmd.Table.RunCommands(Syscmd.Table.Command("DELETE FROM [" & RelationTableName & "] WHERE Name = ?", r("Name").ToString()))
        Changed = True
        ListRelations()
    End Sub

    ''' <summary>
    ''' A new name, not empty and not taken by another relation.
    ''' </summary>
    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRename.Click
        Dim r As System.Data.DataRow = Selected()
        If r Is Nothing Then Return
        ' A cancelled InputBox returns an empty string, so after Trim it ends at the check below
        ' like a blank entry.
        Dim name As String = InputBox("新的关系名：", Text, r("Name").ToString()).Trim()
        If name = "" OrElse name = r("Name").ToString() Then Return
        ' The check ignores case and includes the relation's own entry, so renaming "Orders" to
        ' "orders" passes the line above but is refused here.
        If lstRelations.Items.Cast(Of String)().Contains(name, StringComparer.OrdinalIgnoreCase) Then
            MessageBox.Show("关系名""" & name & """已被使用。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Syscmd.Table.RunCommands(Syscmd.Table.Command("UPDATE [" & RelationTableName & "] SET Name = ? WHERE Name = ?", name, r("Name").ToString()))
        Changed = True
        ListRelations()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
