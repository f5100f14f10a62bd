' WinForm.SplitPanel holds a SplitterPanel in _panel, forwards its BorderStyle and AutoScroll to
' it, and gives the panel itself to Friend code through BaseControl.
Option Compare Text

Imports C1.Win.C1Command
Imports System.Windows.Forms.Design
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports System.Drawing.Printing
Imports C1.Win.C1TopicBar
Imports System.ComponentModel

Namespace WinForm
Public Class SplitPanel
    Inherits Control

    Private _panel As SplitterPanel

    Public Property BorderStyle() As BorderStyle
        Get
            Return _panel.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            _panel.BorderStyle = value
        End Set
    End Property


    Public Property AutoScroll() As Boolean
        Get
            Return _panel.AutoScroll
        End Get
        Set(ByVal value As Boolean)
            _panel.AutoScroll = value
        End Set
    End Property

    Friend ReadOnly Property BaseControl() As SplitterPanel
        Get
            Return _panel
        End Get
    End Property

End Class

End Namespace
