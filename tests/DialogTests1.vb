Imports Evvivia

''' <summary>
''' Behind the key check: dialogs opened from their entries with the controls their first-commit
''' Designer declares (项目属性, 图表), on a temp copy of the shipped project.
''' </summary>
Public Class DialogTests1
    Inherits JobTests

    Public Sub New()
        Main._mainForm = _form
    End Sub

    Public Overrides Sub Dispose()
        Main._mainForm = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>Runs the steps on the dialog of that type once the entry shows it.</summary>
    Private Sub OnDialog(Of T As Form)(ByVal tab As String, ByVal entry As String, ByVal steps As Action(Of T))
        JobTablesTests.Later(Function()
                                 Dim f As T = ProjectCodeTests.Dialog(Of T)()
                                 If f Is Nothing Then Return False
                                 Application.DoEvents()
                                 steps(f)
                                 Return True
                             End Function)
        CommandMenuTests.ClickEntry(_form, tab, entry)
    End Sub

    ''' <summary>The properties the grid lists.</summary>
    Private Shared Function Items(ByVal grid As PropertyGrid) As IEnumerable(Of GridItem)
        Dim root As GridItem = grid.SelectedGridItem
        Do While root.Parent IsNot Nothing
            root = root.Parent
        Loop
        Return root.GridItems.Cast(Of GridItem)().SelectMany(Function(c) c.GridItems.Cast(Of GridItem)())
    End Function

    ''' <summary>
    ''' 项目属性: each page its groups of the settings; an event's code typed beside the grid and a
    ''' setting of the file watcher page are kept with the project, and the code runs at the next open.
    ''' </summary>
    <Fact>
    Public Sub PropertyPagesEditTheEventCodeAndKeepIt()
        Dim names As New List(Of String)
        OnDialog(Of PropertyPagesForm)("文件", "项目属性",
            Sub(f)
                names.AddRange(f.C1DockingTab1.TabPages.Cast(Of Control)().Select(Function(p) p.Text))
                f.C1DockingTab1.SelectedTabIndex = 1
                Application.DoEvents()
                f.PropertyGrid2.SelectedGridItem = Items(f.PropertyGrid2).First(Function(i) i.PropertyDescriptor.Name = "AfterOpenProject")
                f.txtCode2.Text = "GlobalProperties.Vars(""打开"") = ""是"""
                f.C1DockingTab1.SelectedTabIndex = 4
                Application.DoEvents()
                ComponentModel.TypeDescriptor.GetProperties(f.PropertyGrid6.SelectedObject)("FWDelay").SetValue(f.PropertyGrid6.SelectedObject, 900)
                names.Add(String.Join(",", Items(f.PropertyGrid5).Select(Function(i) i.PropertyDescriptor.Name).OrderBy(Function(n) n)))
                f.btnOK.PerformClick()
            End Sub)
        Assert.Equal({"项目属性", "项目事件", "表事件", "报表事件", "文件监视器", "设备事件", "监视器事件", "ConnectModemResult,DataReceived,FingerCapture,NewMessage,ReceivedCall,SentMsgStatus,SimCardNoMemory,SimCardNoMoney"}, names)
        Assert.Equal("GlobalProperties.Vars(""打开"") = ""是""", Scalar("SELECT Config FROM SysProject WHERE Name = 'Event.Project.AfterOpenProject'"))
        Assert.Equal("900", Scalar("SELECT Config FROM SysProject WHERE Name = 'FWDelay'"))
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Assert.Equal("是", GlobalProperties.Vars("打开"))
        Assert.Equal(900, CurrentSettings.FWDelay)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 图表 with the axis, line and mark options: the Y axis' range and units, grids and ticks, a
    ''' spline with red marks of 12 points, drawn with depth and turned (the categories up the side).
    ''' </summary>
    <Fact>
    Public Sub ChartOptionsActOnTheChartDrawn()
        Dim chart As C1.Win.C1Chart.C1Chart = Nothing, image As Bitmap = Nothing
        StatisticsTests.Answer("ChartOptionsForm", Sub(form)
                                                       Dim f As ChartOptionsForm = form
                                                       f.lstX.Text = "客户姓名"
                                                       f.lstY.Text = "上门费用"
                                                       f.lstYType.SelectedIndex = 1
                                                       f.AxisYMax.Value = 1000
                                                       f.AxixYMajor.Value = 250
                                                       f.AxixYMinor.Value = 50
                                                       f.AxixYMinorMark.Checked = True
                                                       f.AxixXMajorGrid.Checked = True
                                                       f.AxixXMajor.Value = 1
                                                       f.FitType.SelectedIndex = 1
                                                       f.MarkSize.Value = 12
                                                       f.MarkBackColor.BackColor = Color.Red
                                                       f.chkVisual.Checked = True
                                                       f.chkInverted.Checked = True
                                                       f.Button1.PerformClick()
                                                   End Sub)
        StatisticsTests.Answer("frmChart", Sub(f)
                                               chart = StatisticsTests.Find(Of C1.Win.C1Chart.C1Chart)(f, "C1Chart1")
                                               image = chart.GetImage()
                                               f.Close()
                                           End Sub)
        GlobalProperties.Tables("维修工单").Grid.Focus()
        CommandMenuTests.ClickEntry(_form, "数据表", "图表")
        Dim y As C1.Win.C1Chart.Axis = chart.ChartArea.AxisY
        Assert.Equal({0.0, 1000, 250, 50}, {y.Min, y.Max, y.UnitMajor, y.UnitMinor})
        Assert.False(y.AutoMin OrElse y.AutoMajor OrElse y.AutoMinor)
        Assert.True(chart.ChartGroups.Group0.Use3D)
        Dim s As C1.Win.C1Chart.ChartDataSeries = Assert.Single(chart.ChartGroups.Group0.ChartData.SeriesList)
        Assert.Equal(C1.Win.C1Chart.FitTypeEnum.Spline, s.FitType)
        Dim red = Enumerable.Range(0, image.Width * image.Height).Where(Function(i) image.GetPixel(i Mod image.Width, i \ image.Width).ToArgb() = Color.Red.ToArgb()).Select(Function(i) New Point(i Mod image.Width, i \ image.Width)).ToList()
        Assert.NotEmpty(red)
        Assert.True(red.Max(Function(p) p.Y) - red.Min(Function(p) p.Y) > red.Max(Function(p) p.X) - red.Min(Function(p) p.X))
    End Sub
End Class
