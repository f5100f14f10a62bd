' A dialog for picking a database table and the name of a new table. The constructor lists the
' tables; choosing one fills the grid with that table's columns (a check in column 0, the name in
' column 1) and proposes its name. Button3 requires a name and Button2 requires a working
' connection before returning OK. chkAll sets every row's check.
Option Compare Text

Friend Class TableBrowserForm

    ''' <summary>
    ''' Replaced by a new connection in the constructor and on each table selection.
    ''' </summary>
    Private Cn As System.Data.Odbc.OdbcConnection

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.Cn = service.NewConnection
        Try
            Cn.Open()

            Dim dt As System.Data.DataTable = service.GetSchema(Cn, "Tables", New String() {Nothing, Nothing, Nothing, "TABLE"})
            For Each dr As System.Data.DataRow In dt.Rows
                Me.lstTables.Items.Add(dr("TABLE_NAME"))
            Next

        Catch ex As Exception
            ' The dialog still opens, with an empty or partial list.
            MessageBox.Show("无法读取数据库！", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cn.Close()
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Closing without setting DialogResult leaves a modal dialog's result as Cancel.
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Only empty text is refused; spaces count as a name.
        If Me.TextBox1.Text = "" Then
            MessageBox.Show("请输入要导出到新表的名称！", "信息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.TextBox1.Select()
            Return
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub lstTables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTables.SelectedIndexChanged
        ' With no table selected, the proposed name is cleared too.
        If Me.lstTables.Text = "" Then
            Me.TextBox1.Text = ""
        Else
            Try

                ' Proposes the chosen table's own name, which the user may change.
                Me.TextBox1.Text = Me.lstTables.Text


                Me.Cn = service.NewConnection
                Cn.Open()

                Dim dt As System.Data.DataTable = service.GetSchema(Cn, "Columns", New String() {Nothing, Nothing, Me.lstTables.Text, Nothing})
                ' Keeps only the first row, dropping the columns of any table shown before.
                Me.Grid.Rows.Count = 1
                For Each dr As System.Data.DataRow In dt.Rows
                    Dim row As C1.Win.C1FlexGrid.Row = Me.Grid.Rows.Add

                    ' Each column starts unchecked.
                    row(0) = False
                    row(1) = dr("COLUMN_NAME")
                Next
            Catch ex As Exception
                ' The grid may keep the rows added before the failure.
                MessageBox.Show("无法连接到目标数据库！", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Cn.Close()
            End Try

        End If

    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' A local connection, separate from the Cn field, opened only to test that the database
        ' can be reached.
        Dim cn As System.Data.Odbc.OdbcConnection = service.NewConnection

        Try
            cn.Open()


        Catch ex As Exception
            MessageBox.Show("数据库连接失败，无法导入！", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            cn.Close()
            Return
        End Try

        cn.Close()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        ' Every row's column 0 follows the check box.
        For Each r As C1.Win.C1FlexGrid.Row In Me.Grid.Rows
            r.Item(0) = Me.chkAll.Checked
        Next
    End Sub

End Class
