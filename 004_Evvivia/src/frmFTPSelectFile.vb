Option Compare Text
Friend Class frmFTPSelectFile
    Private WithEvents ftp As FTPClient
    Friend Filenames As List(Of String)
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
End Class
