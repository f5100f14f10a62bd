' Event-data classes passed to the handlers of wrapped controls. Every class here derives from
' ControlEventArgs. It carries the WinForms control that raised the event, the Evvivia form that
' holds it, and a Cancel flag that handlers may set but only this assembly can read back.
' BindingEventArgs, ListItemFormatEventArgs and ItemCheckEventArgs keep the WinForms event
' argument they were built from and read and write through it, so a change made by a handler lands
' in the original event. The other classes only hold values passed to their constructors, and all
' constructors are Friend, so only this assembly creates these objects.
Imports System.ComponentModel
Imports System

''' <summary>
''' 提供对 System.Windows.Forms.Control 事件的数据。 它是事件数据类的基类。
''' </summary>
Public Class ControlEventArgs
    ''' <summary>
    ''' The control that raised the event, handed out untyped through Sender.
    ''' </summary>
    Private _Control As System.Windows.Forms.Control

    ''' <summary>
    ''' 是否取消事件
    ''' </summary>
    Private _Cancel As Boolean

    ''' <summary>
    ''' The Evvivia form hosting the control, exposed through Form.
    ''' </summary>
    Private _Form As Evvivia.WinForm.Form

    ''' <summary>
    ''' Both arguments are stored as given with no Nothing check, so Sender or Form returns Nothing
    ''' when that was passed.
    ''' </summary>
    Friend Sub New(ByVal ctl As System.Windows.Forms.Control, ByVal F As Evvivia.WinForm.Form)
        _Control = ctl
        _Form = F
    End Sub
    ''' <summary>
    ''' 获取触发事件的控件
    ''' </summary>
    Public ReadOnly Property Sender() As Object
        Get
            Return _Control
        End Get
    End Property

    ''' <summary>
    ''' 获取触发事件控件所在的窗体
    ''' </summary>
    Public ReadOnly Property Form() As Evvivia.WinForm.Form
        Get
            Return _Form
        End Get
    End Property
    ''' <summary>
    ''' 设置是否取消事件
    ''' </summary>
    Public Property Cancel() As Boolean
        Friend Get
            ' The getter is Friend, so handlers can only set the flag; code in this assembly reads
            ' it after raising the event to decide whether to go on.
            Return _Cancel
        End Get
        Set(ByVal value As Boolean)
            ' The flag starts False, so an event stays uncancelled unless a handler sets it.
            _Cancel = value
        End Set
    End Property
End Class

''' <summary>
''' 为 Control.KeyPress 事件提供数据。
''' </summary>
Public Class ControlKeyPressEventArgs
    Inherits ControlEventArgs
    ''' <summary>
    ''' Held as a String rather than a Char; like Cancel, handlers can set it but only this assembly
    ''' can read it.
    ''' </summary>
    Private _KeyChar As String
    Friend Sub New(ByVal ctl As System.Windows.Forms.Control, ByVal F As Evvivia.WinForm.Form)
        MyBase.New(ctl, F)
    End Sub
    ''' <summary>
    ''' 引发 KeyPress 事件的字符。
    ''' </summary>
    Public Property KeyChar() As String
        Friend Get
            Return _KeyChar
        End Get
        Set(ByVal value As String)
            _KeyChar = value
        End Set
    End Property
End Class
''' <summary>
''' 为指定一个值确定控件的绑定值的事件提供数据。
''' </summary>
Public Class BindingEventArgs
    Inherits ControlEventArgs

    ''' <summary>
    ''' The original ConvertEventArgs is kept rather than its values, so Value below reads and
    ''' writes the binding's own value.
    ''' </summary>
    Friend Sub New(ByVal _Event As System.Windows.Forms.ConvertEventArgs, ByVal ctl As System.Windows.Forms.Control, ByVal F As Evvivia.WinForm.Form)
        MyBase.New(ctl, F)
        Me._Event = _Event
    End Sub
    ''' <summary>
    ''' 获取或设置控件的绑定值
    ''' </summary>
    Public Property Value() As Object
        Get
            Return _Event.Value
        End Get
        Set(ByVal value As Object)
            ' Writing here changes the ConvertEventArgs the binding passed in, which is how a
            ' handler replaces the bound value.
            _Event.Value = value
        End Set
    End Property

    ''' <summary>
    ''' 获取绑定类型
    ''' </summary>
    Public ReadOnly Property DataType() As Type
        Get
            ' The type the binding wants the value converted to, taken from DesiredType.
            Return _Event.DesiredType
        End Get
    End Property
    Private _Event As System.Windows.Forms.ConvertEventArgs

