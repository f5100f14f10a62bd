Imports Evvivia

''' <summary>
''' Behind the key check: the 数据表|打印/报表 entries on 维修工单 of a temp copy of the shipped project
''' (print preview, printing without a printer, page setting, RTF and Excel templates), answered in
''' their dialogs as a user does; the files made are read back.
''' </summary>
Public Class PrintTests
    Inherits JobTests

    Private ReadOnly _t As Table = GlobalProperties.Tables("维修工单")

    Public Sub New()
        _t.Grid.Focus()
        Application.DoEvents()
        GlobalProperties.CurrentTable = _t
    End Sub

    Private Sub Click(ByVal entry As String)
        CommandMenuTests.ClickEntry(_form, "数据表", entry)
    End Sub

    ''' <summary>The pages of the next print preview, which is closed.</summary>
    Friend Shared Function PreviewPages() As List(Of Image)
        Dim pages As New List(Of Image)
        JobTablesTests.Later(Function()
                                 Dim preview As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Text = "Print Preview")
                                 If preview Is Nothing Then Return False
                                 pages.AddRange(ProjectTests.AllControls(preview).OfType(Of PictureBox)().Select(Function(p) p.Image))
                                 preview.Close()
                                 Return True
                             End Function)
        Return pages
    End Function

    ''' <summary>Names the file in the next file dialog whose button is the given one (Open, Save) and presses it.</summary>
    Private Shared Sub FileDialog(ByVal file As String, ByVal button As String)
        JobTablesTests.Later(Function()
                                 Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Controls.OfType(Of Button)().Any(Function(b) b.Text = button))
                                 If dialog Is Nothing Then Return False
                                 dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = file
                                 dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
                                 Return True
                             End Function)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return ProjectTests.AllControls(f).OfType(Of T)().First(Function(c) c.Name = name)
    End Function

    ''' <summary>
    ''' I1: 打印预览 shows the pages of 维修工单 (A4 portrait); the document under them has the table's
    ''' caption as title, the column captions and every row, and the default footer's page count.
    ''' </summary>
    <Fact>
    Public Sub PreviewHasTheTitleAndRows()
        Dim pages = PreviewPages()
        Click("打印预览")
        Assert.Single(pages)
        Assert.True(pages(0).Height > pages(0).Width)
        Dim r As New PrintRenderer(_t)
        Dim doc = r.CreateDocument()
        Assert.Equal("维修工单", DirectCast(doc.Body.Children(0), C1.C1Preview.RenderText).Text)
        Assert.Equal("工单编号", r.WorkTable.Cells(0, _t.Cols("工单编号").Index).Text)
        Assert.Equal({"GD0001", "GD0002", "GD0003"}, Enumerable.Range(1, 3).Select(Function(i) r.WorkTable.Cells(i, _t.Cols("工单编号").Index).Text))
        Assert.Equal("||第[PageNo]页，共[PageCount]页", _t.PrintInfo.PageFooter)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' I2: 页面设置 set to landscape, a title and a header is in force: the preview's page is wide,
    ''' and the settings show again the next time; 取消 changes nothing.
    ''' </summary>
    <Fact>
    Public Sub PageSettingIsInForce()
        GridTestsAnswer("frmPageSetting", Sub(f)
                                              Find(Of RadioButton)(f, "rdoLandScape").Checked = True
                                              Find(Of TextBox)(f, "txtTitle").Text = "[TableCaption]清单"
                                              Find(Of TextBox)(f, "txtPageHeader1").Text = "维修部"
                                              Find(Of TextBox)(f, "txtLeftMargin").Text = "10"
                                              Find(Of Button)(f, "btnOK").PerformClick()
                                          End Sub)
        Click("页面设置")
        Dim pi As PrintInfo = _t.PrintInfo
        Assert.True(pi.LandScape)
        Assert.Equal("维修部||", pi.PageHeader)
        Assert.Equal(10.0, pi.LeftMargin)
        Dim pages = PreviewPages()
        Click("打印预览")
        Assert.True(pages(0).Width > pages(0).Height)
        Assert.Equal("维修工单清单", DirectCast(New PrintRenderer(_t).CreateDocument().Body.Children(0), C1.C1Preview.RenderText).Text)
        Dim shown As Boolean
        GridTestsAnswer("frmPageSetting", Sub(f)
                                              shown = Find(Of RadioButton)(f, "rdoLandScape").Checked AndAlso Find(Of TextBox)(f, "txtPageHeader1").Text = "维修部"
                                              Find(Of RadioButton)(f, "RadioButton1").Checked = True
                                              Find(Of Button)(f, "btnCancel").PerformClick()
                                          End Sub)
        Click("页面设置")
        Assert.True(shown)
        Assert.True(pi.LandScape)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 保存视图 with 打印设置 keeps the table's print settings with the view; 视图 brings them back after
    ''' they were changed.
    ''' </summary>
    <Fact>
    Public Sub ViewKeepsThePrintSettings()
        _t.PrintInfo.LandScape = True
        _t.PrintInfo.TitleFont = New Font(_t.PrintInfo.TitleFont.FontFamily, 20)
        GridTestsAnswer("GridOptionsForm", Sub(f)
                                               Find(Of ComboBox)(f, "ComboBox1").Text = "横向"
                                               Find(Of Button)(f, "btnOK").PerformClick()
                                           End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "保存视图")
        _t.PrintInfo.LandScape = False
        _t.PrintInfo.TitleFont = New Font(_t.PrintInfo.TitleFont.FontFamily, 9)
        GridTestsAnswer("NameListForm", Sub(f)
                                            Find(Of ListBox)(f, "ListBox1").SelectedIndex = 0
                                            Find(Of Button)(f, "btnOk").PerformClick()
                                        End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "视图")
        Assert.True(_t.PrintInfo.LandScape)
        Assert.Equal(20.0F, _t.PrintInfo.TitleFont.SizeInPoints)
        Assert.Equal("||第[PageNo]页，共[PageCount]页", _t.PrintInfo.PageFooter)
        Assert.Equal("", Errors)
    End Sub

    Private Shared Sub GridTestsAnswer(ByVal name As String, ByVal fill As Action(Of Form))
        JobTablesTests.Later(Function()
                                 Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal AndAlso x.Name = name)
                                 If f Is Nothing Then Return False
                                 fill(f)
                                 Return True
                             End Function)
    End Sub

    ''' <summary>I3: 打印 with no printer installed says so and shows the pages in the preview.</summary>
    <Fact>
    Public Sub PrintWithoutPrinterSaysSoAndPreviews()
        Assert.Empty(GlobalProperties.InstalledPrinters)
        Dim pages = PreviewPages()
        Dim shown = JobFormTests.Answering(DialogResult.OK, Sub() Click("打印"))
        Assert.Equal({"本机没有安装打印机，将在预览中显示打印结果。"}, shown)
        Assert.Single(pages)
    End Sub

    ''' <summary>I4: RTF模板 fills the template's [列名] fields from the current row; the file saved holds them.</summary>
    <Fact>
    Public Sub RtfTemplateIsFilledFromTheCurrentRow()
        Dim dir As String = IO.Path.GetDirectoryName(_file)
        Dim template As String = IO.Path.Combine(dir, "工单.rtf"), target As String = IO.Path.Combine(dir, "工单2.rtf")
        ' As a Chinese editor writes it: the characters as bytes of code page 936 or as \uN, a field in bold.
        Dim gbk = Function(s As String) String.Concat(System.Text.Encoding.GetEncoding(936).GetBytes(s).Select(Function(b) "\'" & b.ToString("x2")))
        IO.File.WriteAllText(template, "{\rtf1\ansi\ansicpg936{\fonttbl{\f0 " & gbk("宋体") & ";}}\f0 " & gbk("工单 [工单编号]") & "\par " &
                             gbk("客户 ") & "{\b " & gbk("[客户姓名]") & "} \u36153?\u29992? [" & gbk("服务费") & "]" & gbk("，[不是列]") & "}")
        _t.Position = 1
        FileDialog(template, "Open")
        FileDialog(target, "Save")
        Dim shown = JobFormTests.Answering(DialogResult.OK, Sub() Click("RTF模板"))
        Assert.Equal({"报表已生成：" & target}, shown)
        Assert.Equal("工单 GD0002" & vbLf & "客户 陈女士 费用 80，[不是列]", RtfPrinter.PlainText(IO.File.ReadAllText(target)))
        Assert.Contains("{\b \u-27064?", IO.File.ReadAllText(target))
    End Sub

    ''' <summary>
    ''' I6: 模板报表 repeats the detail row of a template for each row of 维修工单, a group header before
    ''' each run of equal 网点, the rows below moved down; numbers stay numbers.
    ''' </summary>
    <Fact>
    Public Sub ExcelTemplateIsFilledFromTheTable()
        Dim dir As String = IO.Path.GetDirectoryName(_file)
        Dim template As String = IO.Path.Combine(dir, "模板.xlsx"), target As String = IO.Path.Combine(dir, "报表.xlsx")
        Dim b As New XLS.Book()
        Dim s As XLS.Sheet = b.Sheets(0)
        s(0, 1).Value = "工单报表"
        s(1, 0).Value = "<维修工单,网点>" : s(1, 1).Value = "网点：[网点]"
        s(2, 0).Value = "<维修工单>" : s(2, 1).Value = "[工单编号]" : s(2, 2).Value = "[服务费]"
        s(3, 1).Value = "合计"
        b.Save(template)
        FileDialog(template, "Open")
        FileDialog(target, "Save")
        Assert.Equal({"报表已生成：" & target}, JobFormTests.Answering(DialogResult.OK, Sub() Click("模板报表")))
        Dim r As XLS.Sheet = New XLS.Book(target).Sheets(0)
        Assert.Equal({"工单报表", "网点：张江网点", "GD0001", "网点：徐汇网点", "GD0002", "网点：张江网点", "GD0003", "合计"},
                     Enumerable.Range(0, 8).Select(Function(i) r(i, 1).Text))
        Assert.Equal(80.0, r(4, 2).Value)
        Assert.Null(r(2, 0).Value)
    End Sub

    ''' <summary>I6/I7: a book built from code raises a detail event per row and fills [%名称%] from Marks.</summary>
    <Fact>
    Public Sub BookBuildRaisesEventsAndFillsMarks()
        Dim file As String = IO.Path.Combine(IO.Path.GetDirectoryName(_file), "标记.xlsx")
        Dim b As New XLS.Book()
        b.Sheets(0)(0, 0).Value = "制表：[%制表人%]"
        b.Sheets(0)(1, 0).Value = "<维修工单>"
        b.Sheets(0)(1, 1).Value = "[客户姓名]"
        b.Save(file)
        Dim book As New XLS.Book(file), seen As New List(Of String)
        AddHandler book.BuildDetail, Sub(sender, e) seen.Add(CStr(e.DataRow("客户姓名")) & "@" & e.Region)
        book.Marks("制表人") = "赵敏"
        book.Build()
        Assert.Equal({"王先生@维修工单", "陈女士@维修工单", "刘先生@维修工单"}, seen)
        Assert.Equal("制表：赵敏", book.Sheets(0)(0, 0).Text)
        Assert.Equal("刘先生", book.Sheets(0)(3, 1).Text)
    End Sub
End Class
