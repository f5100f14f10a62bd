Option Compare Text

''' <summary>
''' Option Compare Text makes = and Like comparisons in this file ignore case.
''' </summary>
Friend Class FolderNameForm

    Private folderPath As String
    Private Const DefaultName As String = "管理项目"

    ''' <summary>
    ''' The file of the project: in the folder (in a folder of the project's name when asked), named as the project.
    ''' </summary>
    Friend ReadOnly Property FileName() As String
        Get
            folderPath = If(chkCreateFolder.Checked, IO.Path.Combine(txtFolder.Text, txtName.Text), txtFolder.Text)
            Return IO.Path.Combine(folderPath, txtName.Text & FileExtension)
        End Get
    End Property

    Private Sub FolderNameForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If txtName.Text = "" Then txtName.Text = DefaultName
        If txtFolder.Text = "" Then txtFolder.Text = ProjectPath
    End Sub

    Private Sub Path_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtName.TextChanged, txtFolder.TextChanged, chkCreateFolder.CheckedChanged
        lblDescription.Text = "项目文件: " & FileName
    End Sub

    Private Sub btnFolderBrowser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFolderBrowser.Click
        FolderDialog.SelectedPath = txtFolder.Text
        If FolderDialog.ShowDialog(Me) = DialogResult.OK Then txtFolder.Text = FolderDialog.SelectedPath
    End Sub

    ''' <summary>
    ''' A name and a folder are needed, and no project file there already.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If txtName.Text.Trim() = "" OrElse txtFolder.Text.Trim() = "" Then
            MessageBox.Show("请输入项目名称和保存位置。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf IO.File.Exists(FileName) Then
            MessageBox.Show("项目文件已经存在: " & FileName, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            DialogResult = DialogResult.OK
        End If
    End Sub

End Class
