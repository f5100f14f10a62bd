Imports System.Reflection
Imports Evvivia

''' <summary>
''' Behind the key check: the forms of the shipped work-order project, built from its SysForm rows,
''' open with their controls in place, show the bound row and run the handlers of 002 (found by
''' the program's own joining) when their events happen.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' Main window shared by the constructor and Dispose; the project is opened into it, and it
    ''' owns the run-time forms these tests show.
    ''' </summary>
    Private ReadOnly _form As New frmMain

    ''' <summary>
    ''' Opens the project from the path CopyProject returns, then shows the main window; DoEvents
    ''' lets the queued window messages run before any test touches a form.
    ''' </summary>
    Public Sub New()
        ProjectLoader.OpenProject(_form, ProjectTests.CopyProject())
        _form.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Every project form is closed before the main window, so no run-time form is left open once
    ''' that window is gone.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As WinForm.Form In GlobalProperties.Forms
            f.Close()
        Next
        _form.Close()
        _form.Dispose()
    End Sub

    ''' <summary>
    ''' Returns Object, so callers reach members such as Value, Text and BaseControl by late
    ''' binding; an unknown form or control name fails here in the collection lookup.
    ''' </summary>
    Friend Shared Function Ctl(ByVal form As String, ByVal name As String) As Object
        Return GlobalProperties.Forms(form).Controls(name)
    End Function

    <Fact>
    Public Sub EveryFormOpensAndCloses()
        Dim count As Integer
        For Each f As WinForm.Form In GlobalProperties.Forms
            ' The form is shown at (0, 0); DoEvents lets its Load and layout run before Opened and
            ' the controls are checked.
            f.Show(0, 0)
            Application.DoEvents()
            Assert.True(f.Opened, f.Name)
            ' Each control must report this form as its own, and its WinForms control must already
            ' sit inside a window.
            Assert.True(f.Controls.All(Function(c) c.Form Is f AndAlso c.BaseControl.FindForm() IsNot Nothing), f.Name)
            f.Close()
            Application.DoEvents()
            Assert.False(f.Opened, f.Name)
            count += 1
        Next
        ' One pass per form in GlobalProperties.Forms, so the project must hold exactly 63 forms.
        Assert.Equal(63, count)
        Assert.IsType(Of WinForm.Button)(Ctl("密码修改", "Button确定"))
    End Sub

    Private Shared Sub Click(ByVal form As String, ByVal button As String)
        ' PerformClick on the WinForms button raises Click as a user's click does; DoEvents lets
        ' the project's handler finish before the caller asserts.
        DirectCast(Ctl(form, button).BaseControl, System.Windows.Forms.Button).PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub BoundControlsShowTheCurrentRowAndANavigationButtonMovesIt()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        GlobalProperties.Forms("日常工作窗口").Show()
        Application.DoEvents()
        ' Row 0 is 王先生; Button末条1 moves to the last row, and position 2 shows the table holds
        ' three rows.
        t.Position = 0
        Assert.Equal("王先生", Ctl("日常工作窗口", "TextBox18").Value)
        Click("日常工作窗口", "Button末条1")
        Assert.Equal(2, t.Position)
        Assert.Equal("刘先生", Ctl("日常工作窗口", "TextBox18").Value)
        Assert.Equal("新装", Ctl("日常工作窗口", "DropBox1").Value)
        ' Binding works both ways: a value typed into the control is written to the current row,
        ' and a value set on the row shows in the control.
        Ctl("日常工作窗口", "TextBox19").Value = "13900009999"
        Assert.Equal("13900009999", t.Current("客户电话"))
        t.Current("客户姓名") = "刘女士"
        Assert.Equal("刘女士", Ctl("日常工作窗口", "TextBox18").Text)
    End Sub

    <Fact>
    Public Sub PickerNodeClickSetsTheDropDownBoxAndTheRow()
        GlobalProperties.Forms("日常工作窗口").Show()
        Application.DoEvents()
        GlobalProperties.Tables("维修工单").Position = 1
        Dim box As WinForm.DropDownBox = Ctl("日常工作窗口", "DropBox5")
        ' Opening the drop-down shows the form 产品种类列表 as the box's drop form.
        box.BaseControl.OpenDropDown()
        Application.DoEvents()
        Assert.True(GlobalProperties.Forms("产品种类列表").Opened)
        Dim tree As System.Windows.Forms.TreeView = Ctl("产品种类列表", "TreeView1").BaseControl
        Dim node As System.Windows.Forms.TreeNode = tree.Nodes.Cast(Of System.Windows.Forms.TreeNode)().First(Function(n) n.Text = "冰箱")
        ' NodeMouseClick has no public way to be raised, so the protected OnNodeMouseClick is
        ' invoked by reflection with a single left click.
        GetType(System.Windows.Forms.TreeView).GetMethod("OnNodeMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)})
        Application.DoEvents()
        Assert.Equal("冰箱", box.Value)
        Assert.Equal("冰箱", GlobalProperties.Tables("维修工单").Current("产品种类"))
        ' Picking a node writes the value to the box and the row and closes the drop form.
        Assert.False(GlobalProperties.Forms("产品种类列表").Opened)
    End Sub

    <Fact>
    Public Sub FormTableEventAndButtonClickRunTheirHandlers()
        GlobalProperties.Forms("选择配件").Show()
        Application.DoEvents()
        GlobalProperties.Tables("维修工单").Position = 0
        GlobalProperties.Tables("选择配件_Table1").Position = 2
        ' 003's CurrentChanged of the form table moves the table 配件 to the same part.
        Assert.Equal("P003", GlobalProperties.Tables("配件").Current("内部代码"))
        Click("选择配件", "Button选择")
        Assert.Equal(1, GlobalProperties.Tables("选择配件_Table2").Rows.Count)
        Assert.Equal("排水泵", GlobalProperties.DataTables("选择配件").Find("编号 = 3")("产品名称"))
        Assert.Equal("1", Ctl("选择配件", "Label5").Text)
    End Sub
End Class
