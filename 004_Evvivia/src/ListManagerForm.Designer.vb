<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ListManagerForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'Windows 窗体设计器所必需的
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnRename As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ListBox1 = New System.Windows.Forms.ListBox With {.Name = "ListBox1", .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(200, 196), .TabIndex = 0}
        Me.btnOk = New System.Windows.Forms.Button With {.Name = "btnOk", .Text = "确定", .Location = New System.Drawing.Point(225, 12), .Size = New System.Drawing.Size(75, 25), .TabIndex = 1}
        Me.btnRename = New System.Windows.Forms.Button With {.Name = "btnRename", .Text = "重命名", .Location = New System.Drawing.Point(225, 50), .Size = New System.Drawing.Size(75, 25), .TabIndex = 2}
        Me.btnDelete = New System.Windows.Forms.Button With {.Name = "btnDelete", .Text = "删除", .Location = New System.Drawing.Point(225, 82), .Size = New System.Drawing.Size(75, 25), .TabIndex = 3}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(225, 183), .Size = New System.Drawing.Size(75, 25), .DialogResult = DialogResult.Cancel, .TabIndex = 4}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.ListBox1, Me.btnOk, Me.btnRename, Me.btnDelete, Me.btnCancel})
        Me.AcceptButton = Me.btnOk
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(315, 222)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "ListManagerForm"
        Me.Text = "分类汇总模式"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
