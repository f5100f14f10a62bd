' Exposes a radio button's settings to a property grid. Appearance and alignment go in 外观;
' caption, data binding, read-only mode and checked state go in 基本; and a CheckedChanged script
' goes in 事件. Only CheckedChanged has explicit accessors, which store the script in
' m_CheckedChanged, and the rest are auto-implemented. BindingField is the only property marked
' MergableProperty(False), so it is not offered for editing when several controls are selected at
' once.
Imports System.ComponentModel

''' <summary>
''' 单选按钮属性,慎重更改
''' </summary>
Friend Class RadioButtonProperty
    Inherits ControlPropertyBase

    Private m_RadioButton As System.Windows.Forms.RadioButton
    Private m_BindingField As String
    ''' <summary>
    ''' ReadOnly is typed BooleanEnum rather than Boolean, and its grid default is the 默认 member.
    ''' </summary>
    Private m_ReadOnly As BooleanEnum
    Private m_ImageFile As String
    ''' <summary>
    ''' The checked-change script is kept in this field, which its property reads and writes.
    ''' </summary>
    Private m_CheckedChanged As EventString

    ''' <summary>
    ''' In WinForms, Appearance.Button draws the radio button as a toggle button, while Normal, the
    ''' default here, draws the usual round check mark.
    ''' </summary>
    <PropertyOrderAttribute(0.01), DisplayName("外观样式"), Category("外观"), MergableProperty(True), DefaultValue(System.Windows.Forms.Appearance.Normal)> Public Property Appearance() As System.Windows.Forms.Appearance
    <PropertyOrderAttribute(0.1), DisplayName("图标"), Category("外观"), Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor)), MergableProperty(True)> Public Property ImageFile() As String
    ''' <summary>
    ''' TextAlign and CheckAlign both default to MiddleLeft, while ImageAlign defaults to
    ''' MiddleCenter.
    ''' </summary>
    <PropertyOrderAttribute(0.2), DisplayName("文本位置"), Category("外观"), MergableProperty(True), DefaultValue(ContentAlignment.MiddleLeft)> Public Property TextAlign() As System.Drawing.ContentAlignment
    <PropertyOrderAttribute(0.3), DisplayName("单选框位置"), Category("外观"), MergableProperty(True), DefaultValue(ContentAlignment.MiddleLeft)> Public Property CheckAlign() As System.Drawing.ContentAlignment
    <PropertyOrderAttribute(0.4), DisplayName("图标位置"), Category("外观"), MergableProperty(True), DefaultValue(ContentAlignment.MiddleCenter)> Public Property ImageAlign() As System.Drawing.ContentAlignment
    ''' <summary>
    ''' The default, Overlay, draws the text and the image in the same area over each other.
    ''' </summary>
    <PropertyOrderAttribute(0.5), Description("设置文本和图标的相对位置。"), DisplayName("相对位置"), Category("外观"), MergableProperty(True), DefaultValue(System.Windows.Forms.TextImageRelation.Overlay)> Public Property TextImageRelation() As System.Windows.Forms.TextImageRelation

    ''' <summary>
    ''' 选中事件
    ''' </summary>
    <PropertyOrderAttribute(0.1)> <IsEventPropertyAttribute(True), Category("事件"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), Description("选中属性发生变化后执行。"), HelpID("0781")> Public Property CheckedChanged() As EventString
        Get
            ' Returns the stored script unchanged, which is Nothing until a value is assigned.
            Return m_CheckedChanged
        End Get
        Set(ByVal value As EventString)
            ' Any EventString is stored as given, including Nothing; no check is made.
            m_CheckedChanged = value
        End Set
    End Property

    ''' <summary>
    ''' 标题
    ''' </summary>
    <PropertyOrderAttribute(2.4), MergableProperty(True), DisplayName("标题"), Category("基本")> Public Overridable Property Text() As String

    ''' <summary>
    ''' 绑定数据字段
    ''' </summary>
    <PropertyOrderAttribute(2.2), MergableProperty(False), DisplayName("绑定到"), Category("基本"), Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), DefaultValue("")> Public Property BindingField() As String

    ''' <summary>
    ''' 只读
    ''' </summary>
    <PropertyOrderAttribute(2.3), Description("是否禁止用户修改。"), DisplayName("只读"), Category("基本"), DefaultValue(BooleanEnum.默认), MergableProperty(True)> Public Property [ReadOnly]() As BooleanEnum

    ''' <summary>
    ''' 选中
    ''' </summary>
    <PropertyOrderAttribute(2.5), DefaultValue(False), DisplayName("选中"), Category("基本"), MergableProperty(True)> Public Property Checked() As Boolean

End Class
