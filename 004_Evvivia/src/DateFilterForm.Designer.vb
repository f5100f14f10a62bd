<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DateFilterForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents C1DateEdit1 As C1.Win.C1Input.C1DateEdit

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Location = New System.Drawing.Point(12, 15), .Size = New System.Drawing.Size(260, 18)}
        Me.C1DateEdit1 = New C1.Win.C1Input.C1DateEdit With {.Name = "C1DateEdit1", .Location = New System.Drawing.Point(12, 38), .Size = New System.Drawing.Size(260, 21), .TabIndex = 0}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "确定", .Location = New System.Drawing.Point(116, 72), .Size = New System.Drawing.Size(75, 25), .TabIndex = 1}
        Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "取消", .Location = New System.Drawing.Point(197, 72), .Size = New System.Drawing.Size(75, 25), .TabIndex = 2, .DialogResult = System.Windows.Forms.DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.C1DateEdit1, Me.Button1, Me.Button2})
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(284, 109)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "DateFilterForm"
        Me.Text = "日期筛选"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
