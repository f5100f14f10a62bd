' Exposes a slider's settings to a property grid: a bound data field, the value, range and step
' sizes in 数据, tick marks and orientation in 外观, and a Scroll script in 事件. BindingField is the
' only property with a DefaultValue, so the grid has no default to compare the others against.
' Scroll alone keeps its value in an explicit field, m_Scroll. Minimum accepts writes but stores
' nothing, and the rest are auto-implemented.
Imports System.ComponentModel

''' <summary>
''' 滑块条属性
''' </summary>
Friend Class TrackBarProperty
    Inherits ControlPropertyBase

    Private m_TrackBar As System.Windows.Forms.TrackBar
    Private m_BindingField As String
    Private m_Scroll As EventString

    ''' <summary>
    ''' 绑定到
    ''' </summary>
    <PropertyOrderAttribute(2.1), Category("基本"), MergableProperty(True), DisplayName("绑定到"), Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), DefaultValue("")> Public Property BindingField() As String

    <PropertyOrderAttribute(2), Category("数据"), MergableProperty(True), DisplayName("最大值")> Public Property Maximum() As Integer
    ''' <summary>
    ''' Minimum is write-only and its setter is empty, so a value assigned to it is discarded and
    ''' the grid has nothing to read back.
    ''' </summary>
    <PropertyOrderAttribute(3), Category("数据"), MergableProperty(True), DisplayName("最小值")> Public WriteOnly Property Minimum() As Integer
        Set(ByVal value As Integer)
        End Set
    End Property
    <PropertyOrderAttribute(1), Category("数据"), MergableProperty(True), DisplayName("当前值")> Public Property Value() As Integer
    <PropertyOrderAttribute(4), Description("按下PageUp、PageDown时，滑块移动的位置数。"), Category("数据"), MergableProperty(True), DisplayName("步进(大)")> Public Property LargeChange() As Integer
    <PropertyOrderAttribute(5), Description("按下箭头键时，滑块移动的位置数。"), Category("数据"), MergableProperty(True), DisplayName("步进(小)")> Public Property SmallChange() As Integer

    ''' <summary>
    ''' On a WinForms TrackBar, a range of 0 to 10 with TickFrequency 2 draws ticks at 0, 2, 4, 6, 8
    ''' and 10.
    ''' </summary>
    <PropertyOrderAttribute(3.1), Category("外观"), MergableProperty(True), DisplayName("刻度间隔")> Public Property TickFrequency() As Integer
    <PropertyOrderAttribute(3.2), Category("外观"), MergableProperty(True), DisplayName("刻度样式")> Public Property TickStyle() As System.Windows.Forms.TickStyle
    <PropertyOrderAttribute(3.3), Category("外观"), MergableProperty(True), DisplayName("方向")> Public Property Orientation() As System.Windows.Forms.Orientation

    <PropertyOrderAttribute(0.1)> <IsEventPropertyAttribute(True), Category("事件"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("移动滑块后执行。")> Public Property Scroll() As EventString
        Get
            ' Returns the stored script as it was assigned, which is Nothing until the setter
            ' runs.
            Return m_Scroll
        End Get
        Set(ByVal value As EventString)
            ' The Scroll property is backed by this field, the only place the assigned
            ' script is kept.
            m_Scroll = value
        End Set
    End Property

End Class
