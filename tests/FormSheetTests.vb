Imports Evvivia

''' <summary>
''' The form designer's property sheets (项目|主窗体设计): their values kept with the controls, shown on
''' the sheets when the form is opened again and in force on the run-time controls; 最顶层/最底层; a
''' grid bound to a name that is no table.
''' </summary>
Public Class FormSheetTests
    Inherits JobTests

    Public Overrides Sub Dispose()
        FormDesignerKindTests.CloseDesigners(_form)
        MyBase.Dispose()
    End Sub

    ''' <summary>Types value into the entry (its caption, or its name where two share one) of the sheet of the control named, as the property grid takes it.</summary>
    Private Shared Sub Edit(ByVal d As frmMdi, ByVal name As String, ByVal entry As String, ByVal value As String)
        FormDesignerKindTests.SheetOf(d, name)
        Dim root As GridItem = d.ControlPropertyGrid.SelectedGridItem
        Do While root.Parent IsNot Nothing
            root = root.Parent
        Loop
        Dim item As GridItem = Items(root).First(Function(i) i.Label = entry OrElse i.PropertyDescriptor?.Name = entry)
        item.GetType().GetMethod("SetValue").Invoke(item, {value, Nothing})
        Application.DoEvents()
    End Sub

    Private Shared Function Items(ByVal item As GridItem) As IEnumerable(Of GridItem)
        Return {item}.Concat(item.GridItems.Cast(Of GridItem)().SelectMany(AddressOf Items))
    End Function

    ''' <summary>保存, then the project opened again from its file and the form in the designer again.</summary>
    Private Function SaveAndReopen(ByVal d As frmMdi) As frmMdi
        d.C1ToolBar1.Items("CommandSave").PerformClick()
        d.Close()
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        CommandMenuTests.ClickEntry(_form, "项目", "主窗体设计")
        d = Application.OpenForms.OfType(Of frmMdi)().Last()
        d.objList.SelectedItem = "窗体1"
        Application.DoEvents()
        Return d
    End Function

    Private Shared Function RunTime(Of T)(ByVal name As String) As T
        Return CType(CObj(FormDesignerKindTests.RunTime(name)), T)
    End Function

    ''' <summary>
    ''' Values set on the sheets (a list, colours, increments, formats, ranges, a code, a row height, page
    ''' titles, a line's width, read-only, the place of a grid and a file manager) are in force on the
    ''' run-time form and on the sheets after the project is opened again.
    ''' </summary>
    <Fact>
    Public Sub SheetValuesAreKeptAndInForce()
        Dim d As frmMdi = FormDesignerKindTests.NewForm(_form, "ComboBox", "NumericComboBox", "DateTimePicker", "ProgressBar", "TrackBar", "BarCode", "TreeView", "TabControl", "NavBar", "Line", "FileManager", "Table")
        For Each e As String() In {({"ComboBox1", "自定义项目", "甲|乙|丙"}), ({"ComboBox1", "背景颜色", "Red"}), ({"NumericComboBox1", "微调增量", "5"}), ({"NumericComboBox1", "格式符号", "0.00"}),
                                   ({"DateTimePicker1", "日期时间格式", "LongTime"}), ({"ProgressBar1", "最大值", "200"}), ({"ProgressBar1", "当前值", "150"}), ({"TrackBar1", "最大值", "50"}), ({"TrackBar1", "当前值", "40"}),
                                   ({"BarCode1", "Code", "12345"}), ({"BarCode1", "条码类型", "Code39"}), ({"TreeView1", "节点高度", "30"}), ({"TabControl1", "页面标题", "受理"}), ({"NavBar1", "页面标题", "工单"}), ({"Line1", "线宽", "3"}),
                                   ({"FileManager1", "只读", "True"}), ({"FileManager1", "左", "300"}), ({"Table1", "绑定表", "维修工单"}), ({"Table1", "左", "320"})}
            Edit(d, e(0), e(1), e(2))
        Next
        d = SaveAndReopen(d)
        Assert.Equal({"甲", "乙", "丙"}, RunTime(Of WinForm.ComboBox)("ComboBox1").Items.Cast(Of String)())
        Assert.Equal(Color.Red.ToArgb(), RunTime(Of WinForm.ComboBox)("ComboBox1").BackColor.ToArgb())
        Dim number As WinForm.NumericComboBox = RunTime(Of WinForm.NumericComboBox)("NumericComboBox1")
        Assert.Equal({"5", "0.00"}, {CStr(number.Increment), number.FormatString})
        Assert.Equal(DateTimeFormatEnum.LongTime, RunTime(Of WinForm.DateTimePicker)("DateTimePicker1").DateTimeFormat)
        Dim progress As ProgressBar = DirectCast(FormDesignerKindTests.RunTime("ProgressBar1").BaseControl, ProgressBar), track As WinForm.TrackBar = RunTime(Of WinForm.TrackBar)("TrackBar1")
        Assert.Equal({200, 150, 50, 40}, {progress.Maximum, progress.Value, track.Maximum, track.Value})
        Assert.Equal("12345", RunTime(Of WinForm.BarCode)("BarCode1").Code)
        Assert.Equal(30, RunTime(Of WinForm.TreeView)("TreeView1").ItemHeight)
        Assert.Equal("受理", RunTime(Of WinForm.TabControl)("TabControl1").BaseControl.TabPages(0).Text)
        Assert.Equal("工单", FormDesignerKindTests.RunTime("NavBar1").BaseControl.Controls(0).Text)
        Assert.Equal(3, DirectCast(FormDesignerKindTests.RunTime("Line1").BaseControl, LineControl).Thickness)
        Assert.Equal(BooleanEnum.True, RunTime(Of WinForm.FileManager)("FileManager1").ReadOnly)
        Assert.Equal({300, 320}, {FormDesignerKindTests.RunTime("FileManager1").Left, FormDesignerKindTests.RunTime("Table1").Left})
        Assert.Equal("甲|乙|丙", DirectCast(FormDesignerKindTests.SheetOf(d, "ComboBox1"), ComboboxProperty).ComboList)
        Assert.Equal(200, DirectCast(FormDesignerKindTests.SheetOf(d, "ProgressBar1"), ProgressBarProperty).Maximum)
        Assert.Equal("Code39", DirectCast(FormDesignerKindTests.SheetOf(d, "BarCode1"), BarCodeProperty).CodeType)
        Assert.Equal(320, DirectCast(FormDesignerKindTests.SheetOf(d, "Table1"), TableGridProperty).Left)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 最顶层 brings a control to the front of the surface, 最底层 sends one to the back; both are kept and
    ''' in force on the run-time form.
    ''' </summary>
    <Fact>
    Public Sub TopMostAndBackMostAreKeptAndInForce()
        Dim d As frmMdi = FormDesignerKindTests.NewForm(_form, "Label", "Button", "CheckBox")
        Edit(d, "Button1", "最顶层", "True")
        Edit(d, "CheckBox1", "最底层", "True")
        Dim order = Function(controls As Control.ControlCollection) controls.Cast(Of Control)().Select(Function(c) c.Name).Where(Function(n) n.EndsWith("1")).ToArray()
        Assert.Equal({"Button1", "Label1", "CheckBox1"}, order(d.ActiveMdiChild.Controls))
        d = SaveAndReopen(d)
        Assert.Equal({"Button1", "Label1", "CheckBox1"}, order(FormDesignerKindTests.RunTime("Label1").BaseControl.Parent.Controls))
        Assert.Equal({"Button1", "Label1", "CheckBox1"}, order(d.ActiveMdiChild.Controls))
    End Sub

    ''' <summary>
    ''' A grid bound to a name typed that is no table is saved, and the project opens again, the grid
    ''' showing no table.
    ''' </summary>
    <Fact>
    Public Sub GridBoundToNoTableLeavesTheProjectOpening()
        Dim d As frmMdi = FormDesignerKindTests.NewForm(_form, "Table")
        Edit(d, "Table1", "绑定表", "无此表")
        SaveAndReopen(d)
        Assert.IsType(Of WinForm.Label)(FormDesignerKindTests.RunTime("Table1"))
        Assert.Equal("", Errors)
    End Sub
End Class
