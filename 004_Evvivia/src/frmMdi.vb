Option Compare Text

Imports C1.Win.C1Command


Partial Friend Class frmMdi

    Friend _isLoaded As Boolean


    ''' <summary>
    ''' Holds a single undo step only; any property grid change discards it.
    ''' </summary>
    Private _undoRecord As IUndoBase
    Private _removeOnUndo As Boolean

    Private Sub Command_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles CommandSave.Click, CommandDelete.Click, CommandUndo.Click,
            CommandAlignLeft.Click, CommandAlignRight.Click, CommandAlignTop.Click, CommandAlignBottom.Click, CommandSameWidth.Click, CommandSameHeight.Click,
            CommandSameSize.Click, CommandSameVerticalSpace.Click, CommandSameHorizontalSpace.Click, CommandSameFont.Click, CommandExit.Click, CommandSetTabIndex.Click,
            CommandPreview.Click, CommandDouble.Click, CommandSaveAsFile.Click, CommandCreateFromFile.Click, CommandTemplate.Click, cmdPageSetup.Click, cmdExportCode.Click,
            CommandHelp.Click, CommandAbout.Click
        OOlO(DirectCast(sender, C1Command))
    End Sub

    ''' <summary>
    ''' The designer's commands on the form in front (the active surface): 保存, 删除, 撤销 (the one
    ''' recorded step, which is then gone), the align and same-size commands, 另存为文件 and 模板
    ''' (its design to a file; 模板 to the project's template, which new forms copy), 页面设置,
    ''' 导出代码 (its saved event code); 从文件创建 (a form from such a file), 帮助, 关于, 退出.
    ''' </summary>
    Private Sub OOlO(ByVal command As C1Command)
        Dim surface As PixelPickerForm = TryCast(Me.ActiveMdiChild, PixelPickerForm)
        Select Case command.Name
            Case "CommandExit"
                Me.Close()
                Return
            Case "CommandHelp"
                Help.ShowHelp(Me, _helpFilePath)
                Return
            Case "CommandAbout"
                MessageBox.Show(Me, Application.ProductName & " " & Application.ProductVersion, CommandAbout.Text)
                Return
            Case "CommandCreateFromFile"
                Using dialog As New OpenFileDialog With {.Filter = "窗体文件|*.xml"}
                    If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
                    objList.Items.Add(PixelPickerForm.NewForm(_rows, dialog.FileName)("Name").ToString())
                    objList.SelectedIndex = objList.Items.Count - 1
                End Using
                Return
        End Select
        If surface Is Nothing Then Return
        Select Case command.Name
            Case "CommandSaveAsFile"
                Using dialog As New SaveFileDialog With {.Filter = "窗体文件|*.xml"}
                    If dialog.ShowDialog(Me) = DialogResult.OK Then surface.SaveToFile(dialog.FileName)
                End Using
            Case "CommandTemplate"
                surface.SaveToFile(IO.Path.Combine(ProjectPath, FormTemplateFile))
            Case "cmdPageSetup"
                surface.PageSetup()
            Case "cmdExportCode"
                ExportEventCode(ViewCodeType.Form, surface.Text)
            Case "CommandUndo"
                If _undoRecord Is Nothing Then Return
                _undoRecord.Undo()
                _undoRecord = Nothing
            Case "CommandSave"
                surface.Save()
            Case "CommandDelete"
                surface.DeleteSelected()
                _undoRecord = Nothing
            Case "CommandPreview"
                surface.Preview()
            Case "CommandDouble"
                _undoRecord = surface.Duplicate()
            Case "CommandSetTabIndex"
                command.Checked = Not command.Checked
                If command.Checked Then surface.StartSetTabOrder() Else surface.StopSetTabOrder()
            Case Else
                surface.Arrange(command.Name)
                _undoRecord = Nothing
        End Select
        surface.ShowSheets()
    End Sub

    Private Sub ControlPropertyGrid_Changed(ByVal sender As Object, ByVal e As PropertyValueChangedEventArgs) Handles ControlPropertyGrid.PropertyValueChanged, ControlEventGrid.PropertyValueChanged
        _undoRecord = Nothing '有新操作记录时，都应删除以前的
        TryCast(Me.ActiveMdiChild, PixelPickerForm)?.ApplySheets(e.ChangedItem)
        ShowEventCode()
    End Sub

    ' True while txtEventCode is being filled with the chosen event's code.
    Private _showingCode As Boolean

    ''' <summary>
    ''' The event page: the code of the event chosen in ControlEventGrid (of the selected control or
    ''' the form) shows in txtEventCode, where it is edited (or in CodeEditorForm2 from the grid).
    ''' </summary>
    Private Function ChosenEvent() As System.ComponentModel.PropertyDescriptor
        Dim item As GridItem = ControlEventGrid.SelectedGridItem
        If item Is Nothing OrElse item.PropertyDescriptor Is Nothing OrElse item.PropertyDescriptor.PropertyType IsNot GetType(EventString) Then Return Nothing
        Return item.PropertyDescriptor
    End Function

    Private Sub ShowEventCode() Handles ControlEventGrid.SelectedGridItemChanged, ControlEventGrid.SelectedObjectsChanged
        Dim chosen As System.ComponentModel.PropertyDescriptor = ChosenEvent()
        _showingCode = True
        txtEventCode.ReadOnly = chosen Is Nothing OrElse chosen.IsReadOnly
        txtEventCode.Text = If(chosen Is Nothing OrElse ControlEventGrid.SelectedObject Is Nothing, "", Convert.ToString(chosen.GetValue(ControlEventGrid.SelectedObject)))
        _showingCode = False
    End Sub

    ''' <summary>
    ''' The code typed is the chosen event's code of the selected objects.
    ''' </summary>
    Private Sub txtEventCode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtEventCode.TextChanged
        Dim chosen As System.ComponentModel.PropertyDescriptor = ChosenEvent()
        If _showingCode OrElse chosen Is Nothing OrElse chosen.IsReadOnly Then Return
        For Each o As Object In If(ControlEventGrid.SelectedObjects, {})
            chosen.SetValue(o, New EventString(txtEventCode.Text))
        Next
    End Sub

    ''' <summary>
    ''' Keeps the step 撤销 takes back.
    ''' </summary>
    Friend Sub Record(ByVal undo As IUndoBase)
        _undoRecord = undo
    End Sub

    ''' <summary>
    ''' The project's SysForm rows, its forms in the form list (new forms first), the control kinds
    ''' in the toolbox and the tables with their fields in the field tree.
    ''' </summary>
    Private Sub frmMdi_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        _rows = ProjectLoader.FormRows()
        objList.Items.Add(NewFormItem)
        For Each r As System.Data.DataRow In _rows.Select("Type = " & CInt(ControlTypeEnum.Form), "Name")
            objList.Items.Add(r("Name").ToString())
        Next
        For Each kind As ControlTypeEnum In {ControlTypeEnum.Label, ControlTypeEnum.TextBox, ControlTypeEnum.Button, ControlTypeEnum.CheckBox, ControlTypeEnum.ComboBox,
                                             ControlTypeEnum.NumericComboBox, ControlTypeEnum.DateTimePicker, ControlTypeEnum.DropDownBox, ControlTypeEnum.PictureBox,
                                             ControlTypeEnum.TabControl, ControlTypeEnum.TreeView, ControlTypeEnum.WebBrowser, ControlTypeEnum.Table, ControlTypeEnum.RadioButton, ControlTypeEnum.GroupBox,
                                             ControlTypeEnum.Panel, ControlTypeEnum.SplitContainer, ControlTypeEnum.TopicBar, ControlTypeEnum.NavBar, ControlTypeEnum.ProgressBar, ControlTypeEnum.TrackBar,
                                             ControlTypeEnum.Chart, ControlTypeEnum.PictureViewer, ControlTypeEnum.FileManager, ControlTypeEnum.Painter, ControlTypeEnum.Line, ControlTypeEnum.BarCode,
                                             ControlTypeEnum.RecordGrid, ControlTypeEnum.TimeSpanBox}
            ControlTree.Nodes.Add(kind.ToString(), kind.ToString()).Tag = kind
        Next
        For Each t As DataTable In If(GlobalProperties.DataTables, New DataTableCollection)
            Dim node As TreeNode = FieldTree.Nodes.Add(t.Name, t.Name)
            For Each c As DataCol In t.DataCols
                node.Nodes.Add(c.Name, c.Name)
            Next
        Next
        _isLoaded = True
    End Sub

    Private Const NewFormItem As String = "(新建窗体)"

    ''' <summary>
    ''' The SysForm rows being designed.
    ''' </summary>
    Private _rows As System.Data.DataTable

    ''' <summary>
    ''' The form chosen in the list comes to the front (opened on a surface the first time); 新建窗体
    ''' makes a new form and lists it.
    ''' </summary>
    Private Sub objList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles objList.SelectedIndexChanged
        If objList.SelectedIndex < 0 Then Return
        If objList.SelectedIndex = 0 Then
            Dim row As System.Data.DataRow = PixelPickerForm.NewForm(_rows)
            objList.Items.Add(row("Name").ToString())
            objList.SelectedIndex = objList.Items.Count - 1
            Return
        End If
        Dim name As String = objList.Text
        Dim surface As PixelPickerForm = Me.MdiChildren.OfType(Of PixelPickerForm)().FirstOrDefault(Function(f) f.Text = name)
        If surface Is Nothing Then
            surface = New PixelPickerForm(_rows, _rows.Rows.Cast(Of System.Data.DataRow)().First(Function(r) r.RowState <> System.Data.DataRowState.Deleted AndAlso CInt(r("Type")) = ControlTypeEnum.Form AndAlso r("Name").ToString() = name))
            surface.MdiParent = Me
            surface.Show()
        End If
        surface.Activate()
    End Sub

    ''' <summary>
    ''' A control kind double-clicked in the toolbox is added to the form in front.
    ''' </summary>
    Private Sub ControlTree_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles ControlTree.NodeMouseDoubleClick
        Dim surface As PixelPickerForm = TryCast(Me.ActiveMdiChild, PixelPickerForm)
        If surface IsNot Nothing Then Record(surface.AddControl(CType(e.Node.Tag, ControlTypeEnum), ""))
    End Sub

    ''' <summary>
    ''' A field double-clicked in the field tree is added to the form in front as a text box bound
    ''' to it.
    ''' </summary>
    Private Sub FieldTree_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles FieldTree.NodeMouseDoubleClick
        Dim surface As PixelPickerForm = TryCast(Me.ActiveMdiChild, PixelPickerForm)
        If surface IsNot Nothing AndAlso e.Node.Parent IsNot Nothing Then Record(surface.AddControl(ControlTypeEnum.TextBox, e.Node.Parent.Text & "." & e.Node.Text))
    End Sub


End Class
