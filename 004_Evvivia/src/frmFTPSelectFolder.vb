Option Compare Text
''' <summary>
''' Lets the user pick a folder on an FTP server through the client passed to ShowDialog. Load fills
''' the path box with "/" plus the client's folders, and each path choice lists that folder's
''' entries in the grid and copies the path into the text box. Selecting a grid row appends its
''' name, double-clicking enters it if it is a known folder, and OK stores the text in Folder.
''' </summary>
Friend Class frmFTPSelectFolder
    Private WithEvents ftp As FTPClient
    ''' <summary>
    ''' Set only by OK, without leading slashes.
    ''' </summary>
    Friend Folder As String
    Friend MultiSelect As Boolean

    ''' <summary>
    ''' Assigning Nothing to a WithEvents field unhooks its handlers, so no ftp event reaches this
    ''' form after it closes.
    ''' </summary>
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
        ' ftp must be set before the base ShowDialog runs, because Load calls it.
        ftp = client
        Return ShowDialog()
    End Function

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        cmbFTPPath.Items.Add("/")
        cmbFTPPath.Items.AddRange(ftp.GetFolders().ToArray())
        ' Selecting index 0 raises SelectedIndexChanged, so the root listing shows at once.
        cmbFTPPath.SelectedIndex = 0
    End Sub

    Private Function LookIn() As String
        ' Root maps to "" so that joining with "/" gives "/img" rather than "//img".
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
        ' Rows with no DataRowView behind them are dropped, and each name comes from the first
        ' column; no selection gives an empty list.
        Return DirectCast(C1FlexGrid1, DataGridView).SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) TryCast(r.DataBoundItem, DataRowView)).Where(Function(v) v IsNot Nothing).Select(Function(v) CStr(v(0))).ToList()
    End Function

    ''' <summary>
    ''' The folders in the folder chosen; choosing the folder itself or one of them names it.
    ''' </summary>
    Private Sub cmbFTPPath_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbFTPPath.SelectedIndexChanged
        ShowNames(ftp.GetFileList(LookIn(), True))
        TextBox1.Text = cmbFTPPath.Text
    End Sub

    Private Sub C1FlexGrid1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles C1FlexGrid1.SelectionChanged
        Dim names As List(Of String) = SelectedNames()
        ' With path "pub" and "img" selected, the text becomes "pub/img".
        If names.Count > 0 Then TextBox1.Text = LookIn() & "/" & names(0)
    End Sub

    Private Sub C1FlexGrid1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles C1FlexGrid1.DoubleClick
        ' Only paths already in the combo can be entered; any other double-click does nothing.
        If cmbFTPPath.Items.Contains(TextBox1.Text) Then cmbFTPPath.SelectedItem = TextBox1.Text
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' "/img" becomes "img", and root "/" becomes "".
        Folder = TextBox1.Text.TrimStart("/"c)
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
