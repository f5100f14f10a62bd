Option Compare Text

Partial Public Class KeyEventArgs
    Inherits System.Windows.Forms.KeyEventArgs

    ''' <summary>
    ''' Only KeyData is passed on, so KeyCode and Modifiers are rebuilt from it, while Handled and
    ''' SuppressKeyPress start fresh and setting them here does not change the original e.
    ''' </summary>
    Friend Sub New(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.New(e.KeyData)
    End Sub

End Class

Partial Public Class KeyEditEventArgs
    Inherits System.Windows.Forms.KeyEventArgs

    ''' <summary>
    ''' Like KeyEventArgs, this copies only KeyData, so flags set on it do not reach the source
    ''' event.
    ''' </summary>
    Friend Sub New(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.New(e.KeyData)
    End Sub

End Class

Partial Public Class ControlKeyEventArgs
    Inherits System.Windows.Forms.KeyEventArgs

    ''' <summary>
    ''' Same copying rule as the other key event args.
    ''' </summary>
    Friend Sub New(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.New(e.KeyData)
    End Sub

End Class

Partial Public Class ControlMouseEventArgs
    Inherits System.Windows.Forms.MouseEventArgs

    Private _Control As Evvivia.WinForm.Control
    Private _Form As Evvivia.WinForm.Form

    Friend Sub New(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' This overload leaves both the control and form fields Nothing, so Sender and Form return
        ' Nothing.
        MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
    End Sub

    Friend Sub New(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal ctl As Evvivia.WinForm.Control, ByVal F As Evvivia.WinForm.Form)
        ' Button, clicks, position and wheel delta are copied from e, and the extra arguments are
        ' stored as given.
        MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
        _Control = ctl
        _Form = F
    End Sub

    ''' <summary>
    ''' 获取触发事件的控件 (the form's control, e.g. for ShowToolTip)
    ''' </summary>
    Public ReadOnly Property Sender() As Object
        Get
            ' Typed as Object, though the value is always the stored control or Nothing.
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

End Class

''' <summary>
''' Inherits ControlEventArgs, so handlers also get its Control property along with these
''' arguments.
''' </summary>
Public Class TabPageChangingEventArgs
    Inherits ControlEventArgs

    Friend Sub New(ByVal ctl As System.Windows.Forms.Control, ByVal F As Evvivia.WinForm.Form)
        ' Both arguments go straight to the base constructor, and this class adds no state of its
        ' own.
        MyBase.New(ctl, F)
    End Sub

End Class
