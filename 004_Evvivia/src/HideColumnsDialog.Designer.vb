<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HideColumnsDialog
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "勾选要隐藏的列:", .Location = New System.Drawing.Point(15, 12), .AutoSize = True, .TabIndex = 0}
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox With {.Name = "CheckedListBox1", .CheckOnClick = True, .Location = New System.Drawing.Point(15, 32), .Size = New System.Drawing.Size(200, 260), .TabIndex = 1}
        Me.Button3 = New System.Windows.Forms.Button With {.Name = "Button3", .Text = "全部隐藏", .Location = New System.Drawing.Point(230, 32), .Size = New System.Drawing.Size(75, 25), .TabIndex = 2}
        Me.Button4 = New System.Windows.Forms.Button With {.Name = "Button4", .Text = "全部显示", .Location = New System.Drawing.Point(230, 64), .Size = New System.Drawing.Size(75, 25), .TabIndex = 3}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "确定", .Location = New System.Drawing.Point(230, 235), .Size = New System.Drawing.Size(75, 25), .TabIndex = 4}
        Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "取消", .Location = New System.Drawing.Point(230, 267), .Size = New System.Drawing.Size(75, 25), .TabIndex = 5}
        Me.Label2 = New System.Windows.Forms.Label With {.Name = "Label2", .Text = "未勾选的列显示在表格中。", .Location = New System.Drawing.Point(15, 300), .AutoSize = True, .TabIndex = 6}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.CheckedListBox1, Me.Button3, Me.Button4, Me.Button1, Me.Button2, Me.Label2})
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(320, 325)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "HideColumnsDialog"
        Me.Text = "隐藏列"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
