Public Class frmTableColumnSlector
    Inherits System.Windows.Forms.Form

    Private Table As Table
    Private DT As DataTable
    Friend Cols As String
    Private _state As Boolean


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' On a modal form, setting DialogResult closes it, so ShowDialog returns Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
