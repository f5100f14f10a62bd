' Declares a Chart subclass and a property class that holds ChartSettings.
Option Compare Text

Public Class ChartBuilder
    Inherits WinForm.Chart

End Class

Friend Class ChartProperty
    Inherits ControlPropertyBase

    Private settings As ChartSettings

End Class
