' Sets the dialog result to OK or Cancel in its two button handlers and holds a text setting for
' callers to read or write.
Option Compare Text

Friend Class TaskTreeForm

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.OK
    End Sub

    Friend Property Setting As String

    ''' <summary>
    ''' A property tab change is received and ignored.
    ''' </summary>
    Private Sub OnPropertyTabChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.PropertyTabChangedEventArgs)
    End Sub

End Class
