' Defines the designer's property sheets for six kinds of control: a text box, a time-span box, a
' date picker, a numeric combo, a check box and a split container. Each sheet is read through its
' System.ComponentModel attributes: DisplayName gives the Chinese label, Category groups the
' entries, Description adds help text, DefaultValue marks the default, and Editor swaps in custom
' editors for binding fields, scripts, text and images. Every class derives from
' ControlPropertyBase. Most properties are auto-implemented, so they simply store and return a
' value. The exceptions are one event script property in five of the sheets and the two hidden
' split-container values. Event properties are typed EventString, carry IsEventProperty(True) and
' a HelpID, and open in CodeEditor.
Option Compare Text

Imports System.ComponentModel
Imports C1.Win.C1Input

''' <summary>
''' Text box sheet with three categories. 基本 has 名称 at order 1, then 绑定到, 初始值 and 只读 at 2.1, 2.2 and
''' 2.3. 外观 uses 0.1, 0.3 and 0.4 and leaves 0.2 free. 输入控制 runs from 密码字符 at 1 to 初始光标位置 at 11,
''' with 4 the only whole number unused. MultiLine takes 6, between MaxLength at 5 and WordWrap at
''' 7. The 初始值 entry alone opens TextEditor.
''' </summary>
Friend Class TextBoxProperty
    Inherits ControlPropertyBase
    ''' <summary>
    ''' Sets nothing itself. DefaultValue only tells the grid which value counts as default and what
    ''' Reset restores; it never assigns the property. So the auto-implemented TrimEnd, WordWrap and
    ''' MaxLength start at False, False and 0, although their declared defaults are True, True and
    ''' 32767.
    ''' </summary>
    Public Sub New()
    End Sub

    Private _EditBox As C1.Win.C1Input.C1TextBox
    Private mReadOnly As BooleanEnum
    Private mImeMode As BooleanEnum
    Private mValue As String
    Private mTrimStart As Boolean
    Private mTrimEnd As Boolean
    Private mBindingField As String
    Private mEditMask As String
    Private mFormatString As String
    Private mTextChanged As EventString
    Private mValueChanged As EventString

    '名称
    <DisplayName("名称"), _
    Category("基本"), _
    MergableProperty(False), _
    PropertyOrder(1)> _
    Overrides Property Name() As String

    '多行文本
    <Category("输入控制"), _
    DisplayName("多行文本"), _
    MergableProperty(True), _
    PropertyOrder(6)> _
    Property MultiLine() As Boolean


    '初始值
    <DisplayName("初始值"), _
    Category("基本"), _
    Editor(GetType(TextEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(2.2), _
    MergableProperty(True), _
    DefaultValue("")> Property Value() As String

    ''' <summary>
    ''' 绑定到 opens BindingFieldPropertyEditor from the grid. It is MergableProperty(True) here, so
    ''' with several text boxes selected one field name can be written to all of them at once. The
    ''' date picker, numeric combo and check box sheets mark theirs False instead, which hides it
    ''' during multi-selection.
    ''' </summary>
    <Category("基本"), _
   DisplayName("绑定到"), _
   Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), _
   MergableProperty(True), _
   PropertyOrder(2.1), DefaultValue("")> Property BindingField() As String


    '只读
    <Description("是否禁止用户修改。"), _
    Category("基本"), _
    DisplayName("只读"), _
     PropertyOrder(2.3), _
    MergableProperty(True), _
   DefaultValue(BooleanEnum.FalseString)> Property [ReadOnly]() As BooleanEnum

    '文本位置
    <Category("外观"), _
    DisplayName("文本位置"), _
    MergableProperty(True), _
    PropertyOrder(0.1), _
    DefaultValue(HorizontalAlignment.Left)> Property TextAlign() As System.Windows.Forms.HorizontalAlignment


    '滚动条
    <Category("外观"), _
    DisplayName("滚动条"), _
    MergableProperty(True), _
    PropertyOrder(0.3)> Property ScrollBars() As System.Windows.Forms.ScrollBars

    '边框
    <Category("外观"), _
    DisplayName("边框"), _
    MergableProperty(True), _
    PropertyOrder(0.4), _
    DefaultValue(System.Windows.Forms.BorderStyle.Fixed3D)> _
    Property BorderStyle() As System.Windows.Forms.BorderStyle


    '密码字符
    <Description("用于屏蔽输入内容的密码字符。"), _
    DisplayName("密码字符"), _
    Category("输入控制"), _
    MergableProperty(True), _
    PropertyOrder(1)> _
    Property PasswordChar() As Char


    '输入掩码
    <DisplayName("输入掩码"), _
    MergableProperty(True), _
    PropertyOrder(2), _
    Category("输入控制")> Property EditMask() As String


    '格式符号
    <Category("输入控制"), _
    DisplayName("格式符号"), _
    MergableProperty(True), _
    PropertyOrder(2.1)> Property FormatString() As String

    '中文输入
    <PropertyOrder(3), _
    DisplayName("中文输入"), _
    Category("输入控制"), _
    MergableProperty(True), _
    DefaultValue(BooleanEnum.FalseString)> Property ImeMode() As BooleanEnum

    '允许用户输入的最大字符数。
    <Description("允许用户输入的最大字符数。"), _
  DisplayName("最大长度"), _
  Category("输入控制"), _
  PropertyOrder(5), _
  MergableProperty(True), _
  DefaultValue(32767)> Property MaxLength() As Integer


    '自动换行
    <Category("输入控制"), _
   DisplayName("自动换行"), _
   MergableProperty(True), _
   PropertyOrder(7), _
   DefaultValue(True)> Property WordWrap() As Boolean

    '删除前空格
    <PropertyOrder(8), _
    DisplayName("删除前空格"), _
    Category("输入控制"), _
    MergableProperty(True), _
    DefaultValue(False)> Property TrimStart() As Boolean

    '删除尾空格
    <PropertyOrder(9), _
    DisplayName("删除尾空格"), _
    Category("输入控制"), _
    MergableProperty(True), _
    DefaultValue(True)> Property TrimEnd() As Boolean


    '大小写转换
    <Description("否在字符键入时修改其大小写格式。"), _
    DisplayName("大小写转换"), _
    Category("输入控制"), _
    PropertyOrder(10), _
    MergableProperty(True), _
    DefaultValue(System.Windows.Forms.CharacterCasing.Normal)> Property CharacterCasing() As System.Windows.Forms.CharacterCasing

    '初始光标位置
    <Category("输入控制"), _
    DisplayName("初始光标位置"), _
    PropertyOrder(11), _
    MergableProperty(True), _
    DefaultValue(C1.Win.C1Input.InitialSelectionEnum.SelectAll)> Property InitialSelection() As C1.Win.C1Input.InitialSelectionEnum

    '值改变后执行
    <Description("值改变后执行"), _
    Category("事件"), _
    IsEventProperty(True), _
    PropertyOrder(0.1), _
    HelpID("0769"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Property ValueChanged() As EventString

    '文本改变后执行
    <Description("文本改变后执行"), _
    Category("事件"), _
    IsEventProperty(True), _
    PropertyOrder(0.2), _
    HelpID("0768"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Property TextChanged() As EventString
        Get
            ' Returns Nothing until a script is assigned, because neither the constructor nor a
            ' field initializer sets mTextChanged.
            Return mTextChanged
        End Get
        Set(value As EventString)
            ' The stored script is held in mTextChanged and read back through the getter.
            ' ValueChanged in this class is read-write as well.
            mTextChanged = value
        End Set
    End Property

End Class

''' <summary>
''' A reduced copy of the text box sheet that keeps the same 基本 orders. 外观 keeps only TextAlign at
''' 0.1 and BorderStyle at 0.4. 输入控制 keeps only EditMask at 2 and InitialSelection at 11, with no
''' trimming, casing, length, password or wrapping settings. Its 初始值 has no Editor attribute, so it
''' is edited as a plain string rather than through TextEditor.
''' </summary>
Friend Class TimeSpanBoxProperty
    Inherits ControlPropertyBase
    Public Sub New()
    End Sub

    Private _EditBox As C1.Win.C1Input.C1TextBox
    Private mReadOnly As BooleanEnum
    Private mValue As String
    Private mBindingField As String
    Private mEditMask As String
    Private mTextChanged As EventString
    Private mValueChanged As EventString

    '名称
    <DisplayName("名称"), _
    Category("基本"), _
    MergableProperty(False), _
    PropertyOrder(1)> _
    Overrides Property Name() As String

    '初始值
    <DisplayName("初始值"), _
    Category("基本"), _
    PropertyOrder(2.2), _
    MergableProperty(True), _
    DefaultValue("")> Property Value() As String

    ''' <summary>
    ''' Uses the same binding editor and MergableProperty(True) as the text box sheet, so the field
    ''' name can be set on several selected time-span boxes together.
    ''' </summary>
    <Category("基本"), _
   DisplayName("绑定到"), _
    PropertyOrder(2.1), _
   MergableProperty(True), _
Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), DefaultValue("")> Property BindingField() As String


    '只读
    <Description("是否禁止用户修改。"), _
    Category("基本"), _
    DisplayName("只读"), _
       PropertyOrder(2.3), _
   MergableProperty(True), _
   DefaultValue(BooleanEnum.FalseString)> Property [ReadOnly]() As BooleanEnum

    '文本位置
    <Category("外观"), _
    DisplayName("文本位置"), _
    MergableProperty(True), _
       PropertyOrder(0.1), _
    DefaultValue(HorizontalAlignment.Left)> Property TextAlign() As System.Windows.Forms.HorizontalAlignment


    '边框
    <Category("外观"), _
    DisplayName("边框"), _
    MergableProperty(True), _
       PropertyOrder(0.4), _
    DefaultValue(System.Windows.Forms.BorderStyle.Fixed3D)> _
    Property BorderStyle() As System.Windows.Forms.BorderStyle


    '输入掩码
    <DisplayName("输入掩码"), _
    MergableProperty(True), _
    PropertyOrder(2), _
    Category("输入控制")> Property EditMask() As String


    '初始光标位置
    <Category("输入控制"), _
    DisplayName("初始光标位置"), _
    MergableProperty(True), _
    PropertyOrder(11), _
    DefaultValue(C1.Win.C1Input.InitialSelectionEnum.SelectAll)> Property InitialSelection() As C1.Win.C1Input.InitialSelectionEnum


    '值改变后执行
    <Description("值改变后执行"), _
    Category("事件"), _
    IsEventProperty(True), _
    PropertyOrder(0.1), _
    HelpID("0769"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Property ValueChanged() As EventString

    '文本改变后执行
    <Description("文本改变后执行"), _
    Category("事件"), _
    IsEventProperty(True), _
    PropertyOrder(0.2), _
    HelpID("0768"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Property TextChanged() As EventString
        Get
            ' Returns Nothing until a script is assigned; nothing in this class initialises
            ' mTextChanged.
            Return mTextChanged
        End Get
        Set(value As EventString)
            ' As in the text box sheet, this script is set and read back through the
            ' property.
            mTextChanged = value
        End Set
    End Property

End Class

''' <summary>
''' Date picker sheet. Value is a Date, so 初始值 goes through the grid's standard Date converter and
''' editor rather than a string. DateTimeFormat carries no MergableProperty attribute, which the
''' grid treats as mergable. It sits at order 20, after every other 基本 entry. 外观 numbers its two
''' entries 0.1 and 0.2, not 0.1 and 0.4 as in the text box sheet.
''' </summary>
Friend Class DateTimePickerProperty
    Inherits ControlPropertyBase
    Public Sub New()
    End Sub

    Private _DropControl As C1.Win.C1Input.C1DropDownControl
    Private mReadOnly As BooleanEnum
    Private mBindingField As String
    Private mValue As Date
    Private mShowWeekNumbers As Boolean
    Private mTextChanged As EventString
    Private mValueChanged As EventString
    Private mCalendarDimensions As System.Drawing.Size
    Private mDateTimeFormat As DateTimeFormatEnum

    '名称
    <DisplayName("名称"), _
    MergableProperty(False), _
    PropertyOrder(1), _
    Category("基本")> Overrides Property Name() As String

    '初始值
    <DisplayName("初始值"), _
    Category("基本"), _
    PropertyOrder(2.2), _
    MergableProperty(True)> Property Value() As Date

    '绑定
    <DisplayName("绑定到"), _
    Category("基本"), _
    PropertyOrder(2.1), _
    MergableProperty(False), _
    Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor))> Property BindingField() As String

    '只读
    <Description("禁止用户修改。"), _
    DisplayName("只读"), _
    Category("基本"), _
    PropertyOrder(2.3), _
    MergableProperty(True), _
    DefaultValue(BooleanEnum.FalseString)> Property [ReadOnly]() As BooleanEnum

    '日期时间格式
    <DisplayName("日期时间格式"), _
    PropertyOrder(20), _
    Category("基本"), _
    DefaultValue(DateTimeFormatEnum.DD)> Property DateTimeFormat() As DateTimeFormatEnum

    '文本位置
    <DisplayName("文本位置"), _
    MergableProperty(True), _
    PropertyOrder(0.1), _
    Category("外观"), _
    DefaultValue(HorizontalAlignment.Left)> Property TextAlign() As System.Windows.Forms.HorizontalAlignment

    '边框
    <DisplayName("边框"), _
    MergableProperty(True), _
    PropertyOrder(0.2), _
    Category("外观"), _
    DefaultValue(System.Windows.Forms.BorderStyle.Fixed3D)> Property BorderStyle() As System.Windows.Forms.BorderStyle


    '下拉按钮
    <PropertyOrder(3), _
    DisplayName("下拉按钮"), _
    MergableProperty(True), _
    Category("输入控制"), _
    DefaultValue(True)> Property ShowDropDownButton() As Boolean

    '显示周数
    <DisplayName("显示周数"), _
    PropertyOrder(4), _
    MergableProperty(True), _
    Category("输入控制"), _
    DefaultValue(False)> Property ShowWeekNumbers() As Boolean

    '日历维数
    <DisplayName("日历维数"), _
   PropertyOrder(5), _
   MergableProperty(True), _
   Category("输入控制")> Property CalendarDimensions() As System.Drawing.Size


    '文本改变后执行
    <Description("文本改变后执行"), _
    Category("事件"), _
    IsEventProperty(True), _
    PropertyOrder(0.1), _
    HelpID("0768"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> Property TextChanged() As EventString

    '值改变后执行
    <Description("值改变后执行"), _
    Category("事件"), _
    IsEventProperty(True), _
    PropertyOrder(0.2), _
    HelpID("0769"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> Property ValueChanged() As EventString
        Get
            ' Returns Nothing until assigned. Storing a script here only keeps the EventString
            ' object; no handler is attached to any control by this property.
            Return mValueChanged
        End Get
        Set(value As EventString)
            ' Here ValueChanged is the field-backed event and TextChanged is auto-implemented, the
            ' reverse of the text box sheet. The event orders are swapped to match: text first
            ' at 0.1, value second at 0.2.
            mValueChanged = value
        End Set
    End Property


End Class


''' <summary>
''' Numeric combo sheet with spin and drop-down buttons. It declares no constructor, so Visual Basic
''' supplies a public parameterless one, as for the check box and split container sheets. Value is a
''' String, so no numeric conversion happens in this class. 输入控制 runs FormatString 1.1,
''' ShowUpDownButtons 2, ShowDropDownButton 3 and Increment 4. Increment is declared with a default
''' of 1, but the auto-implemented property itself starts at 0.
''' </summary>
Friend Class NumericComboBoxProperty
    Inherits ControlPropertyBase
    Private _DropControl As C1.Win.C1Input.C1DropDownControl
    Private mReadOnly As BooleanEnum
    Private mValue As String
    Private mBindingField As String
    Private mIncrement As Integer
    Private mFormatString As String
    Private mTextChanged As EventString
    Private mValueChanged As EventString

    '名称
    <MergableProperty(False), _
    DisplayName("名称"), _
    PropertyOrder(1), _
    Category("基本")> Overrides Property Name() As String

    '初始值
    <DisplayName("初始值"), _
    Category("基本"), _
    PropertyOrder(2.2), _
    MergableProperty(True)> Property Value() As String

    '绑定
    <Category("基本"), _
DisplayName("绑定到"), _
Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), _
PropertyOrder(2.1), _
MergableProperty(False)> Property BindingField() As String

    '只读
    <Description("禁止用户修改。"), _
    Category("基本"), _
    DisplayName("只读"), _
    PropertyOrder(2.3), _
    MergableProperty(True), _
    DefaultValue(BooleanEnum.FalseString)> Property [ReadOnly]() As BooleanEnum

    '文本位置
    <Category("外观"), _
    DisplayName("文本位置"), _
    MergableProperty(True), _
    PropertyOrder(0.1), _
    DefaultValue(HorizontalAlignment.Left)> Property TextAlign() As System.Windows.Forms.HorizontalAlignment

    '边框
    <Category("外观"), _
    DisplayName("边框"), _
    MergableProperty(True), _
    PropertyOrder(0.2), _
    DefaultValue(System.Windows.Forms.BorderStyle.Fixed3D)> _
    Property BorderStyle() As System.Windows.Forms.BorderStyle

    '格式符号
    <Category("输入控制"), _
    DisplayName("格式符号"), _
    PropertyOrder(1.1), _
    MergableProperty(True)> Property FormatString() As String

    '微调按钮
    <PropertyOrder(2), _
    DisplayName("微调按钮"), _
    Category("输入控制"), _
    MergableProperty(True), _
    DefaultValue(True)> Property ShowUpDownButtons() As Boolean

    '下拉按钮
    <PropertyOrder(3), _
    DisplayName("下拉按钮"), _
    Category("输入控制"), _
    MergableProperty(True), _
    DefaultValue(True)> Property ShowDropDownButton() As Boolean

    '微调增量
    <Description("单击微调按钮时，增加或减少的值。"), _
    Category("输入控制"), _
    PropertyOrder(4), _
    DisplayName("微调增量"), _
    MergableProperty(True), _
    DefaultValue(1)> Property Increment() As Integer

    '文本改变后执行
    <Description("文本改变后执行"), _
    Category("事件"), _
    IsEventProperty(True), _
    PropertyOrder(0.1), _
    HelpID("0768"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> Property TextChanged() As EventString

    '值改变后执行
    <Description("值改变后执行"), _
    Category("事件"), _
    IsEventProperty(True), _
    PropertyOrder(0.2), _
    HelpID("0769"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> Property ValueChanged() As EventString
        Get
            ' Returns Nothing until assigned. HelpID 0768 for text change and 0769 for value
            ' change are the same values the text box, time-span box and date picker sheets use
            ' for these two events.
            Return mValueChanged
        End Get
        Set(value As EventString)
            ' Like the date picker's ValueChanged, the script is stored in
            ' mValueChanged.
            mValueChanged = value
        End Set
    End Property
End Class

''' <summary>
''' Check box sheet. Unlike the input sheets it declares no Name override, and its 基本 block starts
''' at 2.2 with 绑定到, followed by 只读, 标题 and 选中 at 2.3 to 2.5. Text is Overridable, so a derived
''' sheet can redeclare 标题 with its own attributes. In 外观, Appearance at 0.01 comes before the three
''' alignments at 0.1 to 0.3, TextImageRelation at 0.4, and the ImageSelector-edited ImageFile at
''' 0.5.
''' </summary>
Friend Class CheckBoxProperty
    Inherits ControlPropertyBase
    Private ButtonBase As System.Windows.Forms.CheckBox
    Private mBindingField As String
    Private mReadOnly As BooleanEnum
    Private mImageFile As String
    Private mCheckedChanged As EventString

    '绑定到数据库字段
    <DisplayName("绑定到"), _
    Category("基本"), _
    MergableProperty(False), _
    PropertyOrder(2.2), _
    Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor))> Property BindingField() As String

    '只读
    <Description("是否禁止用户修改。"), _
    DisplayName("只读"), _
    Category("基本"), _
    MergableProperty(True), _
    PropertyOrder(2.3), _
    DefaultValue(BooleanEnum.FalseString)> Property [ReadOnly]() As BooleanEnum

    '标题
    <Category("基本"), _
    DisplayName("标题"), _
    PropertyOrder(2.4), _
    MergableProperty(True)> Overridable Property Text() As String

    '选中  
    <DisplayName("选中"), _
      Category("基本"), _
      MergableProperty(True), _
      PropertyOrder(2.5), _
      DefaultValue(False)> Property Checked() As Boolean

    '外观样式
    <DisplayName("外观样式"), _
    Category("外观"), _
    MergableProperty(True), _
    DefaultValue(System.Windows.Forms.Appearance.Normal), _
    PropertyOrder(0.01)> Property Appearance() As System.Windows.Forms.Appearance

    '复选框位置
    <Category("外观"), _
    DisplayName("复选框位置"), _
    MergableProperty(True), _
    PropertyOrder(0.1), _
    DefaultValue(ContentAlignment.MiddleLeft)> _
    Property CheckAlign() As System.Drawing.ContentAlignment

    '文本位置
    <Category("外观"), _
    DisplayName("文本位置"), _
    MergableProperty(True), _
    PropertyOrder(0.2), _
    DefaultValue(ContentAlignment.MiddleLeft)> _
    Property TextAlign() As System.Drawing.ContentAlignment

    '图标位置
    <Category("外观"), _
    DisplayName("图标位置"), _
    MergableProperty(True), _
    PropertyOrder(0.3), _
    DefaultValue(ContentAlignment.MiddleCenter)> _
    Property ImageAlign() As System.Drawing.ContentAlignment

    '相对位置
    <Category("外观"), _
    DisplayName("相对位置"), _
    Description("设置文本和图标的相对位置。"), _
    MergableProperty(True), _
     PropertyOrder(0.4), _
     DefaultValue(System.Windows.Forms.TextImageRelation.Overlay)> Property TextImageRelation() As System.Windows.Forms.TextImageRelation

    '图标
    <Category("外观"), _
    DisplayName("图标"), _
    MergableProperty(True), _
    PropertyOrder(0.5), _
    Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> Property ImageFile() As String


    '选中状态改变后执行。
    <Description("选中属性发生变化后执行。"), _
    Category("事件"), _
    IsEventProperty(True), _
    PropertyOrder(0.1), _
    HelpID("0781"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> Property CheckedChanged() As EventString
        Get
            ' Returns Nothing until a script is assigned. CheckedChanged, with HelpID 0781 at
            ' order 0.1, is the only event property this class declares.
            Return mCheckedChanged
        End Get
        Set(value As EventString)
            ' The checked-change script is set and read back through this property.
            mCheckedChanged = value
        End Set
    End Property

End Class


''' <summary>
''' Property sheet for a split container. Each panel's own settings live in a separate category,
''' 外观(Panel1) and 外观(Panel2), and both reuse orders 1, 4 and 5. Dock and the per-panel scroll
''' and collapse switches are MergableProperty(False), so they are set one container at a time.
''' SplitterWidth 4, vertical orientation and no border match the Windows Forms SplitContainer
''' defaults. FixedPanel is marked with None as its default.
''' </summary>
Friend Class SplitContainerProperty
    Inherits ControlPropertyBase

    Private _splitContainer As DualPanelSplitContainer
    Private mSplitterMoved As EventString
    Private mIsSplitterFixed As Boolean
    Private mPanel1Collapsed As Boolean
    Private mPanel2Collapsed As Boolean
    ''' <summary>
    ''' _SplitterDistance2 and _FixedPanel2 are Friend, so other code in the assembly can read or
    ''' set them directly without going through SplitterDistance2 and FixedPanel2. Both start at 0,
    ''' and 0 for FixedPanel is FixedPanel.None.
    ''' </summary>
    Friend _SplitterDistance2 As Integer
    Friend _FixedPanel2 As System.Windows.Forms.FixedPanel
    Private mPanel1Name As String
    Private mPanel2Name As String



    '停靠
    <Description("停靠到容器的指定边框。"), _
    DisplayName("停靠"), _
    Category("位置"), _
    MergableProperty(False), _
    PropertyOrder(5.1), DefaultValue(System.Windows.Forms.DockStyle.None)> Property Dock() As System.Windows.Forms.DockStyle

    '方向
    <DisplayName("方向"), _
    Description("指示水平分割还是垂直分割"), _
    Category("基本"), _
    MergableProperty(True), _
    PropertyOrder(3.2), _
    DefaultValue(System.Windows.Forms.Orientation.Vertical)> Property Orientation() As System.Windows.Forms.Orientation


    '边框 
    <Category("外观"), _
    DisplayName("边框"), _
    MergableProperty(True), _
    DefaultValue(System.Windows.Forms.BorderStyle.None), _
    PropertyOrder(3.1)> Property BorderStyle() As System.Windows.Forms.BorderStyle


    '分割条宽度
    <DisplayName("分割条宽度"), _
    Category("外观"), _
    MergableProperty(True), _
    DefaultValue(4), _
     PropertyOrder(3.4)> Property SplitterWidth() As Integer

    '固定分割条
    <Description("是否禁止移动分割条。"), _
    DisplayName("固定分割条"), _
    Category("外观"), _
    MergableProperty(True), _
    PropertyOrder(3.5), _
    DefaultValue(False)> Property IsSplitterFixed() As Boolean

    '固定面板
    <Description("固定其中一个分区的大小，使得其大小不随分区面板大小的调整而调整。"), _
    Category("外观"), _
    MergableProperty(True), _
    PropertyOrder(3.6), _
    OnlyForDesigner(True), _
      DefaultValue(System.Windows.Forms.FixedPanel.None), _
       DisplayName("固定分区")> Property FixedPanel() As System.Windows.Forms.FixedPanel

    '背景颜色
    <Category("外观(Panel1)"), _
    DisplayName("背景颜色"), _
    MergableProperty(True), _
    PropertyOrder(1)> Property BackColorOfPanel1() As System.Drawing.Color


    '自动滚动
    <DisplayName("自动滚动"), _
    Category("外观(Panel1)"), _
    MergableProperty(False), _
    PropertyOrder(4), _
    DefaultValue(False)> Property Panel1IsAutoScroll() As Boolean

    '默认隐藏
    <Category("外观(Panel1)"), _
    DisplayName("默认隐藏"), _
    MergableProperty(False), _
    DefaultValue(False), _
    PropertyOrder(5)> Property Panel1Collapsed() As Boolean

    '背景颜色
    <Category("外观(Panel2)"), _
    DisplayName("背景颜色"), _
    MergableProperty(True), _
    PropertyOrder(1)> Property BackColorOfPanel2() As System.Drawing.Color

    '自动滚动
    <DisplayName("自动滚动"), _
    Category("外观(Panel2)"), _
    MergableProperty(False), _
    PropertyOrder(4), _
    DefaultValue(False)> Property Panel2IsAutoScroll() As Boolean

    '默认隐藏
    <Category("外观(Panel2)"), _
    DisplayName("默认隐藏"), _
    MergableProperty(False), _
    DefaultValue(False), _
    PropertyOrder(5)> Property Panel2Collapsed() As Boolean


    '分割宽度
    <PropertyOrder(400), _
    Browsable(False)> Property SplitterDistance2() As Integer
        Get
            ' Browsable(False) keeps this out of the grid, so it is reachable only from code. The
            ' getter and setter pass the value through unchanged, with no range check: zero or
            ' negative distances are stored as given.
            Return _SplitterDistance2
        End Get
        Set(value As Integer)
            _SplitterDistance2 = value
        End Set
    End Property

    '固定面板
    <Browsable(False), _
    PropertyOrder(400)> Property FixedPanel2() As System.Windows.Forms.FixedPanel
        Get
            ' Works the same pass-through way as SplitterDistance2. The visible FixedPanel
            ' property above is auto-implemented and neither reads nor writes _FixedPanel2, so
            ' within this class the two panel settings are independent and changing one leaves the
            ' other as it was.
            Return _FixedPanel2
        End Get
        Set(value As System.Windows.Forms.FixedPanel)
            _FixedPanel2 = value
        End Set
    End Property

    '改变分割条之后执行
    <Description("移动分割条之后执行"), _
    Category("事件"), _
    IsEventProperty(True), _
    PropertyOrder(0.1), _
    HelpID("0829"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> Property SplitterMoved() As EventString
End Class
