Option Compare Text

Imports System.Data.Odbc

''' <summary>
''' An inner query: the project's tables (or an outside source's) joined in grdTables (the first
''' row is the base table, each other row a table joined by its column to a column of a table
''' above, 内连接 or 左连接), the columns of grdColumns (none for every column, _Identify only
''' with chkSysColumns), condition, order, first N rows and DISTINCT. Settings are lines key=value.
''' </summary>
Partial Public Class frmJoinTableBuilder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by the data-source handler and used for every column lookup and for the preview, so it
    ''' always follows the current choice in cmbDataSource.
    ''' </summary>
    Private connection As OdbcConnection
    Private row As DataRow
    ''' <summary>
    ''' Held as a field, so the same drop-down form reference lasts across event handlers of one
    ''' builder.
    ''' </summary>
    Private dropDownForm As TreeDropDownForm2

    ''' <summary>
    ''' Kept as item 0 of cmbDataSource; index 0 selects the project's own connection from
    ''' NewConnection instead of a named outside connection.
    ''' </summary>
    Friend Const ProjectSource As String = "(本项目)"
    ''' <summary>
    ''' One row per table: the table, its join kind, its own join column, then the table above and
    ''' that table's column it joins to.
    ''' </summary>
    Friend ReadOnly Tables As New System.Data.DataTable
    ''' <summary>
    ''' Each row holds a picked column as 表.列 and an optional caption that becomes its alias.
    ''' </summary>
    Friend ReadOnly Columns As New System.Data.DataTable
    ''' <summary>The settings confirmed with 确定; Nothing when cancelled.</summary>
    Friend Settings As Dictionary(Of String, String)

    ''' <summary>
    ''' With settings Nothing the form starts empty; otherwise every key that Current writes must be
    ''' present, since the dictionary indexer throws on a missing key.
    ''' </summary>
    Friend Sub New(ByVal settings As Dictionary(Of String, String))
        InitializeComponent()
        ' The order matters: rows are restored from comma lists by position, and SelectText reads
        ' cells by index 0 to 4.
        For Each c As String In {"表", "连接", "列", "关联表", "关联列"}
            Tables.Columns.Add(c)
        Next
        Columns.Columns.Add("列") : Columns.Columns.Add("标题")
        grdTables.DataSource = Tables
        grdColumns.DataSource = Columns
        cmbDataSource.Items.Add(ProjectSource)
        For Each c As Connection In GlobalProperties.Connections
            cmbDataSource.Items.Add(c.Name)
        Next
        ' Moving from -1 to 0 raises SelectedIndexChanged, so connection is already set when no
        ' settings are given; the saved Source below may switch it again.
        cmbDataSource.SelectedIndex = 0
        If settings Is Nothing Then Return
        cmbDataSource.SelectedItem = settings("Source")
        ' Rows are separated by ';' and cells by ','; for example "订单,,,,;客户,左连接,客户ID,订单,客户ID"
        ' restores a base table and one left-joined table.
        For Each r As String In settings("Tables").Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
            Tables.Rows.Add(r.Split(","c))
        Next
        For Each r As String In settings("Columns").Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
            Columns.Rows.Add(r.Split(","c))
        Next
        txtFilter.Text = settings("Filter") : txtOrder.Text = settings("Order") : txtTop.Text = settings("Top")
        ' Booleans were saved with Boolean.ToString, and Option Compare Text makes this comparison
        ' case-insensitive.
        chkDistinct.Checked = settings("Distinct") = "True" : chkSysColumns.Checked = settings("SysColumns") = "True"
    End Sub

    ''' <summary>
    ''' Each grid keeps a blank row last to type a table or a column in.
    ''' </summary>
    Private Sub frmJoinTableBuilder_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' This runs after the constructor, so restored rows stay above the blank row added here.
        For Each t As System.Data.DataTable In {Tables, Columns}
            t.Rows.Add()
            ' When a value is typed into the trailing blank row, another blank row is appended
            ' below it.
            AddHandler t.ColumnChanged, Sub(s, c) If c.Row Is t.Rows(t.Rows.Count - 1) AndAlso Not Blank(c.Row) Then t.Rows.Add()
        Next
    End Sub

    Private Shared Function Blank(ByVal r As System.Data.DataRow) As Boolean
        ' DBNull converts to an empty string, so a freshly added row counts as blank.
        Return r.ItemArray.All(Function(v) v.ToString().Trim() = "")
    End Function

    Private Sub cmbDataSource_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDataSource.SelectedIndexChanged
        connection = If(cmbDataSource.SelectedIndex = 0, NewConnection(), Syscmd.Table.OuterConnection(CStr(cmbDataSource.SelectedItem)))
    End Sub

    Private Function Current() As Dictionary(Of String, String)
        ' Blank rows, including the trailing entry row, are left out, and cells are trimmed before
        ' they are joined.
        Dim text = Function(t As System.Data.DataTable) String.Join(";", t.Rows.Cast(Of System.Data.DataRow)().Where(Function(r) Not Blank(r)).Select(Function(r) String.Join(",", r.ItemArray.Select(Function(v) v.ToString().Trim()))))
        Dim s As New Dictionary(Of String, String) From {{"Source", CStr(cmbDataSource.SelectedItem)}, {"Tables", text(Tables)}, {"Columns", text(Columns)},
            {"Filter", txtFilter.Text.Trim()}, {"Order", txtOrder.Text.Trim()}, {"Top", txtTop.Text.Trim()}, {"Distinct", chkDistinct.Checked.ToString()}, {"SysColumns", chkSysColumns.Checked.ToString()}}
        ' SelectText throws on bad input, so Current throws too; both callers catch this and show
        ' the message.
        s("Sql") = SelectText(s)
        Return s
    End Function

    ''' <summary>
    ''' The SELECT of the settings; a column name two tables share is named 表.列 in the result.
    ''' </summary>
    Private Function SelectText(ByVal s As Dictionary(Of String, String)) As String
        Dim rows As List(Of String()) = Tables.Rows.Cast(Of System.Data.DataRow)().Where(Function(r) Not Blank(r)).Select(Function(r) r.ItemArray.Select(Function(v) v.ToString().Trim()).ToArray()).ToList()
        If rows.Count = 0 OrElse rows(0)(0) = "" Then Throw New ArgumentException("请在第一行输入基础表。")
        Dim picked As New List(Of String())
        ' Each picked entry is {table, column, caption}; a cell that doesn't split into exactly
        ' two parts, such as an empty one, is skipped.
        For Each r As System.Data.DataRow In Columns.Rows
            Dim parts As String() = r(0).ToString().Trim().Split("."c)
            If parts.Length = 2 Then picked.Add({parts(0), parts(1), r(1).ToString().Trim()})
        Next
        ' With no column picked, each table's columns are read by a LIMIT 0 query that returns the
        ' schema only; _Identify is dropped unless chkSysColumns is checked.
        If picked.Count = 0 Then
            For Each t As String() In rows
                Dim names As New System.Data.DataTable
                DataTable.FillTable(New OdbcCommand("SELECT * FROM [" & t(0) & "] LIMIT 0", connection), names)
                picked.AddRange(names.Columns.Cast(Of DataColumn)().Where(Function(c) chkSysColumns.Checked OrElse c.ColumnName <> "_Identify").Select(Function(c) {t(0), c.ColumnName, ""}))
            Next
        End If
        ' If 订单.ID and 客户.ID are both picked, ID is listed here, and they are aliased [订单.ID] and
        ' [客户.ID] unless they have a caption.
        Dim doubled As List(Of String) = picked.GroupBy(Function(c) c(1)).Where(Function(g) g.Count() > 1).Select(Function(g) g.Key).ToList()
        Dim sql As String = "SELECT " & If(s("Distinct") = "True", "DISTINCT ", "") &
            String.Join(", ", picked.Select(Function(c) "[" & c(0) & "].[" & c(1) & "] AS [" & If(c(2) <> "", c(2), If(doubled.Contains(c(1)), c(0) & "." & c(1), c(1))) & "]")) & " FROM [" & rows(0)(0) & "]"
        ' Any join kind other than 左连接, including an empty one, gives INNER JOIN; the row
        ' 客户,左连接,客户ID,订单,客户ID adds " LEFT JOIN [客户] ON [客户].[客户ID] = [订单].[客户ID]".
        For Each t As String() In rows.Skip(1)
            sql &= If(t(1) = "左连接", " LEFT JOIN [", " INNER JOIN [") & t(0) & "] ON [" & t(0) & "].[" & t(2) & "] = [" & t(3) & "].[" & t(4) & "]"
        Next
        If s("Filter") <> "" Then sql &= " WHERE " & s("Filter")
        If s("Order") <> "" Then sql &= " ORDER BY " & s("Order")
        ' "12" gives " LIMIT 12"; text that isn't a number makes CInt throw, which reaches the
        ' caller's message box.
        If s("Top") <> "" Then sql &= " LIMIT " & CInt(s("Top"))
        Return sql
    End Function

    ''' <summary>
    ''' A cell of the 列 column of grdColumns drops the tree of the tables above and their columns
    ''' (dropDownForm); a column clicked is written as 表.列.
    ''' </summary>
    Private Sub grdColumns_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles grdColumns.CellBeginEdit
        ' Only the 列 column uses the tree; 标题 is edited in place.
        If DirectCast(grdColumns, DataGridView).Columns(e.ColumnIndex).DataPropertyName <> "列" Then Return
        ' The grid's own editor is cancelled, and a drop-down control is placed over the cell in
        ' its place.
        e.Cancel = True
        dropDownForm = New TreeDropDownForm2
        For Each t As String In Tables.Rows.Cast(Of System.Data.DataRow)().Select(Function(r) r(0).ToString().Trim()).Where(Function(n) n <> "").Distinct()
            Dim node As TreeNode = dropDownForm.tre.Nodes.Add(t)
            Dim names As New System.Data.DataTable
            ' If a table name can't be queried, its node is left without children and the
            ' remaining tables still load.
            Try
                DataTable.FillTable(New OdbcCommand("SELECT * FROM [" & t & "] LIMIT 0", connection), names)
            Catch ex As Exception
            End Try
            For Each c As DataColumn In names.Columns
                ' Only column nodes get a Tag, so clicks on table nodes are ignored by the click
                ' handler.
                node.Nodes.Add(c.ColumnName).Tag = t & "." & c.ColumnName
            Next
        Next
        dropDownForm.tre.ExpandAll()
        Dim grid As DataGridView = grdColumns
        Dim editor As New C1.Win.C1Input.C1DropDownControl With {.DropDownForm = dropDownForm, .Bounds = grid.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False), .Value = grid(e.ColumnIndex, e.RowIndex).Value}
        ' The closures capture this local, so the Leave handler disposes this tree even if
        ' dropDownForm is replaced by a later edit.
        Dim tree As TreeDropDownForm2 = dropDownForm
        AddHandler tree.tre.NodeMouseClick, Sub(s As Object, n As TreeNodeMouseClickEventArgs)
                                                If n.Node.Tag Is Nothing Then Return
                                                ' If the edited grid row has no DataTable row yet, a
                                                ' new row is added to hold the choice.
                                                If e.RowIndex < Columns.Rows.Count Then Columns.Rows(e.RowIndex)(0) = n.Node.Tag Else Columns.Rows.Add(n.Node.Tag)
                                                editor.CloseDropDown()
                                            End Sub
        ' Removal is queued with BeginInvoke so the editor is not removed and disposed while its
        ' own Leave event is still running.
        AddHandler editor.Leave, Sub() BeginInvoke(Sub()
                                                       grid.Controls.Remove(editor)
                                                       editor.Dispose()
                                                       tree.Dispose()
                                                   End Sub)
        grid.Controls.Add(editor)
        editor.Focus()
        editor.OpenDropDown()
    End Sub

    ''' <summary>
    ''' Builds the SQL from the current settings and shows its result over the same connection; bad
    ''' settings produce a warning, and no preview opens.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreview.Click
        Dim s As Dictionary(Of String, String)
        Try
            s = Current()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End Try
        Using f As New GridRefreshForm(connection, s("Sql"))
            f.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' The dialog closes with OK only when Current succeeds; on error the form stays open and
    ''' Settings keeps its earlier value.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Try
            Settings = Current()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End Try
        DialogResult = DialogResult.OK
    End Sub

End Class
