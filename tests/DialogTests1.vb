Imports Evvivia

''' <summary>
''' Behind the key check: dialogs opened from their entries with the controls their first-commit
''' Designer declares (issue 37: 项目属性, 图表, the code editors), on a temp copy of the shipped project.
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
End Class
