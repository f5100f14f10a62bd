Friend Class CodeEditorForm
    Dim codeTable As DataTable

    Dim gridTable As GridTable

    Dim codeText As String
    Dim originalCode As String
    Dim isLoaded As Boolean
    Dim propertiesChanged As Boolean

    Dim isClosing As Boolean

    ''' <summary>
    ''' Matches the event-handler signature so UpdateView can be attached to events.
    ''' </summary>
    Private Sub HandleUpdate(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UpdateView()
    End Sub

    ''' <summary>
    ''' Shows the current values in both property grids again.
    ''' </summary>
    Private Sub UpdateView()
        PropertyGrid1.Refresh()
        PropertyGrid2.Refresh()
    End Sub

    Private Sub RefreshForm(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Only sets a flag; the changed value is not applied here.
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanged(ByVal sender As Object, ByVal e As PropertyValueChangedEventArgs)
        propertiesChanged = True
    End Sub

End Class
