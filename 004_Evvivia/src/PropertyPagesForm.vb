Option Compare Text
''' <summary>
'''属性设置窗体
''' </summary>
Friend Class PropertyPagesForm
  Private panel As ProjectSettings
  Private modified As Boolean
  Private loaded As Boolean

  ''' <summary>
  ''' Settings reach the project only here; editing the property grids alone changes nothing.
  ''' </summary>
  Private Sub ApplyButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    ApplySettings()
  End Sub

  ''' <summary>
  ''' Makes the edited settings the project's settings.
  ''' </summary>
  Private Sub ApplySettings()
    ProjectGlobals.CurrentSettings = panel
    modified = False
  End Sub

  Private Sub PropertyGrid_PropertyValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs)
    ' Only flags a pending change; the value is not applied until ApplySettings runs.
    modified = True
  End Sub
End Class
