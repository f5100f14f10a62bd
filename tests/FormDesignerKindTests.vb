Imports Evvivia
Imports System.Reflection

''' <summary>
''' The control kinds of the form designer (项目|主窗体设计): each placed from the toolbox, edited on
''' its own property sheet, saved and built at run time; the run-time members they rest on.
''' </summary>
Public Class FormDesignerKindTests
    Inherits JobTests

    Public Overrides Sub Dispose()
        CloseDesigners(_form)
        MyBase.Dispose()
    End Sub

    ''' <summary>The designers left open are closed, then the project.</summary>
    Friend Shared Sub CloseDesigners(ByVal form As frmMain)
        For Each d As frmMdi In Application.OpenForms.OfType(Of frmMdi)().ToList()
            d.Close()
        Next
        ProjectLoader.CloseProject(form)
    End Sub

    ''' <summary>A new form in the designer with the kinds double-clicked in the toolbox on it.</summary>
    Friend Shared Function NewForm(ByVal form As frmMain, ByVal ParamArray kinds() As String) As frmMdi
        CommandMenuTests.ClickEntry(form, "项目", "主窗体设计")
        Dim d As frmMdi = Application.OpenForms.OfType(Of frmMdi)().Last()
        d.objList.SelectedItem = "(新建窗体)"
        Application.DoEvents()
        For Each kind As String In kinds
            GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d.ControlTree, {New TreeNodeMouseClickEventArgs(d.ControlTree.Nodes(kind), MouseButtons.Left, 2, 0, 0)})
            Application.DoEvents()
        Next
        Return d
    End Function

    ''' <summary>The sheet of the control named, selected alone, as the property grid shows it.</summary>
    Friend Shared Function SheetOf(ByVal d As frmMdi, ByVal name As String) As Object
        Dim s As PixelPickerForm = DirectCast(d.ActiveMdiChild, PixelPickerForm)
        s.SelectOnly(s.Panels.First(Function(p) p.Name = name))
        Return d.ControlPropertyGrid.SelectedObject
    End Function

    ''' <summary>Sets entries of the sheet of the control named as the property grid does, then 保存.</summary>
    Private Shared Sub Edit(ByVal d As frmMdi, ByVal name As String, ByVal ParamArray entries() As Object)
        Dim sheet As Object = SheetOf(d, name)
        For i As Integer = 0 To entries.Length - 1 Step 2
            ComponentModel.TypeDescriptor.GetProperties(sheet)(CStr(entries(i))).SetValue(sheet, entries(i + 1))
        Next
        JobFormTests.Raise(d.ControlPropertyGrid, "OnPropertyValueChanged", New PropertyValueChangedEventArgs(d.ControlPropertyGrid.SelectedGridItem, ""))
    End Sub

    Friend Shared Function RunTime(ByVal name As String) As WinForm.Control
        Return DirectCast(GlobalProperties.Forms("窗体1").Controls(name), WinForm.Control)
    End Function

    ''' <summary>
    ''' A grid's sheet (TableGridProperty) lists the project's tables; the table chosen is saved and
    ''' the run-time grid shows its rows, also after the project is opened again. A grid with no
    ''' table chosen yet is saved too and the project still opens.
    ''' </summary>
    <Fact>
    Public Sub GridShowsTheTableItsSheetNames()
        Dim d As frmMdi = NewForm(_form, "Table", "Table")
        Dim sheet As TableGridProperty = DirectCast(SheetOf(d, "Table1"), TableGridProperty)
        Assert.Contains("维修工单", ComponentModel.TypeDescriptor.GetProperties(sheet)("RelationTable").Converter.GetStandardValues().Cast(Of String)())
        Edit(d, "Table1", "RelationTable", "维修工单")
        d.C1ToolBar1.Items("CommandSave").PerformClick()
        d.Close()
        Assert.Equal("维修工单", Scalar("SELECT BindingField FROM SysForm WHERE Form = '窗体1' AND Name = 'Table1'"))
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Assert.IsType(Of WinForm.Table)(RunTime("Table1"))
        Assert.Equal(GlobalProperties.Tables("维修工单").Rows.Count, GlobalProperties.Tables("窗体1_Table1").Rows.Count)
        Assert.True(GlobalProperties.Tables("窗体1_Table1").Rows.Count > 0)
        Assert.IsType(Of WinForm.Label)(RunTime("Table2"))
    End Sub

    ''' <summary>
    ''' Each kind gets the sheet of its own kind; a check box's caption and bound field set there
    ''' are saved, and the run-time check box shows the caption and follows the field both ways.
    ''' </summary>
    <Fact>
    Public Sub EachKindGetsItsOwnSheet()
        Dim d As frmMdi = NewForm(_form, "CheckBox", "ComboBox", "NumericComboBox", "DateTimePicker", "PictureBox", "TabControl", "TreeView", "WebBrowser")
        Assert.Equal({"CheckBoxProperty", "ComboboxProperty", "NumericComboBoxProperty", "DateTimePickerProperty", "PictureBoxProperty", "TabControlProperty", "TreeViewProperty", "WebBrowserProperty"},
                     {"CheckBox1", "ComboBox1", "NumericComboBox1", "DateTimePicker1", "PictureBox1", "TabControl1", "TreeView1", "WebBrowser1"}.Select(Function(n) SheetOf(d, n).GetType().Name))
        Edit(d, "CheckBox1", "Text", "已超时", "BindingField", "维修工单.是否超时")
        Assert.Equal("已超时", DirectCast(d.ActiveMdiChild, PixelPickerForm).Panels(0).ChildControl.Text)
        d.C1ToolBar1.Items("CommandSave").PerformClick()
        d.Close()
        Assert.Equal("已超时", Scalar("SELECT Text FROM SysForm WHERE Form = '窗体1' AND Name = 'CheckBox1'"))
        Dim t As Table = GlobalProperties.Tables("维修工单")
        t.Current("是否超时") = "True"
        Dim box As System.Windows.Forms.CheckBox = DirectCast(RunTime("CheckBox1").BaseControl, System.Windows.Forms.CheckBox)
        GlobalProperties.Forms("窗体1").Show()
        Application.DoEvents()
        Assert.Equal("已超时", box.Text)
        Assert.True(box.Checked)
        box.Checked = False
        Assert.Equal("False", t.Current("是否超时"))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' The kinds with a wrapper are placed from the toolbox, get their sheets and are built at run
    ''' time as their wrappers: a radio button and a group box with the caption set, a track bar and
    ''' a progress bar bound to a number column, a record grid over the table its sheet names, a nav
    ''' bar with its panels.
    ''' </summary>
    <Fact>
    Public Sub WrappedKindsArePlacedEditedAndBuilt()
        Dim kinds() As String = {"RadioButton", "GroupBox", "Panel", "SplitContainer", "TopicBar", "NavBar", "ProgressBar", "TrackBar", "Chart", "PictureViewer", "FileManager", "Painter", "Line", "BarCode", "RecordGrid", "TimeSpanBox"}
        Dim d As frmMdi = NewForm(_form, kinds)
        Assert.Equal({"RadioButtonProperty", "GroupBoxProperty", "PanelProperty", "SplitContainerProperty", "ControlPropertyBase", "NavBarProperty", "ProgressBarProperty", "TrackBarProperty", "ChartProperty", "PictureViewerProperty",
                      "FileManagerProperty", "PainterProperty", "LineProperty", "BarCodeProperty", "RecordGridProperty", "TimeSpanBoxProperty"}, kinds.Select(Function(k) SheetOf(d, k & "1").GetType().Name))
        Edit(d, "RadioButton1", "Text", "上门")
        Edit(d, "GroupBox1", "Text", "费用")
        Edit(d, "TrackBar1", "BindingField", "维修工单.上门费用")
        Edit(d, "ProgressBar1", "BindingField", "维修工单.上门费用")
        Edit(d, "RecordGrid1", "TableName", "维修工单", "Columns", "客户姓名|客户电话")
        d.C1ToolBar1.Items("CommandSave").PerformClick()
        d.Close()
        Assert.Equal(kinds.Select(Function(k) "WinForm." & k), kinds.Select(Function(k) RunTime(k & "1").GetType().FullName.Replace("Evvivia.", "")))
        Dim t As Table = GlobalProperties.Tables("维修工单")
        t.Current("上门费用") = 8
        GlobalProperties.Forms("窗体1").Show()
        Application.DoEvents()
        Assert.Equal({"上门", "费用"}, {RunTime("RadioButton1").BaseControl.Text, RunTime("GroupBox1").BaseControl.Text})
        Assert.Equal(8, DirectCast(RunTime("ProgressBar1").BaseControl, ProgressBar).Value)
        Dim bar As TrackBar = DirectCast(RunTime("TrackBar1").BaseControl, TrackBar)
        Assert.Equal(8, bar.Value)
        bar.Value = 5
        Assert.Equal(5.0, CDbl(t.Current("上门费用")))
        Assert.Equal({"客户姓名", "客户电话"}, DirectCast(RunTime("RecordGrid1").BaseControl, DataGridView).Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
        Assert.Equal({"NavPage1", "NavPage2"}, RunTime("NavBar1").BaseControl.Controls.Cast(Of Control)().Select(Function(c) c.Text))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>Names the file in the open file dialog and presses Open.</summary>
    Private Shared Sub OpenFile(ByVal file As String)
        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().First(Function(f) f.GetType().Name = "DialogForm")
        dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = file
        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
    End Sub

    ''' <summary>
    ''' 另存为文件 writes the form's design to a file and 从文件创建 makes a new form of it; 模板 makes
    ''' the form the template new forms copy. Each copy has the controls with their captions.
    ''' </summary>
    <Fact>
    Public Sub FormsAreSavedToAFileAndCreatedFromIt()
        Dim d As frmMdi = NewForm(_form, "Button", "CheckBox")
        Edit(d, "CheckBox1", "Text", "已超时")
        Dim file As String = IO.Path.Combine(IO.Path.GetDirectoryName(_file), "窗体1.xml")
        JobFormTests.Answering(DialogResult.OK, Sub() d.CommandSaveAsFile.PerformClick(), Sub() JobFormTests.SaveAs(file))
        JobFormTests.Answering(DialogResult.OK, Sub() d.CommandCreateFromFile.PerformClick(), Sub() OpenFile(file))
        Assert.Equal("窗体2", d.ActiveMdiChild.Text)
        Dim controls = Function() DirectCast(d.ActiveMdiChild, PixelPickerForm).Panels.Select(Function(p) p.Name & ":" & p.Text)
        Assert.Equal({"Button1:Button1", "CheckBox1:已超时"}, controls())
        d.CommandTemplate.PerformClick()
        d.objList.SelectedItem = "(新建窗体)"
        Application.DoEvents()
        Assert.Equal("窗体3", d.ActiveMdiChild.Text)
        Assert.Equal({"Button1:Button1", "CheckBox1:已超时"}, controls())
        d.C1ToolBar1.Items("CommandSave").PerformClick()
        Assert.Equal(3, CInt(Scalar("SELECT COUNT(*) FROM SysForm WHERE Form = '窗体3'")))
    End Sub

    ''' <summary>
    ''' 页面设置 edits the form's page in PageSetupForm; 保存 keeps it with the form, and the dialog
    ''' shows it when the designer opens the form again. 导出代码 writes the form's event code.
    ''' </summary>
    <Fact>
    Public Sub PageSetupIsKeptAndEventCodeExported()
        Dim d As frmMdi = NewForm(_form, "Button")
        DirectCast(SheetOf(d, "Button1"), ControlPropertyBase).Click = New EventString("MessageBox.Show(""点击"")")
        JobFormTests.Answering(DialogResult.OK, Sub() d.cmdPageSetup.PerformClick(),
                               Sub()
                                   Dim page As PageSetupForm = Application.OpenForms.OfType(Of PageSetupForm)().Single()
                                   page.rdoLandScape.Checked = True
                                   page.txtLeftMargin.Text = "10"
                                   page.btnOK.PerformClick()
                               End Sub)
        d.C1ToolBar1.Items("CommandSave").PerformClick()
        Dim file As String = IO.Path.Combine(IO.Path.GetDirectoryName(_file), "代码.txt")
        JobFormTests.Answering(DialogResult.OK, Sub() d.cmdExportCode.PerformClick(), Sub() JobFormTests.SaveAs(file))
        Assert.Contains("' Button1.Click" & vbCrLf & "MessageBox.Show(""点击"")", IO.File.ReadAllText(file).Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf))
        d.Close()
        d = Nothing
        CommandMenuTests.ClickEntry(_form, "项目", "主窗体设计")
        d = Application.OpenForms.OfType(Of frmMdi)().Last()
        d.objList.SelectedItem = "窗体1"
        Application.DoEvents()
        Dim shown As String = Nothing
        JobFormTests.Answering(DialogResult.OK, Sub() d.cmdPageSetup.PerformClick(),
                               Sub()
                                   Dim page As PageSetupForm = Application.OpenForms.OfType(Of PageSetupForm)().Single()
                                   shown = page.rdoLandScape.Checked & "," & page.txtLeftMargin.Text & "," & page.txtRightMargin.Text
                                   page.Button2.PerformClick()
                               End Sub)
        Assert.Equal("True,10,25.4", shown)
    End Sub

    ''' <summary>关于 names the program and its version; 帮助 opens the program's help file.</summary>
    <Fact>
    Public Sub AboutAndHelp()
        Dim d As frmMdi = NewForm(_form)
        Assert.Equal({Application.ProductName & " " & Application.ProductVersion}, JobFormTests.Answering(DialogResult.OK, Sub() d.CommandAbout.PerformClick()))
        _helpFilePath = IO.Path.Combine(ProjectLoader.ProgramPath, "Evvivia.chm")
        ' Mono has no help viewer here, so it says so, naming the file.
        Assert.Contains(_helpFilePath, JobFormTests.Answering(DialogResult.OK, Sub() d.CommandHelp.PerformClick()).Single())
        _helpFilePath = Nothing
    End Sub

    ''' <summary>The nodes of a tree built from a table give the row they were made for.</summary>
    <Fact>
    Public Sub TreeNodeOfATableTreeGivesItsRow()
        Dim f As WinForm.Form = GlobalProperties.Forms("选择配件")
        f.Show()
        Application.DoEvents()
        Dim tree As TreeView = DirectCast(DirectCast(f.Controls("TreeView1"), WinForm.Control).BaseControl, TreeView)
        Dim leaf As System.Windows.Forms.TreeNode = tree.Nodes(0).Nodes(0).Nodes(0)
        Dim row As Evvivia.DataRow = New WinForm.TreeNode(leaf).DataRow
        Assert.Equal({tree.Nodes(0).Text, leaf.Parent.Text, leaf.Text}, {"产品属性", "适用品牌", "产品种类"}.Select(Function(c) CStr(row(c))))
        f.Close()
    End Sub
End Class
