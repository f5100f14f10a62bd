Imports Evvivia
Imports System.Reflection

''' <summary>
''' The form designer (项目|主窗体设计): forms designed on their SysForm rows, saved and built again
''' for the run time.
''' </summary>
Public Class FormDesignerTests
    Inherits JobTests

    ''' <summary>
    ''' A designer a failed test left open is closed with the main window; the project is closed,
    ''' so the forms designed here leave the forms of the next test's project.
    ''' </summary>
    Public Overrides Sub Dispose()
        For Each d As frmMdi In Application.OpenForms.OfType(Of frmMdi)().ToList()
            d.Close()
        Next
        ProjectLoader.CloseProject(_form)
        MyBase.Dispose()
    End Sub

    ''' <summary>The designer 主窗体设计 opens, with the form chosen in its form list in front.</summary>
    Private Function OpenDesigner(ByVal formItem As String) As frmMdi
        CommandMenuTests.ClickEntry(_form, "项目", "主窗体设计")
        Dim d As frmMdi = Application.OpenForms.OfType(Of frmMdi)().Last()
        d.objList.SelectedItem = formItem
        Application.DoEvents()
        Return d
    End Function

    Private Shared Sub DoubleClick(ByVal tree As TreeView, ByVal node As TreeNode)
        GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 2, 0, 0)})
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks the command's button on the designer's tool bar.</summary>
    Private Shared Sub Command(ByVal d As frmMdi, ByVal name As String)
        d.C1ToolBar1.Items(name).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Drags the control of the surface in front by (dx, dy) with the left button.</summary>
    Private Shared Function Drag(ByVal d As frmMdi, ByVal name As String, ByVal dx As Integer, ByVal dy As Integer) As ControlPanel
        Dim p As ControlPanel = DirectCast(d.ActiveMdiChild, PixelPickerForm).Panels.First(Function(c) c.Name = name)
        JobFormTests.Raise(p.ChildControl, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
        JobFormTests.Raise(p.ChildControl, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 2 + dx, 2 + dy, 0))
        JobFormTests.Raise(p.ChildControl, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 2 + dx, 2 + dy, 0))
        Return p
    End Function

    <Fact>
    Public Sub NewFormWithABoundTextBoxAndAButtonIsSavedAndOpensAtRunTime()
        Dim d As frmMdi = OpenDesigner("(新建窗体)")
        Assert.Equal("窗体1", d.ActiveMdiChild.Text)
        DoubleClick(d.FieldTree, d.FieldTree.Nodes("维修工单").Nodes("客户姓名"))
        DoubleClick(d.ControlTree, d.ControlTree.Nodes("Button"))
        Command(d, "CommandSave")
        Assert.Equal(3, CInt(Scalar("SELECT COUNT(*) FROM SysForm WHERE Form = '窗体1'")))
        Assert.Equal("维修工单.客户姓名", Scalar("SELECT BindingField FROM SysForm WHERE Form = '窗体1' AND Name = 'TextBox1'"))
        d.Close()
        Dim f As WinForm.Form = GlobalProperties.Forms("窗体1")
        f.Show()
        Application.DoEvents()
        Assert.Equal(GlobalProperties.Tables("维修工单").Current("客户姓名"), DirectCast(f.Controls("TextBox1"), WinForm.Control).BaseControl.Text)
        Assert.Equal("Button1", DirectCast(f.Controls("Button1"), WinForm.Control).BaseControl.Text)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' A control of a project form (in a page of its TabControl) dragged and saved is in its new
    ''' place at run time and when the designer opens the form again.
    ''' </summary>
    <Fact>
    Public Sub MovedControlKeepsItsPlaceAfterReopen()
        Dim d As frmMdi = OpenDesigner("日常工作窗口")
        Assert.Equal(New Point(122, 62), Drag(d, "TextBox18", 30, 20).Location)
        Command(d, "CommandSave")
        d.Close()
        Assert.Equal(122, CInt(Scalar("SELECT X FROM SysForm WHERE Id = 'x0000007'")))
        Assert.Equal(New Point(122, 62), DirectCast(GlobalProperties.Forms("日常工作窗口").Controls("TextBox18"), WinForm.Control).BaseControl.Location)
        d = OpenDesigner("日常工作窗口")
        Dim p As ControlPanel = DirectCast(d.ActiveMdiChild, PixelPickerForm).Panels.First(Function(c) c.Name = "TextBox18")
        Assert.Equal(New Point(122, 62), p.Location)
        Assert.Equal("受理", p.Parent.Text)
        Assert.Equal("", Errors)
        d.Close()
    End Sub

    ''' <summary>
    ''' 撤销 puts a control moved by the mouse or an arrow key back, row and all; a second 撤销 has
    ''' nothing left to take back.
    ''' </summary>
    <Fact>
    Public Sub UndoTakesAMoveBack()
        Dim d As frmMdi = OpenDesigner("日常工作窗口")
        Dim p As ControlPanel = Drag(d, "TextBox18", 30, 20)
        Command(d, "CommandUndo")
        Assert.Equal(New Point(92, 42), p.Location)
        Assert.Equal(92, CInt(p.DataRow("X")))
        Drag(d, "TextBox18", 10, 0)
        Drag(d, "TextBox18", 10, 0)
        Command(d, "CommandUndo")
        Command(d, "CommandUndo")
        Assert.Equal(New Point(102, 42), p.Location)
        JobFormTests.Raise(p.FocusLabel, "OnKeyDown", New System.Windows.Forms.KeyEventArgs(Keys.Down))
        Assert.Equal(New Point(102, 43), p.Location)
        Command(d, "CommandUndo")
        Assert.Equal(New Point(102, 42), p.Location)
        d.Close()
    End Sub

    ''' <summary>
    ''' The layout and binding members of a form's control act on its WinForms control: place and
    ''' size, read-only, tip, the table, row and column it is bound to, its container.
    ''' </summary>
    <Fact>
    Public Sub ControlMembersActOnTheControl()
        Dim c As WinForm.Control = DirectCast(GlobalProperties.Forms("日常工作窗口").Controls("TextBox18"), WinForm.Control)
        c.Location = New Point(100, 50)
        c.Width = 200
        Assert.Equal(New Rectangle(100, 50, 200, c.Height), c.BaseControl.Bounds)
        Assert.Equal(150, c.Left + c.Top)
        c.ReadOnly = BooleanEnum.True
        Assert.True(DirectCast(c.BaseControl, TextBox).ReadOnly)
        c.ToolTip = "姓名"
        Assert.Equal("姓名", c.ToolTip)
        Dim t As Table = GlobalProperties.Tables("维修工单")
        Assert.Same(t, c.BindTable)
        Assert.Equal("客户姓名", c.BindCol.Name)
        Assert.Equal(t.Current("客户姓名"), c.BindRow("客户姓名"))
        Assert.Equal("TabControl1", DirectCast(c.Parent, WinForm.Control).Name)
    End Sub

    ''' <summary>
    ''' A frame drawn on the form selects the controls it touches; 左对齐 gives them the first's left
    ''' edge; 删除 takes them off and 保存 drops their rows.
    ''' </summary>
    <Fact>
    Public Sub FrameSelectsControlsToAlignAndDelete()
        Dim d As frmMdi = OpenDesigner("(新建窗体)")
        DoubleClick(d.ControlTree, d.ControlTree.Nodes("Button"))
        DoubleClick(d.ControlTree, d.ControlTree.Nodes("Label"))
        Drag(d, "Label1", 40, 0)
        Dim s As PixelPickerForm = DirectCast(d.ActiveMdiChild, PixelPickerForm)
        JobFormTests.Raise(s, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 300, 200, 0))
        JobFormTests.Raise(s, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))
        JobFormTests.Raise(s, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Equal(2, d.ControlPropertyGrid.SelectedObjects.Length)
        Command(d, "CommandAlignLeft")
        Assert.Equal({12, 12}, s.Panels.Select(Function(p) p.Left))
        Command(d, "CommandDelete")
        Assert.Empty(s.Panels)
        Command(d, "CommandSave")
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM SysForm WHERE Form = '窗体1'")))
        d.Close()
    End Sub

    ''' <summary>
    ''' A drop-down box's sheet offers the project's forms as its drop form; the field and the drop
    ''' form set in the property grid are saved and the run-time box is built with them.
    ''' </summary>
    <Fact>
    Public Sub DropDownBoxGetsItsFieldAndDropFormFromThePropertyGrid()
        Dim d As frmMdi = OpenDesigner("(新建窗体)")
        DoubleClick(d.ControlTree, d.ControlTree.Nodes("DropDownBox"))
        Dim sheet As DropDownBoxProperty = DirectCast(d.ControlPropertyGrid.SelectedObject, DropDownBoxProperty)
        Dim forms = ComponentModel.TypeDescriptor.GetProperties(sheet)("DropFormName").Converter.GetStandardValues().Cast(Of String)()
        Assert.Contains("客户需求列表", forms)
        sheet.BindingField = "维修工单.客户需求"
        sheet.DropFormName = "客户需求列表"
        JobFormTests.Raise(d.ControlPropertyGrid, "OnPropertyValueChanged", New PropertyValueChangedEventArgs(d.ControlPropertyGrid.SelectedGridItem, ""))
        Command(d, "CommandSave")
        d.Close()
        Assert.Equal("客户需求列表", Scalar("SELECT DropForm FROM SysForm WHERE Form = '窗体1' AND Name = 'DropDownBox1'"))
        Dim box As WinForm.DropDownBox = DirectCast(GlobalProperties.Forms("窗体1").Controls("DropDownBox1"), WinForm.DropDownBox)
        Assert.Equal("客户需求列表", box.DropFormName)
        Assert.Equal("维修工单.客户需求", box.BindingField)
    End Sub

    ''' <summary>
    ''' With Tab顺序 on, the controls clicked come first, in the order clicked; the run-time form
    ''' tabs through them in that order.
    ''' </summary>
    <Fact>
    Public Sub TabOrderFollowsTheClicks()
        Dim d As frmMdi = OpenDesigner("(新建窗体)")
        For Each kind As String In {"Button", "Label", "TextBox"}
            DoubleClick(d.ControlTree, d.ControlTree.Nodes(kind))
        Next
        Command(d, "CommandSetTabIndex")
        Dim s As PixelPickerForm = DirectCast(d.ActiveMdiChild, PixelPickerForm)
        For Each name As String In {"TextBox1", "Button1"}
            JobFormTests.Raise(s.Panels.First(Function(p) p.Name = name).ChildControl, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
        Next
        Assert.Equal({"TextBox1:0", "Button1:1", "Label1:2"}, s.Panels.Select(Function(p) p.Name & ":" & p.TabIndexBox.Text))
        Command(d, "CommandSetTabIndex")
        Command(d, "CommandSave")
        d.Close()
        Dim f As WinForm.Form = GlobalProperties.Forms("窗体1")
        Assert.Equal({0, 1, 2}, {"TextBox1", "Button1", "Label1"}.Select(Function(n) DirectCast(f.Controls(n), WinForm.Control).TabIndex))
    End Sub

    ''' <summary>
    ''' 复制 copies the selected control beside it and 撤销 takes the copy off again; 预览 shows the
    ''' form as designed so far without saving it.
    ''' </summary>
    <Fact>
    Public Sub CopyUndoAndPreviewWithoutSaving()
        Dim d As frmMdi = OpenDesigner("(新建窗体)")
        DoubleClick(d.ControlTree, d.ControlTree.Nodes("Button"))
        d.CommandDouble.PerformClick()
        Dim s As PixelPickerForm = DirectCast(d.ActiveMdiChild, PixelPickerForm)
        Assert.Equal({"Button1:12,12", "Button2:22,22"}, s.Panels.Select(Function(p) p.Name & ":" & p.Left & "," & p.Top))
        Command(d, "CommandUndo")
        Assert.Equal({"Button1"}, s.Panels.Select(Function(p) p.Name))
        d.CommandDouble.PerformClick()
        Command(d, "CommandPreview")
        Dim shown As Form = Application.OpenForms.Cast(Of Form)().Last()
        Assert.Equal({"Button1", "Button2"}, ProjectTests.AllControls(shown).OfType(Of Button)().Select(Function(b) b.Name).OrderBy(Function(t) t))
        shown.Close()
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM SysForm WHERE Form = '窗体1'")))
        d.Close()
    End Sub

    ''' <summary>The grip of a control selected alone sizes it as it is dragged.</summary>
    <Fact>
    Public Sub GripSizesTheSelectedControl()
        Dim d As frmMdi = OpenDesigner("(新建窗体)")
        DoubleClick(d.ControlTree, d.ControlTree.Nodes("Button"))
        Dim s As PixelPickerForm = DirectCast(d.ActiveMdiChild, PixelPickerForm)
        Dim grip As SizerLabel = s.Controls.OfType(Of SizerLabel)().Single()
        Assert.Equal(New Point(128, 32), grip.Location)
        JobFormTests.Raise(grip, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        JobFormTests.Raise(grip, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 41, 11, 0))
        JobFormTests.Raise(grip, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 41, 11, 0))
        Dim p As ControlPanel = s.Panels.Single()
        Assert.Equal(New Size(160, 34), p.Size)
        Assert.Equal({160, 34}, {CInt(p.DataRow("Width")), CInt(p.DataRow("Height"))})
    End Sub
End Class
