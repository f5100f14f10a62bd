Option Compare Text

Imports System.Data.Odbc


Public Class frmSetUserDataTable

	Private connection As OdbcConnection
	Private dataTable As DataTable

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting DialogResult closes a modal dialog, and ShowDialog then returns Cancel.
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
