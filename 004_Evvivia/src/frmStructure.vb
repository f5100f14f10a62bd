Option Compare Text

Imports System.Data.Odbc

Partial Friend Class frmStructure

    ''' <summary>
    ''' The table whose structure is edited.
    ''' </summary>
    Friend TableName As String

    ''' <summary>
    ''' The columns as edited, in order: name, declaration, the SQL over the old table that fills
    ''' it (Nothing for a new column), caption, and the old name (Nothing for a new column).
    ''' </summary>
    Private columns As List(Of String())

    Private Sub frmStructure_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim table As System.Data.DataTable = GlobalProperties.DataTables(TableName).BaseTable
        columns = Syscmd.Table.DatabaseColumns(TableName).Select(Function(c) {c(0), c(1), "[" & c(0) & "]", If(table.Columns(c(0)).Caption = c(0), "", table.Columns(c(0)).Caption), c(0)}).ToList()
        Text = "修改表结构 - " & TableName
        C1FlexGrid1.Cols.Fixed = 0
        C1FlexGrid1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        ShowColumns(0)
    End Sub

    Private Sub ShowColumns(ByVal current As Integer)
        Dim view As New System.Data.DataTable
        view.Columns.Add("列名")
        view.Columns.Add("类型")
        view.Columns.Add("标题")
        For Each c As String() In columns
            view.Rows.Add(c(0), DataTypePair.All.First(Function(p) p.DataType = DataTypePair.FromDeclaration(c(1))).DisplayName & If(c(1).StartsWith("VARCHAR"), c(1).Substring(7), ""), c(3))
        Next
        C1FlexGrid1.DataSource = view
        Dim grid As DataGridView = C1FlexGrid1
        If current >= 0 AndAlso current < grid.Rows.Count Then grid.CurrentCell = grid.Rows(current).Cells(0)
    End Sub

    ''' <summary>
    ''' The index of the selected column; -1 when there is none.
    ''' </summary>
    Private Function Selected() As Integer
        Dim grid As DataGridView = C1FlexGrid1
        Return If(grid.CurrentRow Is Nothing, -1, grid.CurrentRow.Index)
    End Function

    ''' <summary>
    ''' The selected column, unless it is the table's key, which stays as it is.
    ''' </summary>
    Private Function Changeable() As Integer
        Dim i As Integer = Selected()
        If i >= 0 AndAlso columns(i)(1).Contains("PRIMARY KEY") Then
            MessageBox.Show("不能修改或删除主键列""" & columns(i)(0) & """。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return -1
        End If
        Return i
    End Function

    Private Sub NewColumn(ByVal at As Integer)
        Using f As New ColumnPropertiesForm(Nothing, "", Nothing, columns.Select(Function(c) c(0)))
            If f.ShowDialog(Me) <> DialogResult.OK Then Return
            columns.Insert(at, {f.ColName, f.Declaration, Nothing, f.ColCaption, Nothing})
            ShowColumns(at)
        End Using
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        NewColumn(columns.Count)
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        NewColumn(Math.Max(0, Selected()))
    End Sub

    ''' <summary>
    ''' Renames or retypes the selected column: a new type fills it through CAST.
    ''' </summary>
    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRename.Click
        Dim i As Integer = Changeable()
        If i < 0 Then Return
        Dim c As String() = columns(i)
        Using f As New ColumnPropertiesForm(c(0), c(3), c(1), columns.Where(Function(x) x IsNot c).Select(Function(x) x(0)))
            If f.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim type As ColumnDataTypeEnum = DataTypePair.FromDeclaration(f.Declaration)
            Dim source As String = If(c(2) Is Nothing OrElse type = DataTypePair.FromDeclaration(c(1)), c(2), Syscmd.Column.Cast(c(2), type))
            columns(i) = {f.ColName, f.Declaration, source, f.ColCaption, c(4)}
            ShowColumns(i)
        End Using
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Dim i As Integer = Changeable()
        If i < 0 Then Return
        columns.RemoveAt(i)
        ShowColumns(Math.Min(i, columns.Count - 1))
    End Sub

    ''' <summary>
    ''' Makes the table anew with the columns as edited (data kept), the relations and settings
    ''' following renamed and deleted columns, and the window showing it.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Dim others As New List(Of OdbcCommand)
        Dim kept As List(Of String) = columns.Select(Function(c) c(4)).ToList()
        For Each old As String() In Syscmd.Table.DatabaseColumns(TableName).Where(Function(c) Not kept.Contains(c(0)))
            others.Add(Syscmd.Column.DropSettings(TableName, old(0)))
            others.Add(Syscmd.Table.Command("DELETE FROM [" & RelationTableName & "] WHERE (ParentTable = ? AND ParentColumn = ?) OR (ChildTable = ? AND ChildColumn = ?)", TableName, old(0), TableName, old(0)))
        Next
        For Each c As String() In columns
            If c(4) IsNot Nothing AndAlso c(4) <> c(0) Then others.AddRange(Syscmd.Column.RenameSettings(TableName, c(4), c(0)))
            others.AddRange(Syscmd.Column.Settings(TableName, c(0), Nothing, Nothing, c(3), 0))
        Next
        Syscmd.Table.RebuildTable(TableName, columns.Select(Function(c) {c(0), c(1), c(2)}).ToList(), others.ToArray())
        DialogResult = DialogResult.OK
        Syscmd.Table.Reopen(TableName)
    End Sub

    ''' <summary>
    ''' The structure as edited on a page: the table's name, then its columns' names, types and captions.
    ''' </summary>
    Private Function StructureDocument() As PrintDoc
        Dim doc As New PrintDoc
        doc.Body.Children.Add(New C1.C1Preview.RenderText With {.Text = "表结构 - " & TableName})
        Dim view As System.Data.DataTable = DirectCast(C1FlexGrid1.DataSource, System.Data.DataTable)
        Dim table As New C1.C1Preview.RenderTable
        table.Style.GridLines.All = New C1.C1Preview.LineDef(Color.Gray)
        For c As Integer = 0 To view.Columns.Count - 1
            table.Cells(0, c).Text = view.Columns(c).ColumnName
            For r As Integer = 0 To view.Rows.Count - 1
                table.Cells(r + 1, c).Text = view.Rows(r)(c).ToString()
            Next
        Next
        doc.Body.Children.Add(table)
        Return doc
    End Function

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        StructureDocument().PrintPreview()
    End Sub

    ''' <summary>
    ''' Prints the structure; with no printer installed that is said and the preview shows it, as 数据表|打印 does.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
        If GlobalProperties.InstalledPrinters.Count = 0 Then
            MessageBox.Show("本机没有安装打印机，将在预览中显示打印结果。", "打印", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Button4.PerformClick()
            Return
        End If
        StructureDocument().Print()
    End Sub

End Class
