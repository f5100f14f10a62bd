Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AggregateSelectForm
  Inherits System.Windows.Forms.Form

  'Form 重写 Dispose，以清理组件列表。
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Windows 窗体设计器所必需的
  Private components As System.ComponentModel.IContainer

  Friend WithEvents CList As System.Windows.Forms.CheckedListBox
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents Button2 As System.Windows.Forms.Button
  Friend WithEvents Button3 As System.Windows.Forms.Button
  Friend WithEvents Button4 As System.Windows.Forms.Button
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.CList = New System.Windows.Forms.CheckedListBox With {.Name = "CList", .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(200, 244), .CheckOnClick = True, .TabIndex = 0}
    Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "全选", .Location = New System.Drawing.Point(225, 12), .Size = New System.Drawing.Size(75, 25), .TabIndex = 1}
    Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "全不选", .Location = New System.Drawing.Point(225, 43), .Size = New System.Drawing.Size(75, 25), .TabIndex = 2}
    Me.Button3 = New System.Windows.Forms.Button With {.Name = "Button3", .Text = "确定", .Location = New System.Drawing.Point(225, 200), .Size = New System.Drawing.Size(75, 25), .TabIndex = 3}
    Me.Button4 = New System.Windows.Forms.Button With {.Name = "Button4", .Text = "取消", .Location = New System.Drawing.Point(225, 231), .Size = New System.Drawing.Size(75, 25), .DialogResult = DialogResult.Cancel, .TabIndex = 4}
    Me.SuspendLayout()
    Me.Controls.AddRange({Me.CList, Me.Button1, Me.Button2, Me.Button3, Me.Button4})
    Me.AcceptButton = Me.Button3
    Me.CancelButton = Me.Button4
    Me.ClientSize = New System.Drawing.Size(315, 270)
    Me.FormBorderStyle = FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.StartPosition = FormStartPosition.CenterParent
    Me.Name = "AggregateSelectForm"
    Me.Text = "选择统计列"
    Me.ResumeLayout(False)
  End Sub
End Class
