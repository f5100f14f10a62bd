Partial Class FlexGridForm

    ''' <summary>
    ''' 确定: the rows as edited in the grid are taken.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        C1FlexGrid1.EndEdit()
        DialogResult = DialogResult.OK
    End Sub

End Class
