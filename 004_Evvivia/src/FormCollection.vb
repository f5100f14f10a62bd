''' <summary>
''' 窗体集合
''' </summary>
''' <remarks></remarks>
Partial Public Class FormCollection
    Implements IEnumerable(Of Evvivia.WinForm.Form)

    ''' <summary>
    ''' Forms are keyed by Name with OrdinalIgnoreCase, so "Main" and "MAIN" are one entry.
    ''' </summary>
    Private Codes As New Dictionary(Of String, Evvivia.WinForm.Form)(StringComparer.OrdinalIgnoreCase)
    Private WithEvents TT As System.Timers.Timer
    Private _tickCount As Integer
    Private _isChecking As Boolean
    Private _lastTime As Date
    Private _interval As Integer
    Friend _activeForm As Evvivia.WinForm.Form
    Private _lastText As String

    ''' <summary>
    ''' 获取指定名称的窗体（名称不分大小写）
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As Evvivia.WinForm.Form
        Get
            ' An unknown name throws KeyNotFoundException from the dictionary rather than
            ' returning Nothing.
            Return Codes(name)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return Codes.Count
        End Get
    End Property

    Friend Sub Add(ByVal form As Evvivia.WinForm.Form)
        ' Assigning by key replaces a form already held under the same name in any case, so Count
        ' stays the same; adding "Orders" then "ORDERS" keeps only the second.
        Codes(form.Name) = form
    End Sub

    Friend Sub Clear()
        Codes.Clear()
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of Evvivia.WinForm.Form) Implements IEnumerable(Of Evvivia.WinForm.Form).GetEnumerator
        ' Enumerates the dictionary's values, the forms themselves, not their names.
        Return Codes.Values.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

    Private Class RegistryValues
        Private Hid As String
        Private Reg As String
        Private HidVal As Integer
        Private RegVal As Integer
        Private Tmp As String
    End Class

End Class
