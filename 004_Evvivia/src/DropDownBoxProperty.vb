' Exposes a drop-down text box's settings to a property grid, adding them to the text-box settings
' inherited from TextBoxProperty. Each property is auto-implemented and described only by
' System.ComponentModel attributes. DisplayName and Category set the Chinese caption and group,
' and DefaultValue marks the value the grid treats as unchanged. MergableProperty(True) keeps a
' property editable when several controls are selected together. DropFormName takes its values
' through the DropFormSelector type converter, and the two click handlers are EventString scripts
' edited with CodeEditor in the 事件 group.
Imports System.ComponentModel

''' <summary>
''' 下拉文本框属性
''' </summary>
Friend Class DropDownBoxProperty
    Inherits TextBoxProperty

    Private m_DropDown As C1.Win.C1Input.C1DropDownControl
    ''' <summary>
    ''' Same EventString type as the UpDownButtonClick property, which IsEventPropertyAttribute and
    ''' the CodeEditor editor mark as a script to run after the up button is clicked rather than a
    ''' plain value.
    ''' </summary>
    Private m_UpDownButtonClick As EventString
    Private m_ModalButtonClick As EventString
    Private m_DropFormName As String
    Private m_AllowEditValue As Boolean

    ''' <summary>
    ''' 下拉窗口
    ''' </summary>
    <PropertyOrderAttribute(2.9), MergableProperty(True), DisplayName("下拉窗口"), Category("基本"), TypeConverter(GetType(DropFormSelector))> Public Property DropFormName() As String

    ''' <summary>
    ''' 是否显示下拉按钮
    ''' </summary>
    <PropertyOrderAttribute(3), DefaultValue(True), DisplayName("显示下拉按钮"), Category("基本"), MergableProperty(True)> Public Property ShowDropDownButton() As Boolean

    ''' <summary>
    ''' 是否显示微调按钮
    ''' </summary>
    <PropertyOrderAttribute(4), DefaultValue(False), DisplayName("显示微调按钮"), Category("基本"), MergableProperty(True)> Public Property ShowUpDownButtons() As Boolean

    ''' <summary>
    ''' 是否显示模式按钮
    ''' </summary>
    <PropertyOrderAttribute(5), DefaultValue(False), DisplayName("显示命令按钮"), Category("基本"), MergableProperty(True)> Public Property ShowModalButton() As Boolean

    ''' <summary>
    ''' 是否允许直接输入
    ''' </summary>
    <PropertyOrderAttribute(6), Description("是否允许用户直接输入内容"), DisplayName("允许直接输入"), Category("基本"), MergableProperty(True), DefaultValue(True)> Public Property AllowEditValue() As Boolean

    ''' <summary>
    ''' 单击向上微调按钮事件
    ''' </summary>
    <PropertyOrderAttribute(0.2)> <IsEventPropertyAttribute(True), Category("事件"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("单击向上微调按钮后执行"), HelpID("2109")> Public Property UpDownButtonClick() As EventString

    ''' <summary>
    ''' 单击模式按钮事件
    ''' </summary>
    <PropertyOrderAttribute(0.3)> <IsEventPropertyAttribute(True), Category("事件"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("单击命令按钮后执行"), HelpID("2110")> Public Property ModalButtonClick() As EventString

End Class
