Option Compare Text
Imports System.Data.Common
Imports Evvivia.DataSource




''' <summary>
''' The load tree of a table: the columns (levels, separated by |) whose values make a tree beside
''' the grid; only the rows of the branch picked are loaded. 打开时加载第一个分支 loads the first
''' branch at the start, 倒序 lists the values in descending order; 每页行数 (0: all) reads the branch a
''' page at a time, the keys of 翻页 turning the pages in the grid.
''' </summary>
Public Class frmSetLoadTree
    Private m_Table As Table


    Private ColumnInfoDict As Dictionary(Of String, String)

    Friend Accepted As Boolean

    Friend Sub New(ByVal table As Table, ByVal settings As Dictionary(Of String, String))
        InitializeComponent()
        m_Table = table
        ColumnInfoDict = table.DataTable.BaseTable.Columns.Cast(Of DataColumn)().Where(Function(c) c.Expression = "" AndAlso c.ColumnName <> "_Identify").ToDictionary(Function(c) c.ColumnName, Function(c) c.Caption)
        Dim columns As New System.Data.DataTable
        columns.Columns.Add("列") : columns.Columns.Add("标题")
        For Each p As KeyValuePair(Of String, String) In ColumnInfoDict
            columns.Rows.Add(p.Key, p.Value)
        Next
        C1FlexGrid1.DataSource = columns
        cmbPageOver.SelectedIndex = 0
        If settings Is Nothing Then Return
        TextBox1.Text = settings("Columns")
        chkAutoOpen.Checked = settings("AutoOpen") = "True"
        LoadReverse.Checked = settings("Reverse") = "True"
        NumericUpDown1.Value = CInt(settings("PageRows"))
        cmbPageOver.SelectedItem = settings("PageOver")
    End Sub

    ''' <summary>
    ''' The column double-clicked becomes the tree's next level.
    ''' </summary>
    Private Sub C1FlexGrid1_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles C1FlexGrid1.CellDoubleClick
        Dim row As DataGridViewRow = DirectCast(C1FlexGrid1, DataGridView).CurrentRow
        If row Is Nothing OrElse row.DataBoundItem Is Nothing Then Return
        Dim name As String = DirectCast(row.DataBoundItem, DataRowView)("列").ToString()
        TextBox1.Text = If(TextBox1.Text.Trim() = "", name, TextBox1.Text.Trim() & "|" & name)
    End Sub

    ''' <summary>
    ''' Only closes the dialog; the grid, text box and paging controls are not applied here.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Takes the tree's columns when each is a column of the table (none clears the tree).
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Dim missing As String = TextBox1.Text.Split({"|"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(c) c.Trim()).FirstOrDefault(Function(c) Not ColumnInfoDict.ContainsKey(c))
        If missing IsNot Nothing Then
            MessageBox.Show("没有名为""" & missing & """的列。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Accepted = True
        Close()
    End Sub

End Class
