' The constructor lists the data sources and, for a kept table, fills the controls and locks
' source and table. Picking a source points connection at it and lists its tables. Current gathers
' the controls into one dictionary that both preview and accept use. SelectText, ReadSettings and
' WriteSettings are shared, so Syscmd.Table builds the SELECT and stores settings the same way.
Option Compare Text

Imports System.Data.Odbc

''' <summary>
''' An outside table: the data source and its table, the fields (all or those listed), the rows
''' (all, the first N or the first N percent), their order and a condition. The settings are kept
''' with the project as text (lines key=value) under OuterTable|name in SysProject.
''' </summary>
Partial Friend Class frmOuterTableEditor
    Inherits System.Windows.Forms.Form

    Private connection As OdbcConnection
    Private row As DataRow

    ''' <summary>The settings confirmed with 确定; Nothing when cancelled.</summary>
    Friend Settings As Dictionary(Of String, String)

    Friend Sub New(ByVal settings As Dictionary(Of String, String))
        InitializeComponent()
        For Each c As Connection In GlobalProperties.Connections
            cmbDataSource.Items.Add(c.Name)
        Next
        ' For a new table the first source is picked, which runs
        ' cmbDataSource_SelectedIndexChanged and so sets connection and the table list.
        If settings Is Nothing Then
            If cmbDataSource.Items.Count > 0 Then cmbDataSource.SelectedIndex = 0
            Return
        End If
        ' Setting SelectedItem runs the same handler, so connection follows the kept source.
        ' Source and table stay fixed because EditOuterTable keeps the settings under the table's
        ' name.
        cmbDataSource.SelectedItem = settings("Source")
        cmbDataSource.Enabled = False
        cmbSourceTable.Text = settings("Table")
        cmbSourceTable.Enabled = False
        txtFields.Text = settings("Fields")
        rdoInclude.Checked = settings("Fields") <> ""
        txtSEQUENCE.Text = settings("SEQUENCE")
        rdoRows.Checked = settings("Rows") = "Top"
        rdoRowsPercent.Checked = settings("Rows") = "Percent"
        If settings("Rows") = "Top" Then txtTop.Value = CDbl(settings("Count"))
        If settings("Rows") = "Percent" Then C1NumericEdit1.Value = CDbl(settings("Count"))
        txtOrder.Text = settings("Order")
        txtFilter.Text = settings("Filter")
    End Sub

    ''' <summary>
    ''' The tables of the source picked (a SQLite source lists them; another's table is typed).
    ''' </summary>
    Private Sub cmbDataSource_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDataSource.SelectedIndexChanged
        connection = Syscmd.Table.OuterConnection(CStr(cmbDataSource.SelectedItem))
        cmbSourceTable.Items.Clear()
        Dim names As New System.Data.DataTable
        Try
            ' On an OdbcException, for example from a source without sqlite_master, the list stays
            ' empty and the table name is typed.
            DataTable.FillTable(New OdbcCommand("SELECT name FROM sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite%' ORDER BY name", connection), names)
        Catch ex As OdbcException
            Return
        End Try
        For Each r As System.Data.DataRow In names.Rows
            cmbSourceTable.Items.Add(r(0).ToString())
        Next
    End Sub

    ''' <summary>
    ''' The table's columns into the field list, to be cut down to those wanted.
    ''' </summary>
    Private Sub btnSelectColumns_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectColumns.Click
        Dim columns As New System.Data.DataTable
        ' LIMIT 0 returns no rows but still the columns, which is all the names need.
        DataTable.FillTable(New OdbcCommand("SELECT * FROM [" & cmbSourceTable.Text & "] LIMIT 0", connection), columns)
        txtFields.Text = String.Join(", ", columns.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
        rdoInclude.Checked = True
    End Sub

    Private Function Current() As Dictionary(Of String, String)
        ' Count is the Top or Percent value, rounded by CInt. With All chosen, or an empty numeric
        ' edit (DBNull), it is written as 0.
        Dim count As Object = If(rdoRows.Checked, txtTop.Value, If(rdoRowsPercent.Checked, C1NumericEdit1.Value, Nothing))
        Return New Dictionary(Of String, String) From {
            {"Source", CStr(cmbDataSource.SelectedItem)}, {"Table", cmbSourceTable.Text.Trim()},
            {"Fields", If(rdoInclude.Checked, txtFields.Text.Trim(), "")}, {"SEQUENCE", txtSEQUENCE.Text.Trim()},
            {"Rows", If(rdoRows.Checked, "Top", If(rdoRowsPercent.Checked, "Percent", "All"))},
            {"Count", If(count Is Nothing OrElse IsDBNull(count), "0", CInt(count).ToString())},
            {"Order", txtOrder.Text.Trim()}, {"Filter", txtFilter.Text.Trim()}}
    End Function

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreview.Click
        Dim rows As New System.Data.DataTable
        Try
            DataTable.FillTable(New OdbcCommand(SelectText(Current()), connection), rows)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        Using f As New GridPreviewForm(rows)
            f.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnAccept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAccept.Click
        Dim s As Dictionary(Of String, String) = Current()
        ' Source is Nothing when no data source is selected.
        If s("Source") Is Nothing OrElse s("Table") = "" Then
            MessageBox.Show("请选择数据源和表。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Settings = s
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' The SELECT of the settings; the first N percent of the rows is a LIMIT on their count.
    ''' </summary>
    Friend Shared Function SelectText(ByVal s As Dictionary(Of String, String)) As String
        Dim where As String = If(s("Filter") = "", "", " WHERE " & s("Filter"))
        ' For example, Fields "a, b", Table T, Filter "x > 1" and Order "a" give SELECT a, b FROM
        ' [T] WHERE x > 1 ORDER BY a. Fields, filter and order go in as typed.
        Dim sql As String = "SELECT " & If(s("Fields") = "", "*", s("Fields")) & " FROM [" & s("Table") & "]" & where & If(s("Order") = "", "", " ORDER BY " & s("Order"))
        If s("Rows") = "Top" Then sql &= " LIMIT " & CInt(s("Count"))
        ' The subquery counts the filtered rows. With 250 rows and Count 10 this is LIMIT 25.
        ' SQLite divides integers with truncation, so 5 percent of 30 rows gives 1.
        If s("Rows") = "Percent" Then sql &= " LIMIT (SELECT COUNT(*) * " & CInt(s("Count")) & " / 100 FROM [" & s("Table") & "]" & where & ")"
        Return sql
    End Function

    Friend Shared Function ReadSettings(ByVal text As String) As Dictionary(Of String, String)
        Dim s As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ' Each line splits at its first "=", so a value may hold "=". Lines with no key before "="
        ' are dropped, a repeated key keeps its last value, and keys match ignoring case.
        For Each line As String In text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim i As Integer = line.IndexOf("="c)
            If i > 0 Then s(line.Substring(0, i)) = line.Substring(i + 1)
        Next
        Return s
    End Function

    Friend Shared Function WriteSettings(ByVal s As Dictionary(Of String, String)) As String
        ' Line breaks inside a value become spaces so each pair stays on one line. A two-line
        ' Filter therefore reads back as one line.
        Return String.Join(vbLf, s.Select(Function(p) p.Key & "=" & p.Value.Replace(vbCr, " ").Replace(vbLf, " ")))
    End Function

End Class
