Imports Evvivia
Imports System.Reflection

''' <summary>
''' Event code of designed forms, controls and ribbon items, written on the designers' event pages,
''' kept with the project, compiled and bound at run time.
''' </summary>
Public Class EventCodeTests
    Inherits JobTests

    Public Sub New()
        _mainForm = _form
    End Sub

    Public Overrides Sub Dispose()
        For Each d As frmMdi In Application.OpenForms.OfType(Of frmMdi)().ToList()
            d.Close()
        Next
        ProjectLoader.CloseProject(_form)
        _mainForm = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>Chooses the entry of the property grid whose property is named so (among the categories' entries).</summary>
    Friend Shared Sub ChooseEvent(ByVal grid As PropertyGrid, ByVal name As String)
        Dim root As GridItem = grid.SelectedGridItem
        While root.Parent IsNot Nothing
            root = root.Parent
        End While
        Dim find As Func(Of GridItem, GridItem) = Nothing
        find = Function(item As GridItem) If(item.PropertyDescriptor IsNot Nothing AndAlso item.PropertyDescriptor.Name = name, item,
                                             If(item.GridItemType = GridItemType.Property, Nothing, item.GridItems.Cast(Of GridItem)().Select(find).FirstOrDefault(Function(x) x IsNot Nothing)))
        grid.SelectedGridItem = find(root)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' 主窗体设计: a Click written on the event page for a new form's button, and a CheckedChanged for its
    ''' check box, are kept with the project and run when the button is clicked and the box checked on
    ''' the run-time form.
    ''' </summary>
    <Fact>
    Public Sub ClickWrittenForADesignedButtonRunsAtRunTime()
        CommandMenuTests.ClickEntry(_form, "项目", "主窗体设计")
        Dim d As frmMdi = Application.OpenForms.OfType(Of frmMdi)().Last()
        d.objList.SelectedItem = "(新建窗体)"
        Application.DoEvents()
        GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d.ControlTree, {New TreeNodeMouseClickEventArgs(d.ControlTree.Nodes("Button"), MouseButtons.Left, 2, 0, 0)})
        Application.DoEvents()
        ChooseEvent(d.ControlEventGrid, "Click")
        d.txtEventCode.Text = "e.Sender.Text = ""已单击"""
        GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d.ControlTree, {New TreeNodeMouseClickEventArgs(d.ControlTree.Nodes("CheckBox"), MouseButtons.Left, 2, 0, 0)})
        Application.DoEvents()
        ChooseEvent(d.ControlEventGrid, "CheckedChanged")
        d.txtEventCode.Text = "e.Sender.Text = ""已选中"""
        d.C1ToolBar1.Items("CommandSave").PerformClick()
        d.Close()
        Assert.Equal("e.Sender.Text = ""已单击""", Scalar("SELECT Config FROM SysProject WHERE Name LIKE 'ObjectEvent.Click_%'"))
        Dim f As WinForm.Form = GlobalProperties.Forms("窗体1")
        f.Show()
        Application.DoEvents()
        Dim button As Control = DirectCast(f.Controls("Button1"), WinForm.Control).BaseControl
        JobFormTests.Raise(button, "OnClick", EventArgs.Empty)
        Assert.Equal("已单击", button.Text)
        Dim box As CheckBox = DirectCast(f.Controls("CheckBox1"), WinForm.Control).BaseControl
        box.Checked = True
        Assert.Equal("已选中", box.Text)
        Assert.True(Errors = "", Errors)
    End Sub

    ''' <summary>
    ''' 功能区设计: a Click written on the event page for a new ribbon button runs when the button is
    ''' clicked after 确定.
    ''' </summary>
    <Fact>
    Public Sub ClickWrittenForANewRibbonButtonRunsAfterSave()
        JobTablesTests.Later(Function()
                                 Dim d As RibbonItemsForm = Application.OpenForms.OfType(Of RibbonItemsForm)().FirstOrDefault()
                                 If d Is Nothing OrElse Not d.Visible Then Return False
                                 d.ItemList.SelectedIndex = 1
                                 d.btnAddItem.PerformClick()
                                 d.ContextMenuStrip1.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = "按钮").PerformClick()
                                 d.ContextMenuStrip1.Close()
                                 CallByName(d.PropertyGrid1.SelectedObject, "Text", CallType.Let, "试验")
                                 ChooseEvent(d.PropertyGrid2, "Click")
                                 d.txtCode.Text = "RibbonMenu.StatusBar.Message1 = ""已单击"""
                                 d.btnOK.PerformClick()
                                 Return True
                             End Function)
        CommandMenuTests.ClickEntry(_form, "项目", "功能区设计")
        CommandMenuTests.ClickEntry(_form, "工单", "试验")
        Assert.Equal("已单击", RibbonMenu.StatusBar.Message1)
        Assert.True(Errors = "", Errors)
    End Sub

End Class
