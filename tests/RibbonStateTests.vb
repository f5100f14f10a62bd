Imports System.ComponentModel
Imports Evvivia

''' <summary>
''' Behind the key check: 可用/可见 set in 项目|功能区设计 are kept with the project, in force
''' on the ribbon at once and after a reopen, and shown by the designer again.
''' </summary>
Public Class RibbonStateTests
    Inherits JobTests

    ''' <summary>Selects the row in 功能区设计 and gives its property page's value of the display name, set first when one is given.</summary>
    Private Shared Function Entry(ByVal d As RibbonItemsForm, ByVal row As String, ByVal name As String, Optional ByVal value As Object = Nothing) As Object
        RibbonDesignerTests.SelectRow(d, row)
        Dim item As Object = d.PropertyGrid1.SelectedObject
        Dim p As PropertyDescriptor = TypeDescriptor.GetProperties(item).Cast(Of PropertyDescriptor)().First(Function(x) x.DisplayName = name)
        If value IsNot Nothing Then p.SetValue(item, value)
        Return p.GetValue(item)
    End Function

    ''' <summary>The 工单 tab selected, what the ribbon shows: (删除工单 shown, 刷新 enabled).</summary>
    Private Function Shown() As (Boolean, Boolean)
        Dim items = Function() ProjectTests.AllControls(_form.RibbonMenuStrip1).OfType(Of ToolStrip)().SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)()).ToList()
        items().First(Function(i) i.Text = "工单" AndAlso TypeOf i.Tag Is C1.Win.C1Ribbon.RibbonTab).PerformClick()
        Return (items().Single(Function(i) i.Text = "删除工单").Available, items().Single(Function(i) i.Text = "刷新").Enabled)
    End Function

    Public Overrides Sub Dispose()
        _mainForm = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' 删除工单 set 可见 False and 刷新 可用 False: after 确定 and after a reopen the one is not on the
    ''' ribbon and the other greyed; the designer shows both as set.
    ''' </summary>
    <Fact>
    Public Sub HiddenAndDisabledButtonsAreKeptAndInForce()
        _mainForm = _form
        StatisticsTests.Answer("RibbonItemsForm", Sub(f)
                                                      Entry(f, "删除工单", "可见", False)
                                                      Entry(f, "刷新", "可用", False)
                                                      DirectCast(f, RibbonItemsForm).btnOK.PerformClick()
                                                  End Sub)
        CommandMenuTests.ClickEntry(_form, "项目", "功能区设计")
        Assert.Equal((False, False), Shown())
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Application.DoEvents()
        Assert.Equal((False, False), Shown())
        Dim designed As (Object, Object)
        StatisticsTests.Answer("RibbonItemsForm", Sub(f)
                                                      designed = (Entry(f, "删除工单", "可见"), Entry(f, "刷新", "可用"))
                                                      DirectCast(f, RibbonItemsForm).btnClose.PerformClick()
                                                  End Sub)
        CommandMenuTests.ClickEntry(_form, "项目", "功能区设计")
        Assert.Equal((CObj(False), CObj(False)), designed)
        Assert.True(Errors = "", Errors)
    End Sub
End Class
