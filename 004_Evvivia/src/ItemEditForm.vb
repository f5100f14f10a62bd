Option Compare Text
Imports System.Data.SqlClient
Partial Class ItemEditForm
    Inherits System.Windows.Forms.Form
    Private dr As System.Data.DataRow

    ''' <summary>
    ''' When the form is shown modally, setting Cancel closes it.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
