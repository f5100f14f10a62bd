' Shared logging state: logs kept by name, and the output form that is current; each Log holds a
' StringBuilder.
Option Compare Text

''' <summary>
''' 用于输出日志或进行跟踪的类
''' </summary>
''' <remarks></remarks>
Public Class Output
    Private Shared _Logs As Dictionary(Of String, Log)
    Friend Shared _currentForm As CodeOutputForm
    Public Class Log

        Private WithEvents Builder As System.Text.StringBuilder


    End Class
End Class
