' Carries the ContextCommand that was clicked. The Friend constructor stores it once, and the
' read-only Command property hands it back.
Option Compare Text

Public Class ContextCommandEventArgs


    Private _command As RibbonMenu.ContextCommand

    Friend Sub New(ByVal command As RibbonMenu.ContextCommand)
        _command = command
    End Sub

    ''' <summary>
    ''' 取得单击的命令。
    ''' </summary>
    Public ReadOnly Property Command() As RibbonMenu.ContextCommand
        Get
            Return _command
        End Get
    End Property
End Class
