' Filters 用户管理_Table1 as TextBox1 changes, and an empty box clears the filter so every row shows
' again.
Option Compare Text
Imports Evvivia.GlobalProperties

Partial Public Module UserCode

    Public Sub TextChanged_3dc2f8b7(ByVal e As Evvivia.ControlEventArgs)
        Dim strText As String = e.Form.Controls("TextBox1").Text
        ' 将实际要过滤的表定义为变量，方便以后修改
        Dim tbl As Evvivia.Table = Tables("用户管理_Table1")
        If strText = "" Then
            tbl.Filter = ""
        Else
            ' Adds * wildcards on both sides and doubles quotes, so ab'c becomes '*ab''c*' and can
            ' match anywhere in either column.
            strText = "'*" & strText.Replace("'", "''") & "*'"
            tbl.Filter = "用户组名 Like " & strText & " Or 用户名 Like " & strText
        End If
    End Sub

End Module
