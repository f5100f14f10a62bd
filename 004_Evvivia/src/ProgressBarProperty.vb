' Exposes a progress bar's settings to a property grid: a data field bound through
' BindingFieldPropertyEditor, and the bar's value, range and style in the 进度 group.
Imports System.ComponentModel

''' <summary>
''' 进度条属性
''' </summary>
Friend Class ProgressBarProperty
    Inherits ControlPropertyBase

    Private m_ProgressBar As System.Windows.Forms.ProgressBar
    Private m_BindingField As String

    ''' <summary>
    ''' 绑定到
    ''' </summary>
    <PropertyOrderAttribute(2.1), Category("基本"), MergableProperty(True), DisplayName("绑定到"), Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), DefaultValue("")> Public Property BindingField() As String

    ''' <summary>
    ''' With the declared defaults of Minimum 0, Maximum 100 and Value 50, the bar starts half full.
    ''' </summary>
    <PropertyOrderAttribute(1), Category("进度"), MergableProperty(True), DisplayName("当前值"), DefaultValue(50)> Public Property Value() As Integer
    <PropertyOrderAttribute(2), Category("进度"), MergableProperty(True), DisplayName("最大值"), DefaultValue(100)> Public Property Maximum() As Integer
    <PropertyOrderAttribute(3), Category("进度"), MergableProperty(True), DisplayName("最小值"), DefaultValue(0)> Public Property Minimum() As Integer
    <PropertyOrderAttribute(3), Category("进度"), MergableProperty(True), DisplayName("样式"), DefaultValue(ProgressBarStyle.Blocks)> Public Property Style() As ProgressBarStyle

End Class
