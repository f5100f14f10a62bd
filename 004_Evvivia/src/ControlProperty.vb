Option Compare Text
Imports System.ComponentModel
''' <summary>
''' This is the object shown in the property grid for one placed control. Position rows act on
''' the panel that holds it in the designer (ChildCtl itself when there is none), appearance and
''' behaviour rows pass straight through to ChildCtl, so edits apply at once. ChildCtl must be set
''' before the grid reads any row; otherwise every pass-through getter throws
''' NullReferenceException. Event rows only hold script text and never touch the control.
''' </summary>
<CodeCategory("Control")> Friend Class ControlPropertyBase
    Inherits PropertyBase
    Friend ChildCtl As System.Windows.Forms.Control

    ''' <summary>
    ''' Picks the control that the position and z-order rows act on. The two-argument If returns the
    ''' converted Holder when it is not Nothing, and ChildCtl otherwise, so a control placed without
    ''' a holder is moved directly. It is worked out again on each access, so a Holder assigned or
    ''' cleared later takes effect on the next row read or write.
    ''' </summary>
    Private ReadOnly Property Placed() As System.Windows.Forms.Control
        Get
            Return If(CType(Holder, System.Windows.Forms.Control), ChildCtl)
        End Get
    End Property
    ''' <summary>
    ''' MergableProperty(False) makes the grid drop this row when several controls are selected
    ''' together. Dock, TabIndex, TopMost and BackMost behave the same way, because their values
    ''' make no sense shared across controls.
    ''' </summary>
    <PropertyOrderAttribute(1.00001), Category("基本"), DisplayName("类型"), MergableProperty(False)> _
    Public ReadOnly Property ControlType() As String
        Get
            ' This is the run-time type name of the placed control, read-only, so the sheet shows
            ' what kind of control is selected.
            Return ChildCtl.GetType.Name
        End Get
    End Property
    ''' <summary>
    ''' Left and Top are in the coordinates of Placed's own container. Example: a holder at Left 40
    ''' with its child at Left 2 inside it reads 40. Writing 50 moves the holder, and the child
    ''' moves with it, while the child's own Left stays 2.
    ''' </summary>
    <Category("位置"), DisplayName("左"), PropertyOrder(1), MergableProperty(True)> _
    Public Property Left() As Integer
        Get
            Return Placed.Left
        End Get
        Set(ByVal value As Integer)
            Placed.Left = value
        End Set
    End Property
    ''' <summary>
    ''' Top follows the same rule as Left: it reads and writes Placed, so with a holder the value is
    ''' the holder's offset and never the child's offset inside it.
    ''' </summary>
    <Category("位置"), DisplayName("上"), PropertyOrder(2), MergableProperty(True)> _
    Public Property Top() As Integer
        Get
            Return Placed.Top
        End Get
        Set(ByVal value As Integer)
            Placed.Top = value
        End Set
    End Property
    ''' <summary>
    ''' Width and Height resize Placed. When that is a holder, the child keeps its own size unless
    ''' its anchor or docking inside the holder makes the layout stretch it. These rows never set
    ''' the child's size themselves.
    ''' </summary>
    <Category("位置"), DisplayName("宽"), PropertyOrder(3), MergableProperty(True)> _
    Public Property Width() As Integer
        Get
            Return Placed.Width
        End Get
        Set(ByVal value As Integer)
            Placed.Width = value
        End Set
    End Property
    ''' <summary>
    ''' As with Width, a value written here goes to Placed. WinForms layout can still change it
    ''' afterwards, for example while Dock is set, so reading the row back can give a different
    ''' number.
    ''' </summary>
    <Category("位置"), DisplayName("高"), PropertyOrder(4), MergableProperty(True)> _
    Public Property Height() As Integer
        Get
            Return Placed.Height
        End Get
        Set(ByVal value As Integer)
            Placed.Height = value
        End Set
    End Property
    ''' <summary>
    ''' With DefaultValue set, the grid shows a changed anchor in bold and offers Reset back to Top
    ''' and Left.
    ''' </summary>
    <Category("位置"), DisplayName("锚定"), PropertyOrder(5), MergableProperty(True), DefaultValue(AnchorStyles.Top Or AnchorStyles.Left), Description("在调整容器大小时，使控件的指定边缘和容器边缘的距离保持不变。")> _
    Public Property Anchor() As AnchorStyles
        Get
            ' Anchor is read from Placed, so with a holder the grid shows and edits the holder's
            ' anchor. The child's anchor inside the holder is not reachable through these rows.
            Return Placed.Anchor
        End Get
        Set(ByVal value As AnchorStyles)
            Placed.Anchor = value
        End Set
    End Property
    <Category("位置"), DisplayName("停靠"), PropertyOrder(5.1), MergableProperty(False), Description("停靠到容器的指定边框。"), DefaultValue(DockStyle.None)> _
    Public Property Dock() As DockStyle
        Get
            ' Dock is also read from Placed. DockStyle.None matches the DefaultValue, so only a
            ' docked control shows this row in bold.
            Return Placed.Dock
        End Get
        Set(ByVal value As DockStyle)
            ' While a control is docked, the parent's layout sets its position and size and
            ' ignores Anchor. Edits to Left, Top, Width or Height can then be overwritten.
            Placed.Dock = value
        End Set
    End Property
    ''' <summary>
    ''' m_TopMost, m_BackMost and m_NewPage back the rows of the same names. They start False, which
    ''' matches those rows' DefaultValue(False).
    ''' </summary>
    Private m_Flag2, m_Flag3, m_Flag4, m_TopMost, m_BackMost, m_NewPage As Boolean
    Private m_Cursor As System.Windows.Forms.Cursor
    ''' <summary>
    ''' The cursor is set on ChildCtl rather than Placed. With a holder, the pointer changes only
    ''' over the child's own area, and the holder's margin keeps its cursor.
    ''' </summary>
    <Category("外观"), DisplayName("鼠标形状"), MergableProperty(True), OnlyForDesigner(True), PropertyOrder(0.9)> _
   Public Overloads Property Cursor() As System.Windows.Forms.Cursor
        Get
            Return ChildCtl.Cursor
        End Get
        Set(ByVal value As Cursor)
            ChildCtl.Cursor = value
        End Set
    End Property

    Private m_Flag5 As Boolean = True
    ''' <summary>
    ''' It starts True so that a new sheet agrees with the Printable row's DefaultValue(True), and
    ''' the grid shows the row as unchanged.
    ''' </summary>
    Private m_Printable As Boolean = True
    Private m_Flag6, m_Flag1 As Boolean
    ''' <summary>
    ''' It is Overridable so derived sheets can relabel or narrow this row: ColorLabelProperty and
    ''' ButtonProperty override it, and LineProperty hides it with Shadows. The value is always
    ''' ChildCtl's and never the holder's.
    ''' </summary>
    <Category("外观"), DisplayName("背景颜色"), PropertyOrder(1), MergableProperty(True)> _
    Public Overridable Overloads Property BackColor() As Color
        Get
            Return Me.ChildCtl.BackColor
        End Get
        Set(ByVal Value As Color)
            Me.ChildCtl.BackColor = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns ChildCtl.Font, which WinForms inherits from the parent while the control
    ''' has no font of its own, so this row can change when the container's font changes. The
    ''' DefaultValue string is turned into a Font by the Font converter for the bold display and the
    ''' Reset comparison.
    ''' </summary>
    <Category("外观"), DisplayName("字体"), DefaultValue(GetType(Font), "宋体,9"), PropertyOrder(3), MergableProperty(True)> _
   Public Overridable Overloads Property Font() As Font
        Get
            Return Me.ChildCtl.Font
        End Get
        Set(ByVal Value As Font)
            Me.ChildCtl.Font = Value
        End Set
    End Property
    ''' <summary>
    ''' It is Overridable, and LineProperty overrides it to present it as the line's colour, still
    ''' stored in ChildCtl.ForeColor.
    ''' </summary>
    <Category("外观"), DisplayName("字体颜色"), PropertyOrder(2), MergableProperty(True)> _
   Public Overridable Overloads Property ForeColor() As Color
        Get
            Return Me.ChildCtl.ForeColor
        End Get
        Set(ByVal Value As Color)
            Me.ChildCtl.ForeColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds the tooltip text for the sheet itself. The getter never reads back from a ToolTip
    ''' component, so the text is kept even when the control cannot show it.
    ''' </summary>
    Private m_ToolTip As String
    <Category("行为"), DisplayName("提示"), PropertyOrder(1.9), MergableProperty(True)> _
   Public Property ToolTip() As String
        Get
            Return m_ToolTip
        End Get
        Set(ByVal value As String)
            ' The text is stored before any check, so the getter returns it even when it cannot be
            ' shown on the control.
            m_ToolTip = value
            ' A control with no Tag has nowhere to register a tooltip, so the value stays stored
            ' only.
            If Me.ChildCtl.Tag Is Nothing Then Return

            ' An Exception in Tag is skipped as well. Any other Tag must be a WinTabControl, or
            ' the cast below throws InvalidCastException.
            If TypeOf Me.ChildCtl.Tag Is Exception Then
                Return
            End If
            ' The tooltip is registered on the WinTabControl's ToolTip component, keyed by this
            ' control, and replaces any text set earlier for it.
            CType(Me.ChildCtl.Tag, WinTabControl).ToolTip.SetToolTip(Me.ChildCtl, value)
        End Set
    End Property
    ''' <summary>
    ''' The value is written to ChildCtl only, so hiding a control that has a holder leaves the
    ''' holder visible. In WinForms the getter also returns False while any parent is hidden, so
    ''' this row can read False after True was set.
    ''' </summary>
    <Category("行为"), DisplayName("可见"), PropertyOrder(2), MergableProperty(True), DefaultValue(True)> _
        Public Overloads Property Visible() As Boolean
        Get
            Return Me.ChildCtl.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.ChildCtl.Visible = Value
        End Set
    End Property
    ''' <summary>
    ''' Like Visible, the Enabled getter in WinForms reports False while a parent is disabled,
    ''' whatever value was last written here.
    ''' </summary>
    <Category("行为"), DisplayName("可用"), PropertyOrder(2.01), MergableProperty(True), DefaultValue(True)> _
Public Overloads Property Enabled() As Boolean
        Get
            Return Me.ChildCtl.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.ChildCtl.Enabled = Value
        End Set
    End Property
    ''' <summary>
    ''' This passes straight through to ChildCtl. With False, moving focus onto this control does
    ''' not raise Validating on the control being left, so that control's check is skipped.
    ''' </summary>
    <Category("行为"), DisplayName("执行验证"), PropertyOrder(2.1), MergableProperty(True), Description("是否触发和执行Validating事件。"), DefaultValue(True)> _
Public Overloads Property CausesValidation() As Boolean
        Get
            Return Me.ChildCtl.CausesValidation
        End Get
        Set(ByVal Value As Boolean)
            Me.ChildCtl.CausesValidation = Value
        End Set
    End Property
    ''' <summary>
    ''' TabIndex goes on ChildCtl, and WinForms compares it only with siblings in the same
    ''' container. With a holder, the child is ordered among the holder's children, not among the
    ''' controls beside the holder.
    ''' </summary>
    <Category("行为"), DisplayName("Tab键顺序"), PropertyOrder(3), MergableProperty(False), Description("确定用户按Tab键时，该控件获得焦点的顺序。")> _
    Public Overloads Property TabIndex() As Integer
        Get
            Return Me.ChildCtl.TabIndex
        End Get
        Set(ByVal Value As Integer)
            Me.ChildCtl.TabIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' This passes through to ChildCtl.TabStop. A control set to False is passed over by the Tab
    ''' key, but it can still take focus by mouse or from code.
    ''' </summary>
    <Category("行为"), DisplayName("跳过Tab键"), PropertyOrder(4), MergableProperty(True), DefaultValue(False), Description("确定用户能否使用TAB键将焦点移到该控件上。")> _
