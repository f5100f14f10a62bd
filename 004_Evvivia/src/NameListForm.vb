' Lists the table's saved views by name and lets the user apply, rename or delete the chosen one.
' The names are copied into a local one-column DataTable, which a DataView binds to the list box.
' The CurrencyManager of that binding tells Chosen which row is selected. After a rename or
' delete, FillNames rebuilds the rows so the list follows the stored names. Applying a view
' creates a TableViewUndo first and adds it to the table's undo list afterwards.
Option Compare Text
Friend Class NameListForm
    Private dtGroup As System.Data.DataTable
    Private dv As System.Data.DataView
    Private cm As CurrencyManager
    Private dt As Table

    ''' <summary>
    ''' Lists the table's views kept with the project.
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        dt = table
        dtGroup = New System.Data.DataTable()
        dtGroup.Columns.Add("Name", GetType(String))
        dv = New System.Data.DataView(dtGroup)
        ListBox1.DataSource = dv
        ListBox1.DisplayMember = "Name"
        ' Chosen reads the list box's current row through this currency manager, not through the
        ' list box itself.
        cm = DirectCast(BindingContext(dv), CurrencyManager)
        FillNames()
    End Sub

    Private Sub FillNames()
        ' Clearing first keeps each refill after a rename or delete from doubling the names
        ' already listed.
        dtGroup.Rows.Clear()
        For Each n As String In TableViewSettings.Names(dt, ExtendTablePropertyTypeEnum.TableView)
            dtGroup.Rows.Add(n)
        Next
    End Sub

    ''' <summary>
    ''' The name of the view chosen; Nothing when there is none.
    ''' </summary>
    Private Function Chosen() As String
        ' With an empty list Position is -1, so this guard keeps Current from being read when no
        ' row exists.
        If cm.Position < 0 OrElse cm.Count = 0 Then Return Nothing
        Return CStr(DirectCast(cm.Current, DataRowView)("Name"))
    End Function

    ''' <summary>
    ''' 确定: shows the table in the view chosen (one step on the undo list).
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Dim name As String = Chosen()
        If name Is Nothing Then Return
        ' The undo is created before the saved view is applied and is added only once Apply has
        ' returned.
        Dim undo As New TableViewUndo(dt)
        TableViewSettings.FromText(TableViewSettings.Load(dt, ExtendTablePropertyTypeEnum.TableView, name)).Apply(dt)
        dt.AddUndo(undo)
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRename.Click
        Dim name As String = Chosen()
        If name Is Nothing Then Return
        Dim newName As String = InputBox("新名称:", btnRename.Text, name).Trim()
        ' Under Option Compare Text this comparison ignores case, so renaming "View" to "VIEW"
        ' counts as unchanged and is dropped, as are empty names and names containing "|".
        If newName = "" OrElse newName = name OrElse newName.Contains("|") Then Return
        TableViewSettings.Rename(dt, ExtendTablePropertyTypeEnum.TableView, name, newName)
        FillNames()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Dim name As String = Chosen()
        If name Is Nothing Then Return
        TableViewSettings.Delete(dt, ExtendTablePropertyTypeEnum.TableView, name)
        FillNames()
    End Sub
End Class
