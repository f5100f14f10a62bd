Imports System.Data.Odbc

''' <summary>
''' A data source's ODBC connection string, typed or made from a SQLite file, and tested.
''' </summary>
Partial Class CreatorForm

    Private Sub btnCreator_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCreator.Click
        Using d As New OpenFileDialog With {.Filter = "SQLite 数据库|*.db;*.sqlite;*.db3|所有文件|*.*"}
            If d.ShowDialog(Me) = DialogResult.OK Then TextBox1.Text = "Driver=SQLite3;Database=" & d.FileName
        End Using
    End Sub

    Private Sub btnTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTest.Click
        TestConnection(TextBox1.Text)
    End Sub

    ''' <summary>
    ''' Opens the connection ({ProjectPath} the project's folder) and tells the user whether it
    ''' could be opened, with the reason when not.
    ''' </summary>
    Friend Shared Function TestConnection(ByVal connectionString As String) As Boolean
        Try
            Using c As New OdbcConnection(OdbcText(connectionString.Replace("{ProjectPath}", ProjectPath)))
                c.Open()
            End Using
        Catch ex As Exception
            MessageBox.Show("连接失败：" & ex.Message, "测试连接", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        MessageBox.Show("连接成功。", "测试连接", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return True
    End Function

End Class
