' Imports users from a chosen table into the project's Users table. On load the source list gets
' the inner source and then each named connection, and selecting index 0 raises the handler that
' opens a connection and lists that source's tables. The OK handler reads the chosen table through
' that same shared connection, checks it has the required columns, optionally deletes all current
' users, then adds or updates users by name and saves.
Option Compare Text

Imports System.Data.Odbc


Public Class frmSetUserDataTable

	Private connection As OdbcConnection
	Private dataTable As DataTable

    Private Const InnerSource As String = "内部"

    ''' <summary>
    ''' The project's own database and its outer data sources.
    ''' </summary>
    Private Sub frmSetUserDataTable_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        cmbDataSource.Items.Add(InnerSource)
        For Each c As Connection In GlobalProperties.Connections
            cmbDataSource.Items.Add(c.Name)
        Next
        cmbDataSource.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The tables of the chosen source.
    ''' </summary>
    Private Sub cmbDataSource_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDataSource.SelectedIndexChanged
        ' The inner source uses the service's own connection; any other name is looked up among
        ' the connections, compared without case under Option Compare Text, and First throws if
        ' none matches.
        connection = If(cmbDataSource.Text = InnerSource, service.NewConnection(), New OdbcConnection(OdbcText(GlobalProperties.Connections.First(Function(c) c.Name = cmbDataSource.Text).ConnectionString)))
        Dim names As New System.Data.DataTable
        ' SQLite's internal tables, tables starting with Sys and Users itself, the import's
        ' target, are left out of the list.
        Evvivia.DataTable.FillTable(New OdbcCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite_%' AND name NOT LIKE 'Sys%' AND name <> 'Users' ORDER BY name", connection), names)
        cmbDataTable.Items.Clear()
        cmbDataTable.Items.AddRange(names.Rows.Cast(Of System.Data.DataRow)().Select(Function(r) r(0)).ToArray())
    End Sub

    ''' <summary>
    ''' The users of the chosen table (its columns 用户名 and 密码, and 用户组名 and 用户类型 where it
    ''' has them) become users of the project, in place of those there when asked; a user of the
    ''' same name is taken over.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' With no table chosen nothing happens and the dialog stays open.
        If cmbDataTable.Text = "" Then Return
        dataTable = New DataTable With {.BaseTable = New System.Data.DataTable(cmbDataTable.Text)}
        Evvivia.DataTable.FillTable(New OdbcCommand("SELECT * FROM [" & cmbDataTable.Text & "]", connection), dataTable.BaseTable)
        Dim source As System.Data.DataTable = dataTable.BaseTable
        If Not source.Columns.Contains("用户名") OrElse Not source.Columns.Contains("密码") Then
            MessageBox.Show("用户表必须有""用户名""和""密码""列。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim users As DataTable = GlobalProperties.DataTables("Users")
        ' A function rather than a list, so each call sees rows added or deleted since; deleted
        ' rows are skipped because they stay in Rows until saved.
        Dim current = Function() users.BaseTable.Rows.Cast(Of System.Data.DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted)
        If CheckBox1.Checked Then
            ' ToList copies the rows before deleting, so the live query is not enumerated while it
            ' changes.
            For Each r As System.Data.DataRow In current().ToList()
                r.Delete()
            Next
        End If
        For Each r As System.Data.DataRow In source.Rows
            ' Names match without case, and a name repeated in the source overwrites the values of
            ' its earlier row.
            Dim user As System.Data.DataRow = current().FirstOrDefault(Function(u) u("用户名").ToString() = r("用户名").ToString())
            If user Is Nothing Then
                user = users.BaseTable.NewRow()
                user("用户名") = r("用户名")
                ' Counted before the Add, so with three current users the new one gets 4.
                user("排序列") = current().Count() + 1
                users.BaseTable.Rows.Add(user)
            End If
            user("密码") = r("密码")
            If source.Columns.Contains("用户组名") Then user("用户组名") = r("用户组名")
            If source.Columns.Contains("用户类型") Then user("用户类型") = r("用户类型")
        Next
        ' Deletions, additions and updates are saved together, and the dialog closes with OK only
        ' after the save.
        users.Save()
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
