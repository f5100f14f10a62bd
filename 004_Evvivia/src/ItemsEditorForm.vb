' Holds an items DataTable, a DataView over it and a CurrencyManager, and closes the form on
' cancel.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command

Friend Class ItemsEditorForm
    Private dtItems As DataTable
    Private dvItems As System.Data.DataView

    Private WithEvents Cm As System.Windows.Forms.CurrencyManager
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
End Class
