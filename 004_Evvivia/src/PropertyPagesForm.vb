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
    ShowPages()
    loaded = True
  End Sub

  ''' <summary>
  ''' Each page shows its groups (Category) of the settings: 项目属性 the settings, the others the
  ''' event properties, whose code the box under the grid shows and edits.
  ''' </summary>
  Private Sub ShowPages()
    PropertyGrid1.SelectedObject = Settings(False, "#.*")
    PropertyGrid2.SelectedObject = Settings(True, "#、加载", "#、切换", "#、保存", "#、网络", "#、其他")
    PropertyGrid3.SelectedObject = Settings(True, "[A-Z].*")
    PropertyGrid4.SelectedObject = Settings(True, "Excel报表")
    PropertyGrid6.SelectedObject = Settings(False, "监视器")
    PropertyGrid5.SelectedObject = Settings(True, "#、短信猫", "#、指纹采集器", "#、串口")
    PropertyGrid7.SelectedObject = Settings(True, "监视器")
  End Sub

  Private Function Settings(ByVal events As Boolean, ByVal ParamArray categories() As String) As DescriptorWrapper
    Return New DescriptorWrapper(panel, ComponentModel.TypeDescriptor.GetProperties(panel).Cast(Of ComponentModel.PropertyDescriptor)().Where(Function(p) p.IsBrowsable AndAlso (p.PropertyType Is GetType(EventString)) = events AndAlso categories.Any(Function(c) p.Category Like c)).Select(Function(p) p.Name).ToArray())
  End Function

  ''' <summary>
  ''' The code of the event chosen in the grid, in the box beside it.
  ''' </summary>
  Private Sub PropertyGrid_SelectedGridItemChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PropertyGrid2.SelectedGridItemChanged, PropertyGrid3.SelectedGridItemChanged, PropertyGrid4.SelectedGridItemChanged, PropertyGrid5.SelectedGridItemChanged, PropertyGrid7.SelectedGridItemChanged, PropertyGrid2.SelectedObjectsChanged, PropertyGrid3.SelectedObjectsChanged, PropertyGrid4.SelectedObjectsChanged, PropertyGrid5.SelectedObjectsChanged, PropertyGrid7.SelectedObjectsChanged, PropertyGrid2.PropertyValueChanged, PropertyGrid3.PropertyValueChanged, PropertyGrid4.PropertyValueChanged, PropertyGrid5.PropertyValueChanged, PropertyGrid7.PropertyValueChanged
    Dim box As RichTextBox = DirectCast(DirectCast(sender, Control).Parent.Parent, SplitContainer).Panel2.Controls(0)
    Dim p As ComponentModel.PropertyDescriptor = DirectCast(sender, PropertyGrid).SelectedGridItem?.PropertyDescriptor
    box.Tag = Nothing
    box.Text = If(p Is Nothing, "", CStr(DirectCast(p.GetValue(panel), EventString)))
    box.ReadOnly = p Is Nothing
    box.Tag = p
  End Sub

  Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCode2.TextChanged, txtCode3.TextChanged, txtCode4.TextChanged, txtCode5.TextChanged, txtCode7.TextChanged
    Dim p As ComponentModel.PropertyDescriptor = DirectCast(sender, Control).Tag
    If p Is Nothing Then Return
    p.SetValue(panel, New EventString(DirectCast(sender, Control).Text))
    modified = True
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
    ProjectCode.SaveEvents()
    ProjectCode.Compile()
    Syscmd.Project.ApplySettings(_mainForm)
    panel = CopyOf(panel)
    ShowPages()
    modified = False
  End Sub

  Private Sub PropertyGrid_PropertyValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged, PropertyGrid2.PropertyValueChanged, PropertyGrid3.PropertyValueChanged, PropertyGrid4.PropertyValueChanged, PropertyGrid5.PropertyValueChanged, PropertyGrid6.PropertyValueChanged, PropertyGrid7.PropertyValueChanged
    ' Only flags a pending change; the value is not applied until ApplySettings runs.
    modified = True
  End Sub
End Class
