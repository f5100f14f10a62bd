Imports System.Drawing.Drawing2D

Friend Class ExportOptionsForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend, so other code in the assembly can read this separator.
    ''' </summary>
    Friend _separatorValue As String

    ''' <summary>
    ''' Asks for the file once a column and a separator are chosen.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        _separatorValue = If(Tab.Checked, vbTab, If(Comma.Checked, ",", txtSeparator.Text))
        If lstColumns.CheckedItems.Count = 0 OrElse _separatorValue = "" Then
            MessageBox.Show("请选择要导出的列和分隔符！", "信息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        If dlg.ShowDialog(Me) = DialogResult.OK Then DialogResult = DialogResult.OK
    End Sub
End Class
