Imports Evvivia
Imports System.Reflection

''' <summary>
''' The code editors' help panel (CodeHelpPanel) in the command window (项目|命令窗口) and the event code
''' editor (CodeEditorForm2): its edit menu, and its pages putting the project's items into the code.
''' </summary>
Public Class CodeHelpTests
    Inherits JobTests

    Public Sub New()
        _mainForm = _form
    End Sub

    Public Overrides Sub Dispose()
        ProjectCodeTests.Dialog(Of CodeOutputForm)()?.Close()
        _mainForm = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>The command window's help panel, opened from its entry.</summary>
    Private Function Panel() As CodeHelpPanel
        CommandMenuTests.ClickEntry(_form, "项目", "命令窗口")
        Return ProjectCodeTests.Dialog(Of CodeOutputForm)().MyCodeEditor21
    End Function

    ''' <summary>Double-clicks the list's item (selected first) and gives the editor's text.</summary>
    Private Shared Function Insert(ByVal p As CodeHelpPanel, ByVal list As ListBox, ByVal item As String) As String
        p.Editor.Clear()
        list.SelectedItem = item
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {EventArgs.Empty})
        Return p.Editor.Text
    End Function

    ''' <summary>
    ''' 注释 marks each line the selection touches and 取消注释 takes the mark off again; 剪切 and 粘贴
    ''' move the selected text through the clipboard, 撤销/重做 take the last change back and again, 全选 selects all.
    ''' </summary>
    <Fact>
    Public Sub EditMenuCommentsCutsPastesAndUndoes()
        Dim p As CodeHelpPanel = Panel()
        Assert.Same(p.EditMenu, p.Editor.ContextMenuStrip)
        p.Editor.Text = "Dim a = 1" & vbLf & "  a += 1" & vbLf & "Return a"
        p.Editor.Select(3, 10)
        p.zhushiMenuItem.PerformClick()
        Assert.Equal("'Dim a = 1" & vbLf & "  'a += 1" & vbLf & "Return a", p.Editor.Text)
        p.UndozhushiMenuItem.PerformClick()
        Assert.Equal("Dim a = 1" & vbLf & "  a += 1" & vbLf & "Return a", p.Editor.Text)
        p.Editor.Select(0, 4)
        p.CutMenuItem.PerformClick()
        Assert.Equal("a = 1", p.Editor.Lines(0))
        p.Editor.Select(p.Editor.TextLength, 0)
        p.PasteMenuItem.PerformClick()
        Assert.Equal("Return aDim ", p.Editor.Lines(2))
        p.UndoMenuItem.PerformClick()
        Assert.Equal("Return a", p.Editor.Lines(2))
        p.RedoMenuItem.PerformClick()
        Assert.Equal("Return aDim ", p.Editor.Lines(2))
        p.SelectAllMenuItem.PerformClick()
        Assert.Equal(p.Editor.Text, p.Editor.SelectedText)
    End Sub

    ''' <summary>
    ''' Each page lists the open project's items and a double-click puts the item's code at the caret:
    ''' a table's column (quoted as chosen), a form's control (declared or referred to), a ribbon item,
    ''' a variable and a shared function.
    ''' </summary>
    <Fact>
    Public Sub PagesInsertTheProjectsItems()
        GlobalProperties.Vars("单号") = 1
        SaveConfigValue(ProjectCode.SharedCodeKey, "Public Function Twice(ByVal x As Integer) As Integer" & vbLf & "Return x * 2" & vbLf & "End Function")
        ProjectCode.Compile()
        Dim p As CodeHelpPanel = Panel()
        Assert.Equal({"字段", "窗口", "菜单", "事件", "变量", "函数"}, p.C1DockingTab1.TabPages.Cast(Of Control)().Select(Function(c) c.Text))
        p.cmbDataTables.SelectedItem = "维修工单"
        Assert.Contains("工单编号", p.lstFields.Items.Cast(Of String)())
        Assert.Equal("""工单编号""", Insert(p, p.lstFields, "工单编号"))
        p.rdoNone.Checked = True
        Assert.Equal("工单编号", Insert(p, p.lstFields, "工单编号"))
        Dim form As WinForm.Form = GlobalProperties.Forms.First()
        Dim ctl As WinForm.Control = form.Controls.First()
        p.cmbForms.SelectedItem = form.Name
        p.lstControlType.SelectedItem = "WinForm." & ctl.GetType().Name
        p.chkDimctl.Checked = True
        Assert.Equal("Dim " & ctl.Name & " As WinForm." & ctl.GetType().Name & " = Forms(""" & form.Name & """).Controls(""" & ctl.Name & """)", Insert(p, p.lstControls, ctl.Name))
        p.chkDimctl.Checked = False
        p.chkDirectCtl.Checked = True
        Assert.Equal("Forms(""" & form.Name & """).Controls(""" & ctl.Name & """)", Insert(p, p.lstControls, ctl.Name))
        Dim node As TreeNode = p.MenuTree.Nodes.Cast(Of TreeNode)().SelectMany(Function(t) t.Nodes.Cast(Of TreeNode)()).SelectMany(Function(g) g.Nodes.Cast(Of TreeNode)()).First()
        p.chkMenuDirect.Checked = True
        p.Editor.Clear()
        GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(p.MenuTree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 2, 0, 0)})
        Dim item As Object = ProjectCode.RunCommand(p.Editor.Text)
        Assert.Equal(node.Text, item.Text)
        Assert.Equal("Vars(""单号"")", Insert(p, p.lstVars, "单号"))
        Assert.Equal("Twice(x)", Insert(p, p.lstFunctions, "Twice(x)"))
    End Sub

    ''' <summary>
    ''' 文件|项目属性: opens the code editor of the event (on the grid of the page given), runs act on it
    ''' and cancels the dialog; the code the editor gives back.
    ''' </summary>
    Friend Shared Function EditEvent(ByVal form As frmMain, ByVal page As Integer, ByVal grid As Func(Of PropertyPagesForm, PropertyGrid), ByVal name As String, ByVal act As Action(Of CodeEditorForm2)) As Object
        Dim code As Object = Nothing
        JobTablesTests.Later(Function()
                                 Dim f As CodeEditorForm2 = ProjectCodeTests.Dialog(Of CodeEditorForm2)()
                                 If f Is Nothing Then Return False
                                 act(f)
                                 Return True
                             End Function)
        JobTablesTests.Later(Function()
                                 Dim f As PropertyPagesForm = ProjectCodeTests.Dialog(Of PropertyPagesForm)()
                                 If f Is Nothing Then Return False
                                 f.C1DockingTab1.SelectedTabIndex = page
                                 Application.DoEvents()
                                 EventCodeTests.ChooseEvent(grid(f), name)
                                 Dim item As GridItem = grid(f).SelectedGridItem
                                 code = item.PropertyDescriptor.GetEditor(GetType(Drawing.Design.UITypeEditor)).EditValue(DirectCast(item, ComponentModel.ITypeDescriptorContext), Nothing, item.Value)
                                 f.btnCancel.PerformClick()
                                 Return True
                             End Function)
        CommandMenuTests.ClickEntry(form, "文件", "项目属性")
        Return code
    End Function

    ''' <summary>
    ''' The event code editor opened from 项目属性's grid lists the members of the event's argument e.
    ''' </summary>
    <Fact>
    Public Sub EventPageListsTheEventArguments()
        Dim events As New List(Of String)
        Dim code As Object = EditEvent(_form, 1, Function(f) f.PropertyGrid2, "BeforeOpenProject",
                                       Sub(f)
                                           events.AddRange(f.MyCodeEditor1.lstEvents.Items.Cast(Of String)())
                                           f.MyCodeEditor1.lstEvents.SelectedItem = "e.Cancel"
                                           GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.MyCodeEditor1.lstEvents, {EventArgs.Empty})
                                           f.Button1.PerformClick()
                                       End Sub)
        Assert.Contains("e.Cancel", events)
        Assert.Equal("e.Cancel", code.ToString())
    End Sub

End Class
