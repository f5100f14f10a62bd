''' <summary>
''' Dialog for managing named lists: rename and delete, via its buttons.
''' </summary>
Public Class ListManagerForm
    ''' <summary>
    ''' One-column table of names behind the list box, rebuilt by FillNames after every change.
    ''' </summary>
    Dim listTable As System.Data.DataTable
    Dim listView As DataView
    Dim listManager As CurrencyManager

    ''' <summary>
    ''' The table and kind are passed to every TableViewSettings call, so all listing, renaming and
    ''' deleting stay within one table and kind.
    ''' </summary>
    Dim currentTable As Table
    Dim propertyType As ExtendTablePropertyTypeEnum

    ''' <summary>
    ''' Lists the table's named lists of the kind kept with the project.
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal kind As ExtendTablePropertyTypeEnum)
        InitializeComponent()
        currentTable = table
        propertyType = kind
        listTable = New System.Data.DataTable()
        listTable.Columns.Add("Name", GetType(String))
        listView = New DataView(listTable)
        ListBox1.DataSource = listView
        ListBox1.DisplayMember = "Name"
        ' The currency manager follows the list box's current row, and SelectedName reads the
        ' selection through it.
        listManager = DirectCast(BindingContext(listView), CurrencyManager)
        FillNames()
    End Sub

    Private Sub FillNames()
        listTable.Rows.Clear()
        For Each n As String In TableViewSettings.Names(currentTable, propertyType)
            listTable.Rows.Add(n)
        Next
    End Sub

    ''' <summary>
    ''' The name chosen; Nothing when there is none.
    ''' </summary>
    Friend ReadOnly Property SelectedName() As String
        Get
            ' With no rows there is no current row to read, so Nothing is returned.
            If listManager.Position < 0 OrElse listManager.Count = 0 Then Return Nothing
            Return CStr(DirectCast(listManager.Current, DataRowView)("Name"))
        End Get
    End Property

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        ' Without a selection the click leaves the dialog open.
        If SelectedName IsNot Nothing Then DialogResult = DialogResult.OK
    End Sub

    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRename.Click
        Dim name As String = SelectedName
        If name Is Nothing Then Return
        Dim newName As String = InputBox("新名称:", btnRename.Text, name).Trim()
        ' A blank entry (spaces alone trim to ""), an unchanged name or one containing "|" is
        ' ignored.
        If newName = "" OrElse newName = name OrElse newName.Contains("|") Then Return
        TableViewSettings.Rename(currentTable, propertyType, name, newName)
        ' Reloads so the list shows the renamed entry.
        FillNames()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Dim name As String = SelectedName
        If name Is Nothing Then Return
        TableViewSettings.Delete(currentTable, propertyType, name)
        ' Reloads so the deleted name leaves the list.
        FillNames()
    End Sub
End Class
