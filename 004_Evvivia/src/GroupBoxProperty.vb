' Lets a property grid edit a group box's caption through one auto-implemented Text property that
' derived classes may override.
Imports System.ComponentModel

''' <summary>
''' 分组框属性
''' </summary>
Friend Class GroupBoxProperty
    Inherits ControlPropertyBase

    Private m_GroupBox As System.Windows.Forms.GroupBox
    Private m_Text As String

    ''' <summary>
    ''' 标题
    ''' </summary>
    <PropertyOrderAttribute(2), MergableProperty(True), DisplayName("标题"), Category("基本")> Public Overridable Property Text() As String

End Class
