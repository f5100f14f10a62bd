Option Compare Text

Friend Class NewTableForm
    ''' <summary>
    ''' Friend fields set and read by callers in this assembly.
    ''' </summary>
    Friend Accepted As Boolean
    Private _OriginalName As String
    Friend TableNames As List(Of String)

    ''' <summary>
    ''' Accepts a name that is given, is not a system table's (Sys...) and is not taken.
    ''' </summary>
    Private Sub btnAccept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAccept.Click
        Dim name As String = txtName.Text.Trim()
        If name = "" Then
            MessageBox.Show("请输入表名。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf name.StartsWith("Sys") OrElse name.IndexOfAny({"["c, "]"c, "."c}) >= 0 OrElse (name <> _OriginalName AndAlso TableNames IsNot Nothing AndAlso TableNames.Contains(name, StringComparer.OrdinalIgnoreCase)) Then
            MessageBox.Show("表名""" & name & """已被使用或不能用作表名。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Accepted = True
            Close()
        End If
    End Sub
End Class
