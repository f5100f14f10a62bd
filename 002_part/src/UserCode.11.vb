' Handlers for a close button and for ComboBox1, whose text moves the 网点浏览 table to a row whose 网点
' equals it, with single quotes doubled.
Imports Evvivia.GlobalProperties

Partial Public Module UserCode

    Public Sub Click_3bdf88ef(ByVal e As Evvivia.ControlEventArgs)
        e.Form.Close()
    End Sub

    Public Sub TextChanged_3c6f2fe9(ByVal e As Evvivia.ControlEventArgs)
        Dim row As Integer = -1
        row = Tables("网点浏览").FindRow("网点 = '" & CStr(e.Form.Controls("ComboBox1").text).Replace("'", "''") & "'" _
                                        , 1, True)
        ' A negative result means no row matched, so the current position is left unchanged.
        If row >= 0 Then
            Tables("网点浏览").Position = row
        End If
    End Sub

End Module
