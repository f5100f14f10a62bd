Partial Friend Class PropertyEditorForm
    Private _appearance As GridAppearance
    Private _sourceTable As DataTable

    ''' <summary>
    ''' Applies the settings but leaves the form open, unlike the close button.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ApplySettings()
    End Sub


    ''' <summary>
    ''' Hands the edited appearance to the data table.
    ''' </summary>
    Private Sub ApplySettings()
        If _sourceTable IsNot Nothing Then _sourceTable._frdLookAndFeel = _appearance
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

End Class
