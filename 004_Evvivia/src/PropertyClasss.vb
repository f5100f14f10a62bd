' Small helper and event-data types for the wrapped controls. BindingHolder only records a binding
' field name. DropDownClosedEventArgs and BeforeGetImageEventArgs carry the form and event values
' to handlers. BeforeGetImageEventArgs also lets a handler supply a file through a write-only
' property whose backing field is Friend, so code in this assembly reads the handler's answer
' after raising the event. SimpleNodeProperty forwards Name and Text to the SimpleNode in its
' Friend Node field, which must be assigned before either property is used.
Imports System.ComponentModel
Imports System
Imports System.Design
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports System.Windows.Forms

Friend Module ControlHelpers
    Friend Class BindingHolder
        Private _BindindField As String

        Public WriteOnly Property BindingField() As String
            Set(ByVal value As String)
                _BindindField = value
            End Set
        End Property
    End Class
End Module


''' <summary>
''' 为DropDownClosed事件提供数据
''' </summary>
Public Class DropDownClosedEventArgs
    ''' <summary>
    ''' 获取触发事件的控件所在的窗体
    ''' </summary>
    Public ReadOnly Property Form() As Evvivia.WinForm.Form
        Get
            Return _Form
        End Get
    End Property
    ''' <summary>
    ''' 获取是否选中了项
    ''' </summary>
    Public ReadOnly Property Selected() As Boolean
        Get
            Return _Selected
        End Get
    End Property
    Private _Form As Evvivia.WinForm.Form
    Private _Selected As Boolean


    ''' <summary>
    ''' Both values are only stored; whether an item counts as selected is decided by the code that
    ''' raises the event.
    ''' </summary>
    Friend Sub New(ByVal F As Evvivia.WinForm.Form, ByVal Selected As Boolean)
        _Form = F
        _Selected = Selected

    End Sub
End Class

Public Class BeforeGetImageEventArgs
    Private _Control As Object
    ''' <summary>
    ''' Friend so the raising code can read what a handler set through the write-only File property;
    ''' it stays Nothing if no handler sets it.
    ''' </summary>
    Friend _File As String
    Private _Form As Evvivia.WinForm.Form

    ''' <summary>
    ''' ctl is the form's picture box (WinForm.PictureBox), so handlers can cast Sender to it.
    ''' </summary>
    Friend Sub New(ByVal ctl As Object, ByVal F As Evvivia.WinForm.Form)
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

    Public WriteOnly Property File() As String
        Set(ByVal value As String)
            _File = value
        End Set
    End Property
End Class

Public Class SimpleNodeProperty

    Friend Node As SimpleNode

    ''' <summary>
    ''' 获取或者设置节点的Name
    ''' </summary>
    <DefaultValue("")> _
    Public Property Name() As String
        Get
            ' Node is Nothing until the owner assigns it, and then this read throws
            ' NullReferenceException. DefaultValue("") tells the property grid that an empty name
            ' or text is the default, so it is not shown as changed.
            Return Node.Name
        End Get
        Set(ByVal value As String)
            Node.Name = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置节点的标签文本。
    ''' </summary>
    <DefaultValue("")> _
    Public Property Text() As String
        Get
            Return Node.Text
        End Get
        Set(ByVal value As String)
            Node.Text = value
        End Set
    End Property

End Class
