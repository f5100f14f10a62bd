Partial Class CodeOutputForm

    ''' <summary>
    ''' Not declared WithEvents, so Handles clauses cannot bind to its events.
    ''' </summary>
    Private _richTextBox As System.Windows.Forms.RichTextBox

    ''' <summary>
    ''' 执行: runs the code typed against the project's code and writes the value of an expression,
    ''' or the error, under it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        _richTextBox = MyCodeEditor21.Editor
        Dim text As String
        Try
            Dim value As Object = ProjectCode.RunCommand(_richTextBox.Text)
            text = If(value Is Nothing, "执行完成。", Convert.ToString(value))
        Catch ex As Exception
            text = "错误: " & ex.Message
        End Try
        txtOutput.AppendText(text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf) & vbCrLf)
    End Sub

    ''' <summary>
    ''' The help panel's 命令窗口 button has no use in the command window itself.
    ''' </summary>
    Private Sub CodeOutputForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        MyCodeEditor21.Button6.Visible = False
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        MyCodeEditor21.Editor.Clear()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        txtOutput.Clear()
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        Close()
    End Sub

    Private Sub CodeOutputForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Output._currentForm Is Me Then Output._currentForm = Nothing
    End Sub

End Class
