Option Compare Text
''' <summary>
''' DataTable carrying Friend references to a GroupTableBuilder and a CrossTableBuilder.
''' </summary>
Public Class fxDataSource
    Inherits System.Data.DataTable

    Friend grp As GroupTableBuilder
    Friend crp As CrossTableBuilder

    ''' <summary>
    ''' Shows the table, read-only, as a page of the main window under the name (in place of the
    ''' page of a group or cross table shown under it before) and selects the page. A name of
    ''' another kind of table is refused.
    ''' </summary>
    Friend Function Show(ByVal form As frmMain, ByVal name As String, ByVal caption As String) As Table
        Dim old As Table = GlobalProperties.Tables(name)
        If old IsNot Nothing Then
            If TypeOf old.DataTable.BaseTable IsNot fxDataSource Then Throw New ArgumentException("已有名为""" & name & """的表。")
            old.Grid.Parent.Dispose()
            GlobalProperties.Tables.Remove(name)
            GlobalProperties.DataTables.Remove(name)
        End If
        TableName = name
        GlobalProperties.DataTables.Add(New DataTable With {.BaseTable = Me, .Caption = If(caption <> "", caption, name)})
        Dim t As New Table(name, name)
        GlobalProperties.Tables.Add(t)
        t.AllowEdit = False
        Syscmd.Column.ApplySettings(t)
        t.Grid.Dock = DockStyle.Fill
        Dim page As New C1.Win.C1Command.C1DockingTabPage With {.Name = name, .Text = If(caption <> "", caption, name)}
        page.Controls.Add(t.Grid)
        form.MainPages.TabPages.Add(page)
        form.MainPages.SelectedTab = page
        Return t
    End Function

End Class
