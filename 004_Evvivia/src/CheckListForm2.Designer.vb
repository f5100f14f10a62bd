<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckListForm2
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox With {.Name = "CheckedListBox1", .CheckOnClick = True, .IntegralHeight = False, .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(260, 200), .TabIndex = 0}
        Me.CheckBox1 = New System.Windows.Forms.CheckBox With {.Name = "CheckBox1", .Text = "全选", .Location = New System.Drawing.Point(12, 220), .Size = New System.Drawing.Size(100, 22), .TabIndex = 1}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "确定", .Location = New System.Drawing.Point(116, 252), .Size = New System.Drawing.Size(75, 25), .TabIndex = 2}
        Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "取消", .Location = New System.Drawing.Point(197, 252), .Size = New System.Drawing.Size(75, 25), .TabIndex = 3, .DialogResult = System.Windows.Forms.DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.CheckedListBox1, Me.CheckBox1, Me.Button1, Me.Button2})
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(284, 287)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "CheckListForm2"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
