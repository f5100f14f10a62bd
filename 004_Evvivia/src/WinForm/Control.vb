' Base wrapper that gives every form control a common set of properties over one WinForms control.
' Attach links the two. From then on the layout, look and input properties read or write
' _baseControl directly, and the wrapper keeps its own state only for the name, binding field,
' print flags and owning form. A shared ToolTip and a shared ErrorProvider are created on first
' use and serve every wrapper. Parent, BindTable, BindRow and BindCol work out the enclosing
' container and the bound table from the control tree and from a "table.column" binding.
Namespace WinForm
    ''' <summary>
    ''' 控件基础类
    ''' </summary>
    Public Class Control

        ''' <summary>
        ''' Nothing until Attach runs, so Attach must come before any property that reads or writes
        ''' the control.
        ''' </summary>
        Private _baseControl As System.Windows.Forms.Control
        Friend Type As ControlTypeEnum
        Private _name As String
        Friend _Form As Form
        Private _bindingField As String
        ''' <summary>
        ''' Printable starts as True; NewPage starts as False.
        ''' </summary>
        Private _printable As Boolean = True
        Private _newPage As Boolean
        ''' <summary>
        ''' One error provider serves every control, like the tip window.
        ''' </summary>
        Private Shared _errors As ErrorProvider

        ''' <summary>
        ''' Overridable, so derived controls such as BarCode replace it. The base keeps the
        ''' "table.column" the control is bound to.
        ''' </summary>
        Public Overridable Property BindingField() As String
            Get
                Return _bindingField
            End Get
            Set(ByVal Value As String)
                _bindingField = Value
            End Set
        End Property

        Public Overridable Property [ReadOnly]() As BooleanEnum
            Get
                ' Only text-box controls have a read-only state; any other control reports False.
                Dim box As TextBoxBase = TryCast(_baseControl, TextBoxBase)
                Return If(box Is Nothing OrElse Not box.ReadOnly, BooleanEnum.False, BooleanEnum.True)
            End Get
            Set(ByVal Value As BooleanEnum)
                Dim box As TextBoxBase = TryCast(_baseControl, TextBoxBase)
                ' Ignored for controls that are not text boxes; BooleanEnum.Default counts as not
                ' read-only.
                If box IsNot Nothing Then box.ReadOnly = Value = BooleanEnum.True
            End Set
        End Property

        Public ReadOnly Property BaseControl() As System.Windows.Forms.Control
            Get
                Return _baseControl
            End Get
        End Property

        ''' <summary>
        ''' Links the wrapper and its WinForms control both ways: the wrapper keeps it in _baseControl,
        ''' and the control's Name and Tag carry the name and the wrapper. Each kind's constructor
        ''' calls it with the control it builds.
        ''' </summary>
        Friend Sub Attach(ByVal name As String, ByVal ctl As System.Windows.Forms.Control)
            _name = name
            _baseControl = ctl
            ' The Name and the Tag back-link are what Parent looks for when it walks up the
            ' control tree.
            ctl.Name = name
            ctl.Tag = Me
        End Sub

        ''' <summary>
        ''' An empty editor holds DBNull; callers get Nothing instead, which compares equal to "" and
        ''' converts to any type.
        ''' </summary>
        Friend Shared Function NullToNothing(ByVal value As Object) As Object
            ' Any other value, including "", passes through unchanged; only DBNull becomes
            ' Nothing.
            Return If(IsDBNull(value), Nothing, value)
        End Function

        ''' <summary>
        ''' 获取或设置控件的名称
        ''' </summary>
        Public Overridable Property Name() As String
            Get
                Return Me._name
            End Get
            Set(ByVal Value As String)
                ' The wrapper's name and the control's Name are changed together, keeping the
                ' equality Attach set up.
                _name = Value
                _baseControl.Name = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置一个值，该值指示控件是否可以对用户交互作出响应。
        ''' </summary>
        Public Property Enabled() As Boolean
            Get
                Return _baseControl.Enabled
            End Get
            Set(ByVal Value As Boolean)
                _baseControl.Enabled = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置一个值，该值指示该控件及其所有父控件是否显示
        ''' </summary>
        Public Property Visible() As Boolean
            Get
                Return _baseControl.Visible
            End Get
            Set(ByVal Value As Boolean)
                _baseControl.Visible = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置控件的左边缘与其容器的工作区左边缘之间的距离，以像素为单位。
        ''' </summary>
        Public Property Left() As Integer
            Get
                Return _baseControl.Left
            End Get
            Set(ByVal Value As Integer)
                _baseControl.Left = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置控件的上边缘与其容器的工作区上边缘之间的距离，以像素为单位
        ''' </summary>
        Public Property Top() As Integer
            Get
                Return _baseControl.Top
            End Get
            Set(ByVal Value As Integer)
                _baseControl.Top = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置控件的宽度，单位为像素
        ''' </summary>
        Public Overridable Property Width() As Integer
            Get
                Return _baseControl.Width
            End Get
            Set(ByVal Value As Integer)
                _baseControl.Width = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置控件的高度，单位为像素
        ''' </summary>
        Public Overridable Property Height() As Integer
            Get
                Return _baseControl.Height
            End Get
            Set(ByVal Value As Integer)
                _baseControl.Height = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置控件绑定到容器的边缘
        ''' </summary>
        Public Property Anchor() As System.Windows.Forms.AnchorStyles
            Get
                Return _baseControl.Anchor
            End Get
            Set(ByVal Value As System.Windows.Forms.AnchorStyles)
                _baseControl.Anchor = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置组件的边框停靠
        ''' </summary>
        Public Property Dock() As System.Windows.Forms.DockStyle
            Get
                Return _baseControl.Dock
            End Get
            Set(ByVal Value As System.Windows.Forms.DockStyle)
                _baseControl.Dock = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置控件的背景色
        ''' </summary>
        Public Overridable Property BackColor() As Color
            Get
                Return _baseControl.BackColor
            End Get
            Set(ByVal Value As Color)
                _baseControl.BackColor = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置控件的前景色
        ''' </summary>
        Public Overridable Property ForeColor() As Color
            Get
                Return _baseControl.ForeColor
            End Get
            Set(ByVal Value As Color)
                _baseControl.ForeColor = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置控件中文本的字体
        ''' </summary>
        Public Property Font() As Font
            Get
                Return _baseControl.Font
            End Get
            Set(ByVal Value As Font)
                _baseControl.Font = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置控件在其容器的内控件集合中的 TabIndex 值
        ''' </summary>
        Public Property TabIndex() As Integer
            Get
                Return _baseControl.TabIndex
            End Get
            Set(ByVal Value As Integer)
                _baseControl.TabIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' 一个值，该值指示是否可以使用 Tab 键将焦点定位到控件
        ''' </summary>
        Public Property TabStop() As Boolean
            Get
                Return _baseControl.TabStop
            End Get
            Set(ByVal Value As Boolean)
                _baseControl.TabStop = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置一个值，该值指示当此控件的 CausesValidation 属性设置为真，并调用 Validating 事件时，将验证此控件所需的控件
        ''' </summary>
        Public Property CausesValidation() As Boolean
            Get
                Return _baseControl.CausesValidation
            End Get
            Set(ByVal Value As Boolean)
                _baseControl.CausesValidation = Value
            End Set
        End Property

        Public Property TopMost() As Boolean
            Get
                ' Index 0 in the parent's collection is the front of the z-order; a control with
                ' no parent is never TopMost.
                Return _baseControl.Parent IsNot Nothing AndAlso _baseControl.Parent.Controls.GetChildIndex(_baseControl) = 0
            End Get
            Set(ByVal Value As Boolean)
                ' Setting False does nothing: the control stays where it is rather than being sent
                ' back.
                If Value Then _baseControl.BringToFront()
            End Set
        End Property

        Public Property BackMost() As Boolean
            Get
                ' The last index in the parent's collection is the back of the z-order.
                Return _baseControl.Parent IsNot Nothing AndAlso _baseControl.Parent.Controls.GetChildIndex(_baseControl) = _baseControl.Parent.Controls.Count - 1
            End Get
            Set(ByVal Value As Boolean)
                ' Setting False does nothing, as with TopMost.
                If Value Then _baseControl.SendToBack()
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置一个值，指示是否可以打印控件
        ''' </summary>
        Public Property Printable() As Boolean
            Get
                Return _printable
            End Get
            Set(ByVal Value As Boolean)
                _printable = Value
            End Set
        End Property

        Public Property NewPage() As Boolean
            Get
                Return _newPage
            End Get
            Set(ByVal Value As Boolean)
                _newPage = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置控件的坐标
        ''' </summary>
        Public Property Location() As Point
            Get
                Return _baseControl.Location
            End Get
            Set(ByVal Value As Point)
                _baseControl.Location = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置控件的大小
        ''' </summary>
        Public Property Size() As Size
            Get
                Return _baseControl.Size
            End Get
            Set(ByVal Value As Size)
                _baseControl.Size = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取一个值，该值指示控件是否有输入焦点
        ''' </summary>
        Public ReadOnly Property Focused() As Boolean
            Get
                Return _baseControl.Focused
            End Get
        End Property

        ''' <summary>
        ''' 获取或设置当鼠标指针位于控件上时显示的鼠标指针
        ''' </summary>
        Public Property Cursor() As Cursor
            Get
                Return _baseControl.Cursor
            End Get
            Set(ByVal Value As Cursor)
                _baseControl.Cursor = Value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置控件显示的标准鼠标指针
        ''' </summary>
        Public Property CursorType() As CursorEnum
            Get
                ' Compares the control's cursor by reference with each shared Cursors property; a
                ' custom cursor matches none and reads as Default. A matched property name must
                ' also exist in CursorEnum, or Parse throws.
                Dim p As Reflection.PropertyInfo = GetType(Cursors).GetProperties().FirstOrDefault(Function(c) c.GetValue(Nothing) Is _baseControl.Cursor)
                Return If(p Is Nothing, CursorEnum.Default, CType([Enum].Parse(GetType(CursorEnum), p.Name), CursorEnum))
            End Get
            Set(ByVal Value As CursorEnum)
                ' Looks up the Cursors property named like the enum member, so each CursorEnum
                ' name must match one of them.
                _baseControl.Cursor = DirectCast(GetType(Cursors).GetProperty(Value.ToString()).GetValue(Nothing), Cursor)
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置控件相关联的 ToolTip 文本
        ''' </summary>
        Public Property ToolTip() As String
            Get
                ' Reads the text back from the shared tip; it is "" before any tip exists.
                Return ToolTipText
            End Get
            Set(ByVal Value As String)
                ' Created on the first set and shared, so one ToolTip holds the texts of every
                ' wrapped control.
                If _tip Is Nothing Then _tip = New System.Windows.Forms.ToolTip()
                _tip.SetToolTip(_baseControl, Value)
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置控件的验证错误描述字符串
        ''' </summary>
        Public Property [Error]() As String
            Get
                ' Before any error is set there is no provider, and the error reads as "".
                Return If(_errors Is Nothing, "", _errors.GetError(_baseControl))
            End Get
            Set(ByVal Value As String)
                ' Created on the first set and shared by all wrappers, like the tip.
                If _errors Is Nothing Then _errors = New ErrorProvider()
                _errors.SetError(_baseControl, Value)
            End Set
        End Property

        Friend ReadOnly Property ToolTipText() As String
            Get
                Return If(_tip Is Nothing, "", _tip.GetToolTip(_baseControl))
            End Get
        End Property

        ''' <summary>
        ''' 获取此组件绑定到的Table
        ''' </summary>
        Public ReadOnly Property BindTable() As Evvivia.Table
            Get
                ' Example: "Orders.Amount" gives the table Orders. "Amount", "" or a three-part
                ' "a.b.c" give Nothing.
                Dim field() As String = If(BindingField, "").Split("."c)
                Return If(field.Length = 2, GlobalProperties.Tables(field(0)), Nothing)
            End Get
        End Property

        ''' <summary>
        ''' 获取此组件所绑定到的表中的行
        ''' </summary>
        Public ReadOnly Property BindRow() As Row
            Get
                ' The bound row is the table's Current row, so it changes as the table's position
                ' moves.
                Return If(BindTable Is Nothing, Nothing, BindTable.Current)
            End Get
        End Property

        ''' <summary>
        ''' 获取此组件所绑定到的表中的列
        ''' </summary>
        Public ReadOnly Property BindCol() As Col
            Get
                ' BindTable is not Nothing only when BindingField splits into exactly two parts,
                ' so index 1 exists here.
                Return If(BindTable Is Nothing, Nothing, BindTable.Cols(BindingField.Split("."c)(1)))
            End Get
        End Property

        ''' <summary>
        ''' 该组件文本输入中文输入法
        ''' </summary>
        Public Property ImeMode() As BooleanEnum
            Get
                ' ImeMode On reads as True and Off as False; any other mode reads as Default.
                ' Setting Default writes NoControl.
                Return If(_baseControl.ImeMode = Windows.Forms.ImeMode.On, BooleanEnum.True, If(_baseControl.ImeMode = Windows.Forms.ImeMode.Off, BooleanEnum.False, BooleanEnum.Default))
            End Get
            Set(ByVal Value As BooleanEnum)
                _baseControl.ImeMode = If(Value = BooleanEnum.True, Windows.Forms.ImeMode.On, If(Value = BooleanEnum.False, Windows.Forms.ImeMode.Off, Windows.Forms.ImeMode.NoControl))
            End Set
        End Property

        ''' <summary>
        ''' 获取组件所处的表单
        ''' </summary>
        Public ReadOnly Property Form() As Form
            Get
                Return _Form
            End Get
        End Property

        ''' <summary>
        ''' One tip window serves every control; it shows under the control until HideToolTip.
        ''' </summary>
        Private Shared _tip As System.Windows.Forms.ToolTip

        ''' <summary>
        ''' 在控件下方显示提示文本
        ''' </summary>
        Public Sub ShowToolTip(ByVal text As String)
            If _tip Is Nothing Then _tip = New System.Windows.Forms.ToolTip()
            ' Drawn at y equal to the control's height, relative to the control, so it sits just
            ' below the bottom edge.
            _tip.Show(text, _baseControl, 0, _baseControl.Height)
        End Sub

        ''' <summary>
        ''' 隐藏 ShowToolTip 显示的提示文本
        ''' </summary>
        Public Sub HideToolTip()
            ' Does nothing if no tip has been created.
            If _tip IsNot Nothing Then _tip.Hide(_baseControl)
        End Sub

        ''' <summary>
        ''' 获取此组件的容器
        ''' </summary>
        Public ReadOnly Property Parent() As Object
            Get
                ' Walks up the WinForms parents and returns the first whose Tag is a wrapper set
                ' by Attach, skipping untagged panels or pages between them.
                Dim p As System.Windows.Forms.Control = _baseControl.Parent
                While p IsNot Nothing
                    If TypeOf p.Tag Is Control Then Return p.Tag
                    p = p.Parent
                End While
                ' With no wrapped ancestor, the form stored in _Form is the container.
                Return _Form
            End Get
        End Property

    End Class
End Namespace
