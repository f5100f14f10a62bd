' Let the user pick one or more files on an FTP server and return their paths in Filenames.
' ShowDialog(client) stores the client. Load then fills the folder list with the root and the
' server's folders and selects the root, which fires SelectedIndexChanged and lists the root's
' files. The selected names are echoed in TextBox1, and OK builds each returned path from the
' folder and the name.
Option Compare Text
Friend Class frmFTPSelectFile
    Private WithEvents ftp As FTPClient
    Friend Filenames As List(Of String)
    Friend MultiSelect As Boolean

    Private Sub frmFTPSelectFolder_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ftp = Nothing
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub


    Private Sub OnKeyDownHandler(ByVal sender As Object, ByVal e As KeyEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' The dialog on the server of the client.
    ''' </summary>
    Friend Overloads Function ShowDialog(ByVal client As FTPClient) As DialogResult
        ftp = client
        Return ShowDialog()
    End Function

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        cmbFTPPath.Items.Add("/")
        cmbFTPPath.Items.AddRange(ftp.GetFolders().ToArray())
        cmbFTPPath.SelectedIndex = 0
    End Sub

    Private Function LookIn() As String
        ' The root is looked up as "".
        Return If(cmbFTPPath.Text = "/", "", cmbFTPPath.Text)
    End Function

    Private Sub ShowNames(ByVal names As IEnumerable(Of String))
        Dim t As New System.Data.DataTable
        t.Columns.Add("名称")
        For Each n As String In names
            t.Rows.Add(n)
        Next
        C1FlexGrid1.DataSource = t
    End Sub

    Private Function SelectedNames() As List(Of String)
        ' The grid is cast to DataGridView to read SelectedRows. Rows not bound to a DataRowView
        ' are skipped.
        Return DirectCast(C1FlexGrid1, DataGridView).SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) TryCast(r.DataBoundItem, DataRowView)).Where(Function(v) v IsNot Nothing).Select(Function(v) CStr(v(0))).ToList()
    End Function

    ''' <summary>
    ''' 打开 (or another folder chosen): the files of the folder.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click, cmbFTPPath.SelectedIndexChanged
        ' MultiSelect is applied at every listing, the first of which happens during Load, so set
        ' the field before the dialog is shown.
        C1FlexGrid1.MultiSelect = MultiSelect
        ShowNames(ftp.GetFileList(LookIn()))
    End Sub

    Private Sub C1FlexGrid1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles C1FlexGrid1.SelectionChanged
        TextBox1.Text = String.Join("; ", SelectedNames())
    End Sub

    ''' <summary>
    ''' The files chosen, each with its folder under the root.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' For example, "a.txt" at the root gives "a.txt" once the leading slash is trimmed, and
        ' "a.txt" in folder "x" gives "x/a.txt". With nothing selected, DialogResult is not set
        ' and the dialog stays open.
        Filenames = SelectedNames().Select(Function(n) (LookIn() & "/" & n).TrimStart("/"c)).ToList()
        If Filenames.Count > 0 Then DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