End Class
''' <summary>
''' 为指示当列表控件显示控件中的项时拥有者描画的事件提供数据。
''' </summary>
Public Class ListItemFormatEventArgs
    Inherits ControlEventArgs
    ''' <summary>
    ''' Keeps the ListControlConvertEventArgs so the display value a handler sets reaches the list
    ''' control.
    ''' </summary>
    Friend Sub New(ByVal _Event As System.Windows.Forms.ListControlConvertEventArgs, ByVal ctl As System.Windows.Forms.Control, ByVal F As Evvivia.WinForm.Form)
        MyBase.New(ctl, F)
        Me._Event = _Event
    End Sub
    ''' <summary>
    ''' 获取或设置表示要显示的映射值。
    ''' </summary>
    Public Property Value() As Object
        Get
            Return _Event.Value
        End Get
        Set(ByVal value As Object)
            ' Setting this replaces the value the list control displays for the item.
            _Event.Value = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置表示要显示的映射值的类型。
    ''' </summary>
    Public ReadOnly Property DataType() As Type
        Get
            Return _Event.DesiredType
        End Get
    End Property

    ''' <summary>
    ''' 获取或设置表示要式化的值的数据源项。
    ''' </summary>
    Public ReadOnly Property ListItem() As System.Data.DataRow
        Get
            ' The list item is cast to DataRowView and its DataRow is returned. This works only
            ' when the list is bound to data that yields DataRowView items, such as a DataTable or
            ' DataView; any other item type makes the cast throw InvalidCastException.
            Return CType(_Event.ListItem, System.Data.DataRowView).Row
        End Get
    End Property

    Private _Event As System.Windows.Forms.ListControlConvertEventArgs
End Class
''' <summary>
''' 提供对 System.Windows.Forms.CheckedListBox.ItemCheck 事件的数据
''' </summary>
Public Class ItemCheckEventArgs
    Inherits ControlEventArgs
    ''' <summary>
    ''' Wraps the WinForms ItemCheckEventArgs so Checked can read and replace its NewValue.
    ''' </summary>
    Friend Sub New(ByVal _Event As System.Windows.Forms.ItemCheckEventArgs, ByVal ctl As System.Windows.Forms.Control, ByVal F As Evvivia.WinForm.Form)
        MyBase.New(ctl, F)
        Me._Event = _Event
    End Sub
    ''' <summary>
    ''' 获取要更改复选状态的项的索引。
    ''' </summary>
    Public ReadOnly Property Index() As Integer
        Get
            Return _Event.Index
        End Get
    End Property

    ''' <summary>
    ''' 获取或设置一个值，指示是否已选中某一项。
    ''' </summary>
    Public Property Checked() As Boolean
        Get
            ' Compares the pending new state with Checked, so a pending Indeterminate state reads
            ' as False.
            Return _Event.NewValue = CheckState.Checked
        End Get
        Set(ByVal value As Boolean)
            ' Writes NewValue, the state the list applies after the handlers return. False always
            ' maps to Unchecked, so Indeterminate cannot be set this way.
            If value Then
                _Event.NewValue = CheckState.Checked
            Else
                _Event.NewValue = CheckState.Unchecked
            End If
        End Set
    End Property
    Private _Event As System.Windows.Forms.ItemCheckEventArgs
