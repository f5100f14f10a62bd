''' <summary>
''' A dialog that lists a table's data columns as check boxes, with its current function columns
''' checked; OK stores the checked names in Cols.
''' </summary>
Public Class frmTableColumnSlector
    Inherits System.Windows.Forms.Form

    Private Table As Table
    Private DT As DataTable
    Friend Cols As String
    Private _state As Boolean

    ''' <summary>
    ''' 设置函数字段 of the table: its columns, those that are function columns checked.
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        Me.Table = table
        DT = table.DataTable
        Dim functions As List(Of String) = ProjectCode.FunctionColumns(DT.Name)
        TextBox1.Text = "数据表: " & DT.Name & "  (勾选的列为函数字段)"
        For Each c As DataColumn In DT.BaseTable.Columns
            ' Columns whose names start with an underscore are not offered; each item starts
            ' checked only if FunctionColumns lists it.
            If Not c.ColumnName.StartsWith("_") Then CheckedListBox1.Items.Add(c.ColumnName, functions.Contains(c.ColumnName))
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Names come in list order, so checking Price and Total gives "Price|Total"; with none
        ' checked Cols becomes an empty string.
        Cols = String.Join("|", CheckedListBox1.CheckedItems.Cast(Of String)())
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
