' Declares the CheckedListDropDown class, with no members, importing C1Input.
Imports System.Data.Odbc

''' <summary>
''' The project's outside data sources (SysOuterSource: a name and an ODBC connection string): added,
''' changed (CreatorDialogForm), deleted and tested; written back to the project on closing.
''' </summary>
Friend Class DataSourceListForm

    Friend _hasChanges As Boolean

    Private ReadOnly sources As New System.Data.DataTable

    Private Sub DataSourceListForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        DataTable.FillTable(Syscmd.Table.Command("SELECT Name, Config FROM [" & OuterDataSourceTableName & "] ORDER BY Name"), sources)
        ListSources()
    End Sub

    Private Sub ListSources()
        DataSourceList.Items.Clear()
        ' DataTable.Select returns only current rows, so deleted sources drop out of the list, and
        ' the Name sort puts added rows in place.
        For Each r As System.Data.DataRow In sources.Select("", "Name")
            DataSourceList.Items.Add(r("Name").ToString())
        Next
        If DataSourceList.Items.Count > 0 Then DataSourceList.SelectedIndex = 0
    End Sub

    Private Function Selected() As System.Data.DataRow
        If DataSourceList.SelectedItem Is Nothing Then Return Nothing
        ' Rows still holds deleted rows, and reading a field of one throws, so the RowState test
        ' must come first. First returns the earliest row with the name.
        Return sources.Rows.Cast(Of System.Data.DataRow)().First(Function(r) r.RowState <> DataRowState.Deleted AndAlso r("Name").ToString() = DataSourceList.SelectedItem.ToString())
    End Function

    Private Sub Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Add.Click
        Dim row As System.Data.DataRow = sources.NewRow()
        ' A new source starts with an empty name and an SQLite driver template for its connection
        ' string.
        row("Name") = "" : row("Config") = "Driver=SQLite3;Database="
        ' The row joins the table only when confirmed, so cancelling leaves the table unchanged.
        If Not Edit(row) Then Return
        sources.Rows.Add(row)
        ListSources()
        ' List items are plain name strings, so selecting the name selects the new row.
        DataSourceList.SelectedItem = row("Name").ToString()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click, DataSourceList.DoubleClick
        Dim row As System.Data.DataRow = Selected()
        If row IsNot Nothing AndAlso Edit(row) Then ListSources()
    End Sub

    ''' <summary>
    ''' CreatorDialogForm over the row; True when confirmed (the row then holds the new values).
    ''' </summary>
    Private Function Edit(ByVal row As System.Data.DataRow) As Boolean
        ' The dialog gets the names of every other live row, excluding the row being edited.
        Dim others As List(Of String) = sources.Rows.Cast(Of System.Data.DataRow)().Where(Function(r) r IsNot row AndAlso r.RowState <> DataRowState.Deleted).Select(Function(r) r("Name").ToString()).ToList()
        Using f As New CreatorDialogForm(New DataRow(row), others)
            f.ShowDialog(Me)
            ' Both Add and Edit go through here, so both set the change flag.
            If f.Confirmed Then _hasChanges = True
            Return f.Confirmed
        End Using
    End Function

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Dim row As System.Data.DataRow = Selected()
        If row Is Nothing Then Return
        ' Delete marks the row as Deleted, or removes it outright if it was newly added, so both
        ' the list and the rewrite on close skip it.
        row.Delete()
        _hasChanges = True
        ListSources()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim row As System.Data.DataRow = Selected()
        If row IsNot Nothing Then CreatorForm.TestConnection(row("Config").ToString())
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' The changed list goes to SysOuterSource as a whole.
    ''' </summary>
    Private Sub DataSourceListForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        If Not _hasChanges Then Return
        ' Deleting every stored row first means the inserts rebuild the table exactly from the
        ' current rows.
        Dim commands As New List(Of OdbcCommand) From {Syscmd.Table.Command("DELETE FROM [" & OuterDataSourceTableName & "]")}
        For Each r As System.Data.DataRow In sources.Select()
            commands.Add(Syscmd.Table.Command("INSERT INTO [" & OuterDataSourceTableName & "] (Name, Config) VALUES (?, ?)", r("Name"), r("Config")))
        Next
        Syscmd.Table.RunCommands(commands.ToArray())
    End Sub

End Class
