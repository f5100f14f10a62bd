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
  Private Sub ApplyButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
    ApplySettings()
  End Sub

  ''' <summary>
  ''' The grid edits a copy of the project's settings.
  ''' </summary>
  Private Sub PropertyPagesForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    panel = CopyOf(CurrentSettings)
    PropertyGrid1.SelectedObject = panel
    loaded = True
  End Sub

  ''' <summary>
  ''' A copy of the settings (member by member) for the grid to edit.
  ''' </summary>
  Private Shared Function CopyOf(ByVal settings As ProjectSettings) As ProjectSettings
    Return DirectCast(GetType(Object).GetMethod("MemberwiseClone", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(settings, Nothing), ProjectSettings)
  End Function

  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
    If modified Then ApplySettings()
    DialogResult = DialogResult.OK
  End Sub

  ''' <summary>
  ''' Makes the edited settings the project's settings, keeps them with the project and puts them
  ''' in force in the main window.
  ''' </summary>
  Private Sub ApplySettings()
    ProjectGlobals.CurrentSettings = panel
    SaveSettings(panel)
    Syscmd.Project.ApplySettings(_mainForm)
    panel = CopyOf(panel)
    PropertyGrid1.SelectedObject = panel
    modified = False
  End Sub

  Private Sub PropertyGrid_PropertyValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged
    ' Only flags a pending change; the value is not applied until ApplySettings runs.
    modified = True
  End Sub
End Class
