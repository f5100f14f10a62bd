Imports Evvivia

''' <summary>
''' Behind the key check: the jobs of the combined query, the outlet popup, the web pages and the
''' hint images, run as a user runs them on a temp copy of the shipped project.
''' </summary>
Public Class JobOtherTests
    Inherits JobTests

    ''' <summary>The 24 boxes of 组合查询 that 清空 and their double clicks empty.</summary>
    Private Shared ReadOnly QueryBoxes As String() = {"DateTimePicker1", "DateTimePicker2", "DropBox1", "DropBox2", "DropBox3", "DropBox4", "DropBox5",
        "DropBox6", "DropBox7", "DropBox8", "DropBox9", "DropBox10", "DropBox01", "DropBox02", "DropBox03", "TextBox1", "TextBox2", "TextBox3",
        "TextBox4", "TextBox5", "ComboBox1", "ComboBox2", "ComboBox6", "ComboBox8"}

    ''' <summary>Gives each query box a value; the values they hold.</summary>
    Private Shared Function FillQueryBoxes() As Object()
        For Each name As String In QueryBoxes
            FormTests.Ctl("组合查询", name).Value = If(name.StartsWith("Date"), CObj(#12/20/2026#), "徐汇网点")
        Next
        Application.DoEvents()
        Return QueryBoxes.Select(Function(n) FormTests.Ctl("组合查询", n).Value).ToArray()
    End Function

    ''' <summary>组合查询 opens (modal) from 日常工作窗口; 清空 empties its 24 boxes.</summary>
    <Fact>
    Public Sub QueryOpensFromTheOrderWindowAndClearEmptiesItsBoxes()
        Dim filled As Object() = Nothing, cleared As Object() = Nothing
        JobFormTests.Show("日常工作窗口")
        JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("日常工作窗口", "Button组合查询"),
                               Sub()
                                   filled = FillQueryBoxes()
                                   JobFormTests.Press("组合查询", "Button清空")
                                   cleared = QueryBoxes.Select(Function(n) FormTests.Ctl("组合查询", n).Value).ToArray()
                                   GlobalProperties.Forms("组合查询").Close()
                               End Sub)
        Assert.DoesNotContain(Nothing, filled)
        Assert.All(cleared, Sub(v) Assert.Null(v))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>A double click on each query box empties that box only.</summary>
    <Fact>
    Public Sub DoubleClickEmptiesThatQueryBox()
        JobFormTests.Show("组合查询")
        FillQueryBoxes()
        For i As Integer = 0 To QueryBoxes.Length - 1
            JobFormTests.Raise(FormTests.Ctl("组合查询", QueryBoxes(i)).BaseControl, "OnDoubleClick", EventArgs.Empty)
            Dim kept As Integer = i
            Assert.Equal(QueryBoxes.Select(Function(n, j) n & If(j > kept, " kept", " empty")),
                         QueryBoxes.Select(Function(n) n & If(FormTests.Ctl("组合查询", n).Value IsNot Nothing, " kept", " empty")))
        Next
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' The outlet popup's ComboBox1 follows 组合查询's DropBox1; typing in its TextBox1 moves
    ''' 网点浏览 to that outlet; it closes without error.
    ''' </summary>
    <Fact>
    Public Sub OutletPopupFollowsTheQueryFindsTheOutletAndCloses()
        Dim t As Table = GlobalProperties.Tables("网点浏览")
        JobFormTests.Show("组合查询")
        JobFormTests.Show("网点浏览弹窗")
        FormTests.Ctl("组合查询", "DropBox1").Value = "徐汇网点"
        Assert.Equal("徐汇网点", FormTests.Ctl("网点浏览弹窗", "ComboBox1").Value)
        Assert.Equal(0, t.Position)
        FormTests.Ctl("网点浏览弹窗", "TextBox1").BaseControl.Text = "徐"
        Application.DoEvents()
        Assert.Equal(1, t.Position)
        GlobalProperties.Forms("网点浏览弹窗").Close()
        Application.DoEvents()
        Assert.False(GlobalProperties.Forms("网点浏览弹窗").Opened)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 更新历史 and 联系我们 set their page's address as they load (the fixed server is mapped to
    ''' this machine); the refresh buttons and a click on 更新历史 reload the page. No browser engine
    ''' runs here: the job is that the handlers run without error.
    ''' </summary>
    <Fact>
    Public Sub WebPagesSetTheirAddressAndRefresh()
        For Each page As String In {"更新历史", "当前版本", "联系我们"}
            JobFormTests.Show(page)
            JobFormTests.Press(page, "Button刷新")
        Next
        JobFormTests.Raise(GlobalProperties.Forms("更新历史").Pane, "OnClick", EventArgs.Empty)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 选择提示 puts the project's 选择提示.jpg into 下拉图片提示; 下拉列表提示 opens though its
    ''' picture names a file that is not there (C:\Sample.bmp).
    ''' </summary>
    <Fact>
    Public Sub HintFormsShowTheProjectsImage()
        JobFormTests.Show("选择提示")
        Dim hint As Image = FormTests.Ctl("下拉图片提示", "PictureBox1").Image
        Assert.Equal(New Size(240, 180), hint.Size)
        JobFormTests.Show("下拉列表提示")
        Assert.True(GlobalProperties.Forms("下拉列表提示").Opened)
        Assert.Null(FormTests.Ctl("下拉列表提示", "PictureBox1").Image)
        Assert.Equal("", Errors)
    End Sub
End Class
