Imports System.Data.Odbc

Friend Class ExportColumnsForm2

    ''' <summary>
    ''' Friend, so other code in the assembly can read this separator.
    ''' </summary>
    Friend _exportSeparator As String

    ''' <summary>
    ''' Asks for the file once a column is chosen.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        If lstColumns.CheckedItems.Count = 0 Then
            MessageBox.Show("请选择要导出的列！", "信息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        If dlg.ShowDialog(Me) = DialogResult.OK Then DialogResult = DialogResult.OK
    End Sub
End Class
