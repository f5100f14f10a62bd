' Keeps the row's connection string in a field while the dialog is open, so a CreatorForm edit or
' a test uses the pending text and the row changes only in btnOK_Click. The caller reads Confirmed
' to tell an accepted close from any other.
Option Compare Text

Imports System.Data.Odbc

''' <summary>
''' One outside data source: its name and (in CreatorForm) its connection string, kept in the row
''' when confirmed with a name that is given and not taken.
''' </summary>
Partial Friend Class CreatorDialogForm
    Private row As DataRow
    Private connection As OdbcConnection
    Friend Confirmed As Boolean
    Private ReadOnly names As List(Of String)
    Private connectionString As String

    Friend Sub New(ByVal row As DataRow, ByVal names As List(Of String))
        InitializeComponent()
        Me.row = row
        Me.names = names
        TextBox1.Text = CStr(row("Name"))
        connectionString = CStr(row("Config"))
    End Sub

    Private Sub btnCreator_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCreator.Click
        Using f As New CreatorForm
            f.TextBox1.Text = connectionString
            ' Only an OK replaces the pending string, trimmed; a cancel keeps the previous one.
            If f.ShowDialog(Me) = DialogResult.OK Then connectionString = f.TextBox1.Text.Trim()
        End Using
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        CreatorForm.TestConnection(connectionString)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim name As String = TextBox1.Text.Trim()
        ' The match ignores case, so "Sales" is refused when names holds "SALES".
        If name = "" OrElse names.Contains(name, StringComparer.OrdinalIgnoreCase) Then
            MessageBox.Show("请输入一个未用过的数据源名称。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        row("Name") = name
        row("Config") = connectionString
        Confirmed = True
        Close()
    End Sub

End Class
