Option Compare Text

Partial Public Class KeyEventArgs
    Inherits System.Windows.Forms.KeyEventArgs

    Friend Sub New(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.New(e.KeyData)
    End Sub

End Class

Partial Public Class KeyEditEventArgs
    Inherits System.Windows.Forms.KeyEventArgs

    Friend Sub New(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.New(e.KeyData)
    End Sub

End Class

Partial Public Class ControlKeyEventArgs
    Inherits System.Windows.Forms.KeyEventArgs

    Friend Sub New(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.New(e.KeyData)
    End Sub

End Class

Partial Public Class ControlMouseEventArgs
    Inherits System.Windows.Forms.MouseEventArgs

    Friend Sub New(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
    End Sub

End Class

''' <summary>
''' Inherits ControlEventArgs, so handlers also get its Control property along with these
''' arguments.
''' </summary>
Public Class TabPageChangingEventArgs
    Inherits ControlEventArgs

    Friend Sub New(ByVal ctl As System.Windows.Forms.Control, ByVal F As Evvivia.WinForm.Form)
        MyBase.New(ctl, F)
    End Sub

End Class
