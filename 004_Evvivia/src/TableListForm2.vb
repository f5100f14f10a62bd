''' <summary>
''' A form whose single method, btnClose_Click, closes it.
''' </summary>
Friend Class TableListForm2

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

End Class
