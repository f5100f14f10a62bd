' Exposes a tab control's settings to a property grid: options for the selected page, the tab
' strip's look in 页签外观, and scripts run before and after the selected page changes.
' TextOfSelectedTab and Pages read directly from ChildCtl, the base-class control cast to a
' WinForms TabControl, so their values follow the live surface. The other properties are
' auto-implemented. The 选定页面 properties are MergableProperty(False), so they are not offered when
' several controls are selected together.
Imports System.ComponentModel
Imports C1.Win.C1Command

''' <summary>
''' 页签属性
''' </summary>
Friend Class TabControlProperty
    Inherits ControlPropertyBase

    Private m_DockingTab As C1.Win.C1Command.C1DockingTab
    Private m_SelectedIndexChanging As EventString
    Private m_SelectedIndexChanged As EventString
    ''' <summary>
    ''' The Pages property builds its value from the control each time it is read instead of
    ''' returning this field.
    ''' </summary>
    Private m_Pages As String

    ''' <summary>
    ''' 页面: the title of the page selected on the surface.
    ''' </summary>
    <PropertyOrderAttribute(1), MergableProperty(False), DisplayName("页面标题"), Category("选定页面"), OnlyForDesigner(True)> Public Property TextOfSelectedTab() As String
        Get
            ' The ?. operator returns Nothing when no tab is selected; CType throws
            ' InvalidCastException if ChildCtl is not a TabControl.
            Return CType(ChildCtl, System.Windows.Forms.TabControl).SelectedTab?.Text
        End Get
        Set(ByVal value As String)
            ' Requires a selected tab: SelectedTab is dereferenced without a null check, so
            ' assigning while none is selected throws NullReferenceException.
            CType(ChildCtl, System.Windows.Forms.TabControl).SelectedTab.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike TextOfSelectedTab, this is auto-implemented, so it holds its own value rather than
    ''' reading the selected page's name.
    ''' </summary>
    <PropertyOrderAttribute(1), MergableProperty(False), DisplayName("页面名称"), Category("选定页面"), OnlyForDesigner(True)> Public Property NameOfSelectedTab() As String

    ''' <summary>
    ''' 页面图标
    ''' </summary>
    <PropertyOrderAttribute(3), DisplayName("页面图标"), Category("选定页面"), MergableProperty(False), Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor)), OnlyForDesigner(True)> Public Property ImageFileOfSelectedTab() As String

    ''' <summary>
    ''' 是否显示页签行
    ''' </summary>
    <PropertyOrderAttribute(0.1), DefaultValue(True), DisplayName("显示页签"), Category("页签外观"), MergableProperty(True)> Public Property ShowTabs() As Boolean

    ''' <summary>
    ''' 页签行位置
    ''' </summary>
    <PropertyOrderAttribute(1), DefaultValue(TabAlignment.Top), DisplayName("页签位置"), Category("页签外观"), MergableProperty(True)> Public Property TabPosition() As TabAlignment
    ''' <summary>
    ''' 页签行对齐,只能设置Near,Center,Far模式
    ''' </summary>
    <PropertyOrderAttribute(2), DefaultValue(StringAlignment.Near), DisplayName("页签对齐"), Category("页签外观"), MergableProperty(True)> Public Property TabAlign() As StringAlignment
    ''' <summary>
    ''' 多行显示
    ''' </summary>
    <PropertyOrderAttribute(3), DefaultValue(False), DisplayName("多行页签"), Category("页签外观"), MergableProperty(True)> Public Property MultiLine() As Boolean
    ''' <summary>
    ''' 文本方向
    ''' </summary>
    <PropertyOrderAttribute(4), DefaultValue(TabTextDirectionEnum.Horizontal), DisplayName("页签文本方向"), Category("页签外观"), MergableProperty(True)> Public Property TextDirection() As TabTextDirectionEnum
    ''' <summary>
    ''' 文本位置
    ''' </summary>
    <PropertyOrderAttribute(5), DefaultValue(ButtonLayoutEnum.ImageBeforeText), DisplayName("页签文本位置"), Category("页签外观"), MergableProperty(True)> Public Property TabLayout() As ButtonLayoutEnum
    ''' <summary>
    ''' 粗体显示
    ''' </summary>
    <PropertyOrderAttribute(7), Description("活动页签的字体是否加粗。"), DefaultValue(False), DisplayName("粗体显示"), Category("页签外观"), MergableProperty(True)> Public Property SelectedTabBold() As Boolean
    ''' <summary>
    ''' 页签间间距
    ''' </summary>
    <PropertyOrderAttribute(8), DefaultValue(0), DisplayName("页签间距"), Category("页签外观"), MergableProperty(True)> Public Property TabsSpacing() As Integer
    ''' <summary>
    ''' 页签缩进
    ''' </summary>
    <PropertyOrderAttribute(9), Description("第一个页签的缩进距离。"), DefaultValue(5), DisplayName("页签缩进"), Category("页签外观"), MergableProperty(True)> Public Property Indent() As Integer
    ''' <summary>
    ''' 换页时事件
    ''' </summary>
    <PropertyOrderAttribute(0.1)> <IsEventPropertyAttribute(True), Category("事件"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("选定不同页面前执行。"), HelpID("2415")> Public Property SelectedIndexChanging() As EventString

    ''' <summary>
    ''' 换页时事件
    ''' </summary>
    <PropertyOrderAttribute(0.1)> <IsEventPropertyAttribute(True), Category("事件"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("选定不同页面后执行。"), HelpID("0833")> Public Property SelectedIndexChanged() As EventString

    ''' <summary>
    ''' Pages is hidden from the grid by Browsable(False): the titles of the surface's pages, split by "|".
    ''' </summary>
    <Browsable(False)> Public ReadOnly Property Pages() As String
        Get
            ' Cast is needed because TabPageCollection is non-generic. For pages titled "基本" and
            ' "明细" the result is "基本|明细"; with no pages it is an empty string. A title that itself
            ' contains "|" cannot be told apart when the string is split again.
            Return String.Join("|", CType(ChildCtl, System.Windows.Forms.TabControl).TabPages.Cast(Of System.Windows.Forms.TabPage)().Select(Function(t) t.Text))
        End Get
    End Property

    ''' <summary>
    ''' BackColor is hidden from the grid, and its setter ignores the assigned value, so the colour
    ''' cannot be changed through this object.
    ''' </summary>
    <OnlyForDesigner(True), Browsable(False)> Public Overrides Property BackColor As System.Drawing.Color
        Get
            ' Reports whatever colour the base class holds.
            Return MyBase.BackColor
        End Get
        Set(value As System.Drawing.Color)

        End Set
    End Property
End Class
