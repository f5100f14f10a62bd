Option Compare Text

Friend Class CheckListForm
    Private _table As Table

#Region "Sub Button2_Click"
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Setting DialogResult closes the modal dialog and makes ShowDialog return Cancel.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
#End Region

    Friend _selectedItems As String

End Class
