Partial Friend Class ProjectEditorForm

    Private OldTableName As String
    Private Const TextManager As String = "管理项目"

    ''' <summary>
    ''' Collaboration names first, then OtherTableNames; a name present in both appears twice.
    ''' </summary>
    ''' <summary>
    ''' The tables this editor has pages for, by page caption.
    ''' </summary>
    Private ReadOnly Property OtherTableNames() As List(Of String)
        Get
            Dim names As New List(Of String)
            For Each page As C1.Win.C1Command.C1DockingTabPage In TablePages.TabPages
                names.Add(page.Text)
            Next
            Return names
        End Get
    End Property

    ''' <summary>
    ''' The file of the new project: in the folder (in a folder of the project's name when asked), named as the project.
    ''' </summary>
    Friend ReadOnly Property FileName() As String
        Get
            Dim folder As String = If(chkCreateFolder.Checked, IO.Path.Combine(txtFolder.Text, txtName.Text), txtFolder.Text)
            Return IO.Path.Combine(folder, txtName.Text & FileExtension)
        End Get
    End Property

    ''' <summary>
    ''' The first tables of the project by name, in the order of their pages; each the rows of its
    ''' columns (列名, 类型).
    ''' </summary>
    Friend ReadOnly Property NewTables() As Dictionary(Of String, System.Data.DataTable)
        Get
            Dim tables As New Dictionary(Of String, System.Data.DataTable)
            For Each page As C1.Win.C1Command.C1DockingTabPage In TablePages.TabPages
                tables.Add(page.Text, page.Controls.OfType(Of ReorderableGridControl)().First()._sourceTable)
            Next
            Return tables
        End Get
    End Property

    ''' <summary>
    ''' A table's columns: a text column to start with.
    ''' </summary>
    Private Shared Function NewColumns() As System.Data.DataTable
        Dim columns As New System.Data.DataTable("Columns")
        columns.Columns.Add("列名", GetType(String))
        columns.Columns.Add("类型", GetType(String))
        columns.Rows.Add("第一列", "字符型")
        Return columns
    End Function

    Private Sub ProjectEditorForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        For Each editor As ReorderableGridControl In {StructureEditor1, StructureEditor2, StructureEditor3}
            editor.Bind(NewColumns(), True)
            editor.Description.Text = "类型: 字符型, 整数型, 小数型, 日期型, 逻辑型"
        Next
        If txtName.Text = "" Then txtName.Text = TextManager
        If txtFolder.Text = "" Then txtFolder.Text = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
    End Sub

    Private Sub Path_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtName.TextChanged, txtFolder.TextChanged, chkCreateFolder.CheckedChanged
        lblDescription.Text = "项目文件: " & FileName
    End Sub

    Private Sub btnFolderBrowser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFolderBrowser.Click
        fbd.SelectedPath = txtFolder.Text
        If fbd.ShowDialog(Me) = DialogResult.OK Then txtFolder.Text = fbd.SelectedPath
    End Sub

    ''' <summary>
    ''' A name and a folder are needed, and a name no table has twice.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If txtName.Text.Trim() = "" OrElse txtFolder.Text.Trim() = "" Then
            MessageBox.Show("请输入项目名称和保存位置。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' 增加表: a page for a new table with the next free name (表D, 表E ...).
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Dim name As String = Enumerable.Range(0, 26).Select(Function(i) "表" & ChrW(AscW("A"c) + i)).First(Function(n) Not OtherTableNames.Contains(n))
        Dim editor As New ReorderableGridControl With {.Dock = DockStyle.Fill}
        Dim page As New C1.Win.C1Command.C1DockingTabPage With {.Name = "TablePage" & name, .Text = name}
        page.Controls.Add(editor)
        TablePages.TabPages.Add(page)
        editor.Bind(NewColumns(), True)
        TablePages.SelectedTab = page
    End Sub

    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRename.Click
        If TablePages.SelectedTab Is Nothing Then Return
        OldTableName = TablePages.SelectedTab.Text
        Dim name As String = InputBox("新的表名:", "重命名表", OldTableName).Trim()
        If name = "" OrElse name = OldTableName Then Return
        If OtherTableNames.Contains(name) Then
            MessageBox.Show("已经有名为" & name & "的表。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        TablePages.SelectedTab.Text = name
    End Sub

    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDel.Click
        If TablePages.SelectedTab IsNot Nothing Then TablePages.SelectedTab.Dispose()
    End Sub

    Private ReadOnly Property CurrentEditor() As ReorderableGridControl
        Get
            Return If(TablePages.SelectedTab Is Nothing, Nothing, TablePages.SelectedTab.Controls.OfType(Of ReorderableGridControl)().FirstOrDefault())
        End Get
    End Property

    Private Sub btnMoveUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMoveUp.Click
        If CurrentEditor IsNot Nothing Then CurrentEditor.MoveUpRow()
    End Sub

    Private Sub btnMoveDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMoveDown.Click
        If CurrentEditor IsNot Nothing Then CurrentEditor.MoveDownRow()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If CurrentEditor IsNot Nothing Then CurrentEditor.DeleteRow()
    End Sub

    Friend ReadOnly Property ExistTableNames() As List(Of String)
        Get
            ' The other names are appended to this returned list, not to a new one.
            Dim tls As List(Of String) = Collaboration.TableNames
            For Each tn As String In OtherTableNames
                tls.Add(tn)
            Next
            Return tls
        End Get
    End Property

End Class
