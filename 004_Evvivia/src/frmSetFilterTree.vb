Option Compare Text
Imports System.Data.Common
Imports Evvivia.DataSource


''' <summary>
''' 导航树: the columns of a table's navigation tree, "a|b" in TextBox1, checked in the list of the
''' table's columns or typed; with 显示导航树 off the table shows no tree.
''' </summary>
Public Class frmSetFilterTree

    Private m_Table As Table

    ''' <summary>
    ''' The table's columns by name, with their captions.
    ''' </summary>
    Private ColumnInfoDict As Dictionary(Of String, String)

    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        m_Table = table
        ColumnInfoDict = table.DataTable.BaseTable.Columns.Cast(Of System.Data.DataColumn)().Where(Function(c) c.ColumnName <> "_Identify").ToDictionary(Function(c) c.ColumnName, Function(c) c.Caption)
        Dim current As String = Syscmd.Table.FilterTreeColumns(table)
        Dim chosen As String() = current.Split("|"c)
        Dim list As New System.Data.DataTable
        list.Columns.Add("选择", GetType(Boolean))
        list.Columns.Add("列", GetType(String))
        list.Columns.Add("标题", GetType(String))
        For Each pair As KeyValuePair(Of String, String) In ColumnInfoDict
            list.Rows.Add(chosen.Contains(pair.Key), pair.Key, pair.Value)
        Next
        C1FlexGrid1.DataSource = list
        C1FlexGrid1.Columns("列").ReadOnly = True
        C1FlexGrid1.Columns("标题").ReadOnly = True
        TextBox1.Text = current
        AddHandler list.ColumnChanged, AddressOf ListChecked
    End Sub

    ''' <summary>
    ''' A column checked is added at the end of the columns, one unchecked taken out.
    ''' </summary>
    Private Sub ListChecked(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.ColumnName <> "选择" Then Return
        Dim cols As List(Of String) = TextBox1.Text.Split("|"c).Select(Function(c) c.Trim()).Where(Function(c) c <> "").ToList()
        Dim name As String = CStr(e.Row("列"))
        cols.Remove(name)
        If CBool(e.ProposedValue) Then cols.Add(name)
        TextBox1.Text = String.Join("|", cols)
    End Sub

    ''' <summary>
    ''' 确定: a column that the table does not have is refused; the tree is kept and shown.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim cols As List(Of String) = TextBox1.Text.Split("|"c).Select(Function(c) c.Trim()).Where(Function(c) c <> "").ToList()
        For Each c As String In cols
            If Not ColumnInfoDict.ContainsKey(c) Then
                MessageBox.Show("列""" & c & """不存在。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        Next
        Syscmd.Table.ShowFilterTree(m_Table, If(CheckBox1.Checked, String.Join("|", cols), ""), True)
        DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles Button2.Click

        Me.Close()

    End Sub

End Class
