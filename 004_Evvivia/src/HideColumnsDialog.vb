Imports System.ComponentModel.Design

''' <summary>
''' Dialog listing table columns with checkboxes, for choosing which columns to hide.
''' </summary>
Class HideColumnsDialog
    Private tb As Table

    Private Sub Button2_Click_1(ByVal sender As Object, ByVal e As EventArgs)
        ' Closes the dialog; nothing in this handler changes tb.
        Me.Close()
    End Sub

End Class