End Class
''' <summary>
''' 为树的节点标签的编辑过程的事件提供数据。
''' </summary>
Public Class TreeNodeEditEventArgs
    Inherits ControlEventArgs
    ''' <summary>
    ''' node is the wrapper of the node being edited and NewText is the label text proposed by the
    ''' edit; both are only stored.
    ''' </summary>
    Friend Sub New(ByVal node As Evvivia.WinForm.TreeNode, ByVal NewText As String, ByVal ctl As System.Windows.Forms.Control, ByVal F As Evvivia.WinForm.Form)
        MyBase.New(ctl, F)
        _Node = node
        _NewText = NewText
    End Sub
    ''' <summary>
    ''' 获取要修改的 节点
    ''' </summary>
    Public ReadOnly Property Node() As Evvivia.WinForm.TreeNode
        Get
            Return _Node
        End Get
    End Property
    ''' <summary>
    ''' 获取节点的要修改的标签文本。
    ''' </summary>
    Public ReadOnly Property NewText() As String
        Get
            Return _NewText
        End Get
    End Property
    Private _Node As Evvivia.WinForm.TreeNode
    Private _NewText As String
End Class

''' <summary>
''' Event data naming the tree node an event concerns, given as the Evvivia wrapper.
''' </summary>
Public Class TreeViewEventArgs
    Inherits ControlEventArgs

    Friend Sub New(ByVal node As Evvivia.WinForm.TreeNode, ByVal ctl As System.Windows.Forms.Control, ByVal F As Evvivia.WinForm.Form)
        MyBase.New(ctl, F)
        _Node = node
    End Sub


#Region "属性"
    Private _Node As Evvivia.WinForm.TreeNode

    Public ReadOnly Property Node() As Evvivia.WinForm.TreeNode
        Get
            Return _Node
        End Get
    End Property

#End Region
End Class

''' <summary>
''' Event data for a topic-link event: the link and the topic page passed in by the raiser, both as
''' Evvivia wrappers.
''' </summary>
Public Class TopicLinkEventArgs
    Inherits ControlEventArgs
    Friend Sub New(ByVal link As Evvivia.WinForm.TopicLink, ByVal page As Evvivia.WinForm.TopicPage, ByVal ctl As System.Windows.Forms.Control, ByVal F As Evvivia.WinForm.Form)
        MyBase.New(ctl, F)
        _Link = link
        _Page = page
    End Sub

#Region "属性"
    Private _Link As Evvivia.WinForm.TopicLink
    Private _Page As Evvivia.WinForm.TopicPage

    Public ReadOnly Property Link() As Evvivia.WinForm.TopicLink
        Get
            Return _Link
        End Get
    End Property

    Public ReadOnly Property Page() As Evvivia.WinForm.TopicPage
        Get
            Return _Page
        End Get
    End Property


#End Region


End Class

''' <summary>
''' Event data naming the topic page an event concerns, as the Evvivia wrapper.
''' </summary>
Public Class TopicPageEventArgs
    Inherits ControlEventArgs
    Friend Sub New(ByVal page As Evvivia.WinForm.TopicPage, ByVal ctl As System.Windows.Forms.Control, ByVal F As Evvivia.WinForm.Form)
        MyBase.New(ctl, F)
        _Page = page
    End Sub

#Region "属性"


    Private _Page As Evvivia.WinForm.TopicPage

    Public ReadOnly Property Page() As Evvivia.WinForm.TopicPage
        Get
            Return _Page
        End Get
    End Property




#End Region

End Class

''' <summary>
''' 为提供了对 System.Windows.Forms.UpDownBase.UpButtonClick 和 System.Windows.Forms.UpDownBase.DownButtonClick
''' 事件的数据。
''' </summary>

Public Class UpDownButtonClickEventArgs
    Inherits ControlEventArgs

    ''' <summary>
    ''' direction is stored unchanged; this class attaches no meaning to its values.
    ''' </summary>
    Friend Sub New(ByVal direction As Integer, ByVal ctl As System.Windows.Forms.Control, ByVal F As Evvivia.WinForm.Form)
        MyBase.New(ctl, F)
        _Direction = direction
    End Sub
    ''' <summary>
    ''' 获取事件的方向标志。
    ''' </summary>
    Public ReadOnly Property Direction() As Integer
        Get
            Return _Direction
        End Get
    End Property
    Private _Direction As Integer

End Class
