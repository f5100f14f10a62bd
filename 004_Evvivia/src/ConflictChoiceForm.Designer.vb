<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConflictChoiceForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rdoRemain As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDelete As System.Windows.Forms.RadioButton
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "附件中已有同名文件，如何处理?", .Location = New System.Drawing.Point(16, 14), .Size = New System.Drawing.Size(330, 34), .TabIndex = 0}
        Me.rdoRemain = New System.Windows.Forms.RadioButton With {.Name = "rdoRemain", .Text = "保留原文件", .Checked = True, .Location = New System.Drawing.Point(30, 52), .Size = New System.Drawing.Size(280, 22), .TabIndex = 1}
        Me.rdoDelete = New System.Windows.Forms.RadioButton With {.Name = "rdoDelete", .Text = "删除原文件，用新文件替换", .Location = New System.Drawing.Point(30, 78), .Size = New System.Drawing.Size(280, 22), .TabIndex = 2}
        Me.chkAuto = New System.Windows.Forms.CheckBox With {.Name = "chkAuto", .Text = "其余同名文件都这样处理", .Location = New System.Drawing.Point(16, 110), .Size = New System.Drawing.Size(250, 22), .TabIndex = 3}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "确定", .DialogResult = DialogResult.OK, .Location = New System.Drawing.Point(190, 142), .Size = New System.Drawing.Size(75, 25), .TabIndex = 4}
        Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "取消", .DialogResult = DialogResult.Cancel, .Location = New System.Drawing.Point(272, 142), .Size = New System.Drawing.Size(75, 25), .TabIndex = 5}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.rdoRemain, Me.rdoDelete, Me.chkAuto, Me.Button1, Me.Button2})
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(362, 180)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "ConflictChoiceForm"
        Me.Text = "文件冲突"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