Public Overloads Property TabStop() As Boolean
        Get
            Return Me.ChildCtl.TabStop
        End Get
        Set(ByVal Value As Boolean)
            Me.ChildCtl.TabStop = Value
        End Set
    End Property
    ''' <summary>
    ''' The flag records the last request, not the current stacking. Writing False leaves the
    ''' control where it is. A later BackMost = True sends it back while this flag stays True, so
    ''' both rows can read True together.
    ''' </summary>
    <Category("行为"), DisplayName("最顶层"), PropertyOrder(4.001), DefaultValue(False), MergableProperty(False), Description("设置控件是否位于其它控件之上。")> _
    Overloads Property TopMost() As Boolean
        Get
            ' The value set; True brings the placed control to the front of its container, as
            ' WinForm.Control.TopMost does at run time.
            Return m_TopMost
        End Get
        Set(ByVal value As Boolean)
            m_TopMost = value
            ' BringToFront acts on Placed, so a holder comes forward together with its child, and
            ' the child's order inside the holder is unchanged.
            If value Then Placed.BringToFront()
        End Set
    End Property
    <Category("行为"), DisplayName("最底层"), PropertyOrder(4.002), DefaultValue(False), MergableProperty(False), Description("设置控件是否位于其它控件之下。")> _
Overloads Property BackMost() As Boolean
        Get
            ' True sends the placed control to the back, like TopMost.
            Return m_BackMost
        End Get
        Set(ByVal value As Boolean)
            m_BackMost = value
            ' SendToBack also acts on Placed. Example: with A, B and C in front-to-back order,
            ' setting this row True on A gives the order B, C, A.
            If value Then Placed.SendToBack()
        End Set
    End Property

    <Category("输出"), DisplayName("允许打印"), PropertyOrder(10), DefaultValue(True), MergableProperty(True), Description("打印窗口时是否打印此控件。")> _
  Overloads Property Printable() As Boolean
        Get
            ' The designer's controls do not print: the print rows keep their values for the
            ' run-time control (WinForm.Control.Printable, NewPage).
            Return m_Printable
        End Get
        Set(ByVal value As Boolean)
            m_Printable = value
        End Set
    End Property
    <Category("输出"), DisplayName("另起一页"), PropertyOrder(10.1), DefaultValue(False), MergableProperty(True), Description("打印时是否从此控件开始另起一页。")> _
Overloads Property NewPage() As Boolean
        Get
            Return m_NewPage
        End Get
        Set(ByVal value As Boolean)
            m_NewPage = value
        End Set
    End Property
    ''' <summary>
    ''' Event rows store an EventString and start as Nothing until script is entered. The Editor
    ''' attribute makes the grid open CodeEditor to edit the value. Shadows hides any member of the
    ''' same name inherited from PropertyBase.
    ''' </summary>
    <Category("事件"), Description("单击控件后执行"), PropertyOrder(1), HelpID("0732"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
   Public Shadows Property Click() As EventString
        Get
            Return m_Click
        End Get
        Set(ByVal Value As EventString)
            m_Click = Value
        End Set
    End Property
    ''' <summary>
    ''' ButtonProperty hides this row but forwards to it, so a double-click script stored here is
    ''' kept on a button sheet.
    ''' </summary>
    <Category("事件"), Description("双击控件后执行"), PropertyOrder(1.1), HelpID("0733"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
     Public Shadows Property DoubleClick() As EventString
        Get
            Return m_DoubleClick
        End Get
        Set(ByVal Value As EventString)
            m_DoubleClick = Value
        End Set
    End Property
    <Category("事件"), Description("选择控件后执行"), PropertyOrder(2), HelpID("0734"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
   Public Shadows Property Enter() As EventString
        Get
            Return m_Enter
        End Get
        Set(ByVal Value As EventString)
            m_Enter = Value
        End Set
    End Property
    <Category("事件"), Description("离开控件后执行"), PropertyOrder(3), HelpID("0735"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
Public Shadows Property Leave() As EventString
        Get
            Return m_Leave
        End Get
        Set(ByVal Value As EventString)
            m_Leave = Value
        End Set
    End Property
    ''' <summary>
    ''' This holds script only. Whether WinForms raises Validating on leaving the control also
    ''' depends on the CausesValidation row of the control that takes focus next.
    ''' </summary>
    <Category("事件"), Description("离开控件前执行，通常用来对输入内容进行校对。"), PropertyOrder(4), HelpID("0736"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
  Public Shadows Property Validating() As EventString
        Get
            Return m_Validating
        End Get
        Set(ByVal Value As EventString)
            m_Validating = Value
        End Set
    End Property
    ''' <summary>
    ''' DataFormat and DataParse are declared without Shadows, unlike the event rows above. They
    ''' hold script for reading from and writing to the bound field.
    ''' </summary>
    <Category("事件"), Description("从绑定字段读取数据的时候发生。"), PropertyOrder(4.1), HelpID("0737"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    Public Property DataFormat() As EventString
        Get
            Return m_DataFormat
        End Get
        Set(ByVal Value As EventString)
            m_DataFormat = Value
        End Set
    End Property
    <Category("事件"), Description("向绑定字段写入数据的时候发生。"), PropertyOrder(4.2), HelpID("0738"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    Public Property DataParse() As EventString
        Get
            Return m_DataParse
        End Get
        Set(ByVal Value As EventString)
            m_DataParse = Value
        End Set
    End Property
    <Category("事件"), Description("输入字符时执行"), PropertyOrder(6), HelpID("0739"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
Public Shadows Property KeyPress() As EventString
        Get
            Return m_KeyPress
        End Get
        Set(ByVal Value As EventString)
            m_KeyPress = Value
        End Set
    End Property
    <Category("事件"), Description("压下按键时执行"), PropertyOrder(7), HelpID("0741"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
   Public Shadows Property KeyDown() As EventString
        Get
            Return m_KeyDown
        End Get
        Set(ByVal Value As EventString)
            m_KeyDown = Value
        End Set
    End Property

    <Category("事件"), Description("松开按键执行"), PropertyOrder(8), HelpID("0741"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
Public Shadows Property KeyUp() As EventString
        Get
            Return m_KeyUp
        End Get
        Set(ByVal Value As EventString)
            m_KeyUp = Value
        End Set
    End Property


    <Category("事件"), Description("鼠标进入控件后执行"), PropertyOrder(9), HelpID("0743"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
 Public Shadows Property MouseEnter() As EventString
        Get
            Return m_MouseEnter
        End Get
        Set(ByVal Value As EventString)
            m_MouseEnter = Value
        End Set
    End Property
    <Category("事件"), Description("鼠标离开控件后执行"), PropertyOrder(10), HelpID("0744"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
Public Shadows Property MouseLeave() As EventString
        Get
            Return m_MouseLeave
        End Get
        Set(ByVal Value As EventString)
            m_MouseLeave = Value
        End Set
    End Property


    <Category("事件"), Description("在控件上移动鼠标的时候执行"), PropertyOrder(11), HelpID("1320"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    Public Shadows Property MouseMove() As EventString
        Get
            Return m_MouseMove
        End Get
        Set(ByVal Value As EventString)
            m_MouseMove = Value
        End Set
    End Property

    <Category("事件"), Description("鼠标停留在控件上的时候执行"), PropertyOrder(12), HelpID("0745"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
  Public Shadows Property MouseHover() As EventString
        Get
            Return m_MouseHover
        End Get
        Set(ByVal Value As EventString)
            m_MouseHover = Value
        End Set
    End Property
    <Category("事件"), Description("按下鼠标后执行"), PropertyOrder(13), HelpID("0746"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
Public Shadows Property MouseDown() As EventString
        Get
            Return m_MouseDown
        End Get
        Set(ByVal Value As EventString)
            m_MouseDown = Value
        End Set
    End Property

    <Category("事件"), Description("松开鼠标后执行"), PropertyOrder(14), HelpID("0747"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
Public Shadows Property MouseUp() As EventString
        Get
            Return m_MouseUp
        End Get
        Set(ByVal Value As EventString)
            m_MouseUp = Value
        End Set
    End Property
    Private m_Click, m_DoubleClick, m_Enter, m_Leave, m_Validating, m_DataFormat, m_DataParse As EventString
    Private m_KeyPress, m_KeyDown, m_KeyUp As EventString
    Private m_MouseEnter, m_MouseLeave, m_MouseMove, m_MouseHover, m_MouseDown, m_MouseUp As EventString
    Private m_Flag7, m_Flag8 As Boolean
End Class
''' <summary>
''' Adds MonthCalendar rows to the common sheet. These rows act on ChildCtl rather than Placed, so a
''' calendar inside a holder gets the settings on the calendar itself.
''' </summary>
Friend Class CalendarProperty
    Inherits ControlPropertyBase
    <PropertyOrder(0.1), DefaultValue(True), DisplayName("显示今天"), Category("外观"), MergableProperty(True)> _
    Overloads Property ShowToday() As Boolean
        Get
            ' Every calendar row casts ChildCtl to MonthCalendar, so a different control type
            ' throws InvalidCastException here.
            Return CType(ChildCtl, MonthCalendar).ShowToday
        End Get
        Set(ByVal value As Boolean)
            CType(ChildCtl, MonthCalendar).ShowToday = value
        End Set
    End Property
    <PropertyOrder(0.2), DefaultValue(True), DisplayName("标出今天"), Category("外观"), MergableProperty(True)> _
   Overloads Property ShowTodayCircle() As Boolean
        Get
            Return CType(ChildCtl, MonthCalendar).ShowTodayCircle
        End Get
        Set(ByVal value As Boolean)
            CType(ChildCtl, MonthCalendar).ShowTodayCircle = value
        End Set
    End Property
    <PropertyOrder(0.3), DefaultValue(False), DisplayName("显示周数"), Category("外观"), MergableProperty(True)> _
     Overloads Property ShowWeekNumbers() As Boolean
        Get
            Return CType(ChildCtl, MonthCalendar).ShowWeekNumbers
        End Get
        Set(ByVal value As Boolean)
            CType(ChildCtl, MonthCalendar).ShowWeekNumbers = value
        End Set
    End Property
    <PropertyOrder(0.5), Category("外观"), DisplayName("每周第一天"), DefaultValue(Day.Monday), MergableProperty(True)> _
    Overloads Property FirstDayOfWeek() As Day
        Get
            Return CType(ChildCtl, MonthCalendar).FirstDayOfWeek
        End Get
        Set(ByVal value As Day)
            CType(ChildCtl, MonthCalendar).FirstDayOfWeek = value
        End Set
    End Property
    ''' <summary>
    ''' CalendarDimensions is a Size, so the setter builds a new Size from the edited width and the
    ''' current height. Example: a calendar showing 2 by 1 months, set to 3 here, gets Size(3, 1),
    ''' three months across in one row.
    ''' </summary>
    <PropertyOrder(0.6), Category("外观"), DefaultValue(1), DisplayName("水平月数"), MergableProperty(True)> _
    Overloads Property XMonths() As Integer
        Get
            Return CType(ChildCtl, MonthCalendar).CalendarDimensions.Width
        End Get
        Set(ByVal value As Integer)
            CType(ChildCtl, MonthCalendar).CalendarDimensions = New Size(value, CType(ChildCtl, MonthCalendar).CalendarDimensions.Height)
        End Set
    End Property
    ''' <summary>
    ''' This mirrors XMonths: it keeps the current width and replaces the height, so 3 across by 1
    ''' down, set to 2, becomes Size(3, 2). MonthCalendar can adjust the pair it is given, so read
    ''' the row back rather than assume the value stuck.
    ''' </summary>
    <PropertyOrder(0.7), Category("外观"), DefaultValue(1), DisplayName("垂直月数"), MergableProperty(True)> _
  Overloads Property YMonths() As Integer
        Get
            Return CType(ChildCtl, MonthCalendar).CalendarDimensions.Height
        End Get
        Set(ByVal value As Integer)
            CType(ChildCtl, MonthCalendar).CalendarDimensions = New Size(CType(ChildCtl, MonthCalendar).CalendarDimensions.Width, value)
        End Set
    End Property
    ''' <summary>
    ''' This passes through to MonthCalendar.TitleBackColor. The DefaultValue of Black only decides
    ''' when the grid shows the row in bold and what Reset restores.
    ''' </summary>
    <PropertyOrder(2.1), Category("外观"), DefaultValue(GetType(Color), "Black"), DisplayName("标题背景颜色"), MergableProperty(True)> _
  Overloads Property TitleBackColor() As Color
        Get
            Return CType(ChildCtl, MonthCalendar).TitleBackColor
        End Get
        Set(ByVal value As Color)
            CType(ChildCtl, MonthCalendar).TitleBackColor = value
        End Set
    End Property


    <PropertyOrder(2.2), Category("外观"), DefaultValue(GetType(Color), "Black"), DisplayName("标题字体颜色"), MergableProperty(True)> _
Overloads Property TitleForeColor() As Color
        Get
            Return CType(ChildCtl, MonthCalendar).TitleForeColor
        End Get
        Set(ByVal value As Color)
            CType(ChildCtl, MonthCalendar).TitleForeColor = value
        End Set
    End Property

    <PropertyOrder(2.3), Category("外观"), DefaultValue(GetType(Color), "Black"), DisplayName("非本月日期颜色"), MergableProperty(True)> _
 Overloads Property TrailingForeColor() As Color
        Get
            Return CType(ChildCtl, MonthCalendar).TrailingForeColor
        End Get
        Set(ByVal value As Color)
            CType(ChildCtl, MonthCalendar).TrailingForeColor = value
        End Set
    End Property
    Private m_Calendar As MonthCalendar
    ''' <summary>
    ''' Backing field for DateChanged; like the base event fields, it starts as Nothing.
    ''' </summary>
    Private m_DateChanged As EventString

    ''' <summary>
    ''' DateChanged and DateSelected only hold script. This class does not attach anything to the
    ''' calendar's own events.
    ''' </summary>
    <Category("事件"), Description("选定日期发生变化后执行"), PropertyOrder(0.2), HelpID("2120"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
Public Overloads Property DateChanged() As EventString
        Get
            Return m_DateChanged
        End Get
        Set(ByVal Value As EventString)
            m_DateChanged = Value
        End Set
    End Property
    <Category("事件"), Description("用鼠标选定日期后执行"), PropertyOrder(0.2), HelpID("2120"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
   Public Overloads Property DateSelected() As EventString
        Get
            Return m_DateSelected
        End Get
        Set(ByVal Value As EventString)
            m_DateSelected = Value
        End Set
    End Property
    Private m_DateSelected As EventString
End Class
''' <summary>
''' Line sheet: it hides the base background and font rows and adds direction, thickness and dash
''' style, each applied to ChildCtl as a LineControl.
''' </summary>
Friend Class LineProperty
    Inherits ControlPropertyBase
    ''' <summary>
    ''' This row is hidden from the grid, reads a fixed colour and drops every write. A line's
    ''' background therefore never changes through this sheet.
    ''' </summary>
    <OnlyForDesigner(True), Browsable(False)> _
    Shadows Property BackColor() As Color
        Get
            Return Color.White
        End Get
        Set(ByVal value As Color)

        End Set
    End Property
    ''' <summary>
    ''' The font is treated the same way: hidden, it returns the default control font and ignores
    ''' any assignment.
    ''' </summary>
    <OnlyForDesigner(True), Browsable(False)> _
       Shadows Property Font() As Font
        Get
            Return System.Windows.Forms.Control.DefaultFont
        End Get
        Set(ByVal value As Font)

        End Set
    End Property
    Private m_Line As LineControl
    ''' <summary>
    ''' Overridden only to relabel the row and give it a Black default. Reads and writes still go
    ''' through the base to ChildCtl.ForeColor.
    ''' </summary>
    <Category("外观"), DefaultValue(GetType(Color), "Black"), DisplayName("颜色"), PropertyOrder(2), MergableProperty(True)> _
   Public Overrides Property ForeColor() As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As Color)
            MyBase.ForeColor = value
        End Set
    End Property
    <Category("外观"), DisplayName("方向"), PropertyOrder(2.1), DefaultValue(LineDirectionEnum.SolidVertical), MergableProperty(True)> _
    Property Ditection() As LineDirectionEnum
        Get
            ' The line rows cast ChildCtl to LineControl, and any other type throws
            ' InvalidCastException.
            Return CType(ChildCtl, LineControl).Ditection
        End Get
        Set(ByVal value As LineDirectionEnum)
            CType(ChildCtl, LineControl).Ditection = value
        End Set
    End Property
    ''' <summary>
    ''' This passes through to LineControl.Thickness with a default of 1, and this class puts no
    ''' limit on the number.
    ''' </summary>
    <Category("外观"), DisplayName("线宽"), PropertyOrder(2.2), DefaultValue(1), MergableProperty(True)> _
    Property Thickness() As Integer
        Get
            Return CType(ChildCtl, LineControl).Thickness
        End Get
        Set(ByVal value As Integer)
            CType(ChildCtl, LineControl).Thickness = value
        End Set
    End Property
    ''' <summary>
    ''' This passes through to the LineControl's dash style. The DefaultValue of Solid decides the
    ''' bold display and what Reset restores.
    ''' </summary>
    <Category("外观"), DisplayName("线形"), PropertyOrder(2.2), DefaultValue(DashStyleEnum.Solid), MergableProperty(True)> _
    Property DashStyle() As DashStyleEnum
        Get
            Return CType(ChildCtl, LineControl).DashStyle
        End Get
        Set(ByVal value As DashStyleEnum)
            CType(ChildCtl, LineControl).DashStyle = value
        End Set
    End Property
End Class
''' <summary>
''' ColorLabel sheet: it adds binding, current-value, read-only, border and text-position rows. All
''' except the binding and current-value rows cast ChildCtl to ColorLabel.
''' </summary>
Friend Class ColorLabelProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' The field name is only stored here. BindingFieldPropertyEditor supplies the grid's editing
    ''' UI, and nothing in this class binds ChildCtl to the field.
    ''' </summary>
    <Category("基本"), DisplayName("绑定到"), DefaultValue(""), PropertyOrder(2.1), MergableProperty(True), Editor(GetType(BindingFieldPropertyEditor), GetType(Drawing.Design.UITypeEditor))> _
    Public Property BindingField() As String
        Get
            Return m_BindingField
        End Get
        Set(ByVal value As String)
            m_BindingField = value
        End Set
    End Property
    ''' <summary>
    ''' Overridden to move the background colour into the basic category, labelled as the current
    ''' value. It still reads and writes ChildCtl.BackColor through the base.
    ''' </summary>
    <Category("基本"), DisplayName("当前值"), PropertyOrder(2.2), MergableProperty(True)> _
    Public Overrides Property BackColor() As Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Drawing.Color)
            MyBase.BackColor = value
        End Set
    End Property
    <Category("基本"), DisplayName("只读"), PropertyOrder(2.3), MergableProperty(True), DefaultValue(False), Description("禁止用户修改。")> _
  Public Overloads Property [ReadOnly]() As BooleanEnum
        Get
            ' This returns the stored field, not the control's flag, so a change made to the
            ' ColorLabel by other code is not shown here.
            Return m_ReadOnly
        End Get
        Set(ByVal value As BooleanEnum)
            m_ReadOnly = value
            ' Both the field and the control are updated, which keeps them in step for edits made
            ' through this sheet.
            CType(Me.ChildCtl, ColorLabel).ReadOnly = value
        End Set
    End Property
    Private m_Label As System.Windows.Forms.Label
    Private m_ReadOnly As Evvivia.BooleanEnum
    <Category("外观"), DisplayName("边框"), PropertyOrder(3.1), MergableProperty(True), DefaultValue(BorderStyle.Fixed3D)> _
 Public Overloads Property BorderStyle() As BorderStyle
        Get
            ' The border and text-position rows require ChildCtl to be a ColorLabel.
            Return CType(Me.ChildCtl, ColorLabel).BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            CType(Me.ChildCtl, ColorLabel).BorderStyle = value
        End Set
    End Property
    ''' <summary>
    ''' This passes through to ColorLabel.TextAlign, so the cast rule of the border row applies here
    ''' too.
    ''' </summary>
    <Category("外观"), DisplayName("文本位置"), PropertyOrder(0.1), MergableProperty(True), DefaultValue(0)> _
    Public Overloads Property TextAlign() As ContentAlignment
        Get
            Return CType(Me.ChildCtl, ColorLabel).TextAlign
        End Get
        Set(ByVal value As ContentAlignment)
            CType(Me.ChildCtl, ColorLabel).TextAlign = value
        End Set
    End Property
    ''' <summary>
    ''' ValueChanged holds script only, like the base event rows.
    ''' </summary>
    <Category("事件"), Description("值改变后执行"), PropertyOrder(0.2), HelpID("0792"), Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
Public Overloads Property ValueChanged() As EventString
        Get
            Return m_ValueChanged
        End Get
        Set(ByVal Value As EventString)
            m_ValueChanged = Value
        End Set
    End Property

    Private m_BindingField As String
    Private m_ValueChanged As EventString


End Class
''' <summary>
''' Button sheet: Text works on any control, the alignment rows need a ButtonBase, and the style
''' rows need a Button, so how far a control gets through the sheet depends on its type.
''' </summary>
Friend Class ButtonProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' Text exists on every Control, so this caption row never fails a cast, whatever ChildCtl is.
    ''' </summary>
    <Category("基本"), DisplayName("标题"), PropertyOrder(2), MergableProperty(True)> _
    Overridable Overloads Property Text() As String
        Get
            Return ChildCtl.Text
        End Get
        Set(ByVal value As String)
            ChildCtl.Text = value
        End Set
    End Property
    Private m_Button As System.Windows.Forms.Button
    ''' <summary>
    ''' Browsable(False) removes the double-click row from the grid for buttons. Get and set forward
    ''' to the base row, so a value stored earlier is still kept.
    ''' </summary>
    <Browsable(False)> _
Public Shadows Property DoubleClick() As EventString
        Get
            Return MyBase.DoubleClick
        End Get
        Set(ByVal Value As EventString)
            MyBase.DoubleClick = Value
        End Set
    End Property
    ''' <summary>
    ''' Only the file name is stored; setting it does not load anything into ChildCtl in this class.
    ''' ImageSelector supplies the grid's editor.
    ''' </summary>
    <Category("外观"), DisplayName("图标"), PropertyOrder(3.2), MergableProperty(True), Editor(GetType(ImageSelector), GetType(Drawing.Design.UITypeEditor))> _
  Public Overloads Property ImageFile() As String
        Get
            Return m_ImageFile
        End Get
        Set(ByVal value As String)
            m_ImageFile = value
        End Set
    End Property
    Dim m_ImageFile As String
    <Category("外观"), DisplayName("文本位置"), PropertyOrder(3.21), MergableProperty(True), DefaultValue(ContentAlignment.MiddleCenter)> _
  Public Property TextAlign() As ContentAlignment
        Get
            ' The alignment, image and flat-style rows need only ButtonBase, so they also work for
            ' other button-like controls.
            Return CType(Me.ChildCtl, ButtonBase).TextAlign
        End Get
        Set(ByVal value As ContentAlignment)
            CType(Me.ChildCtl, ButtonBase).TextAlign = value
        End Set
    End Property
    <Category("外观"), DisplayName("图标位置"), PropertyOrder(3.3), MergableProperty(True), DefaultValue(ContentAlignment.MiddleLeft)> _
   Public Property ImageAlign() As ContentAlignment
        Get
            Return CType(Me.ChildCtl, ButtonBase).ImageAlign
        End Get
        Set(ByVal value As ContentAlignment)
            CType(Me.ChildCtl, ButtonBase).ImageAlign = value
        End Set
    End Property
    <Category("外观"), DisplayName("相对位置"), PropertyOrder(3.4), DefaultValue(TextImageRelation.Overlay), MergableProperty(True), Description("设置文本和图标的相对位置。")> _
  Public Property TextImageRelation() As TextImageRelation
        Get
            Return CType(Me.ChildCtl, ButtonBase).TextImageRelation
        End Get
        Set(ByVal value As TextImageRelation)
            CType(Me.ChildCtl, ButtonBase).TextImageRelation = value
        End Set
    End Property
    ''' <summary>
    ''' In WinForms the FlatAppearance settings below (border colour, border size and the two mouse
    ''' colours) show only while FlatStyle is Flat, so this row decides whether the rest of the
    ''' style category has any visible effect.
    ''' </summary>
    <Category("样式"), DisplayName("按钮样式"), PropertyOrder(0), DefaultValue(FlatStyle.Standard), MergableProperty(True)> _
   Public Property FlatStyle() As System.Windows.Forms.FlatStyle
        Get
            Return CType(Me.ChildCtl, ButtonBase).FlatStyle
        End Get
        Set(ByVal value As System.Windows.Forms.FlatStyle)
            CType(Me.ChildCtl, ButtonBase).FlatStyle = value
        End Set
    End Property

    <Category("样式"), DisplayName("边框颜色"), PropertyOrder(1), DefaultValue(GetType(Color), ""), MergableProperty(True)> _
    Public Property BorderColor() As Color
        Get
            ' The style rows cast to Button and use its FlatAppearance (border and mouse colours).
            ' A control that is not a Button throws InvalidCastException here.
            Return CType(Me.ChildCtl, Button).FlatAppearance.BorderColor
        End Get
        Set(ByVal value As Color)
            CType(Me.ChildCtl, Button).FlatAppearance.BorderColor = value
        End Set
    End Property
    ''' <summary>
    ''' This passes through to FlatAppearance.BorderSize, and like the colours it shows only in Flat
    ''' style.
    ''' </summary>
    <Category("样式"), DisplayName("边框厚度"), PropertyOrder(1.1), DefaultValue(1), MergableProperty(True)> _
  Public Property BorderSize() As Integer
        Get
            Return CType(Me.ChildCtl, Button).FlatAppearance.BorderSize
        End Get
        Set(ByVal value As Integer)
            CType(Me.ChildCtl, Button).FlatAppearance.BorderSize = value
        End Set
    End Property
    ''' <summary>
    ''' Overrides the base background row to move it into the style category. Unlike the base
    ''' version it casts to Button, so a ChildCtl that is not a Button throws InvalidCastException
    ''' here.
    ''' </summary>
    <Category("样式"), DisplayName("背景颜色"), PropertyOrder(2), MergableProperty(True)> _
    Public Overrides Overloads Property BackColor() As Color
        Get
            Return CType(Me.ChildCtl, Button).BackColor
        End Get
        Set(ByVal value As Color)
            CType(Me.ChildCtl, Button).BackColor = value
        End Set
    End Property


    ''' <summary>
    ''' The background colour while the mouse button is held down on the button, taken from
    ''' FlatAppearance and visible only in Flat style.
    ''' </summary>
    <Category("样式"), DisplayName("鼠标按下时的背景颜色"), PropertyOrder(3), MergableProperty(True), DefaultValue(GetType(Color), "")> _
 Public Property MouseDownBackColor() As Color
        Get
            Return CType(Me.ChildCtl, Button).FlatAppearance.MouseDownBackColor
        End Get
        Set(ByVal value As Color)
            CType(Me.ChildCtl, Button).FlatAppearance.MouseDownBackColor = value
        End Set
    End Property
    ''' <summary>
    ''' The background colour while the pointer is over the button, which also applies only in Flat
    ''' style.
    ''' </summary>
    <Category("样式"), DisplayName("鼠标经过时的背景颜色"), PropertyOrder(4), DefaultValue(GetType(Color), ""), MergableProperty(True)> _
   Public Property MouseOverBackColor() As Color
        Get
            Return CType(Me.ChildCtl, Button).FlatAppearance.MouseOverBackColor
        End Get
        Set(ByVal value As Color)
            CType(Me.ChildCtl, Button).FlatAppearance.MouseOverBackColor = value
        End Set
    End Property
End Class
