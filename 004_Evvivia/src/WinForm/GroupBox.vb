' WinForm.GroupBox makes a Windows Forms GroupBox, hands it with the control's name to the Control
' base through Attach, and forwards its caption through Text.
Option Compare Text

Imports C1.Win.C1Command
Imports System.Windows.Forms.Design
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports System.Drawing.Printing
Imports C1.Win.C1TopicBar

Namespace WinForm

Public Class GroupBox
    Inherits Control

    Private _groupBox As System.Windows.Forms.GroupBox

    Friend Sub New(ByVal name As String)
        _groupBox = New System.Windows.Forms.GroupBox()
        Attach(name, _groupBox)
    End Sub

    Public Property [Text]() As String
        Get
            Return _groupBox.Text
        End Get
        Set(ByVal value As String)
            _groupBox.Text = value
        End Set
    End Property

End Class

End Namespace
