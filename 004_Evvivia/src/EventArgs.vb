Option Compare Text

Partial Public Class KeyEventArgs
    Inherits System.Windows.Forms.KeyEventArgs

End Class

Partial Public Class KeyEditEventArgs
    Inherits System.Windows.Forms.KeyEventArgs

End Class

Partial Public Class ControlKeyEventArgs
    Inherits System.Windows.Forms.KeyEventArgs

End Class

Partial Public Class ControlMouseEventArgs
    Inherits System.Windows.Forms.MouseEventArgs

End Class

''' <summary>
''' Inherits ControlEventArgs, so handlers also get its Control property along with these
''' arguments.
''' </summary>
Public Class TabPageChangingEventArgs
    Inherits ControlEventArgs

End Class
