Imports System.ComponentModel

''' <summary>
''' 面板属性
''' </summary>
Friend Class PanelProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' WithEvents lets this class handle the panel's events through Handles clauses.
    ''' </summary>
    Private WithEvents ChildControl As System.Windows.Forms.Panel
    ''' <summary>
    ''' The AfterScroll property reads and writes the assigned script in this field.
    ''' Order 0 puts it first in the 事件 group.
    ''' </summary>
    Private m_AfterScroll As EventString
    Private m_Text As String

    <PropertyOrderAttribute(3.1), DisplayName("边框"), Category("外观"), MergableProperty(True), DefaultValue(System.Windows.Forms.BorderStyle.None)> Public Property BorderStyle() As System.Windows.Forms.BorderStyle
    ''' <summary>
    ''' BorderStyle sits in 外观, while AutoScroll and ExtendSize go to 基本. The 3.x orders sort each
    ''' of them within its own group, and ExtendSize has no DefaultValue.
    ''' </summary>
    <PropertyOrderAttribute(3.2), DisplayName("自动滚动"), Category("基本"), MergableProperty(True), DefaultValue(False)> Public Property AutoScroll() As Boolean
    <PropertyOrderAttribute(3.3), DisplayName("扩展尺寸"), Category("基本"), MergableProperty(True)> Public Property ExtendSize() As System.Drawing.Size

    ''' <summary>
    ''' 滚动事件
    ''' </summary>
    <PropertyOrderAttribute(0)> <IsEventPropertyAttribute(True), Category("事件"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("滚动面板后执行"), HelpID("2397")> Public Property AfterScroll() As EventString
        Get
            Return m_AfterScroll
        End Get
        Set(ByVal value As EventString)
            m_AfterScroll = value
        End Set
    End Property

End Class
