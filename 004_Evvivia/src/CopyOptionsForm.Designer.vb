<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class CopyOptionsForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents rdoCopy As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNotCopy As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "添加的文件是否复制到附件目录?", .Location = New System.Drawing.Point(16, 14), .AutoSize = True, .TabIndex = 0}
        Me.rdoCopy = New System.Windows.Forms.RadioButton With {.Name = "rdoCopy", .Text = "复制到附件目录", .Checked = True, .Location = New System.Drawing.Point(30, 40), .Size = New System.Drawing.Size(260, 22), .TabIndex = 1}
        Me.rdoNotCopy = New System.Windows.Forms.RadioButton With {.Name = "rdoNotCopy", .Text = "不复制，只记录文件的位置", .Location = New System.Drawing.Point(30, 66), .Size = New System.Drawing.Size(260, 22), .TabIndex = 2}
        Me.chkAuto = New System.Windows.Forms.CheckBox With {.Name = "chkAuto", .Text = "以后不再询问", .Location = New System.Drawing.Point(16, 100), .Size = New System.Drawing.Size(200, 22), .TabIndex = 3}
        Me.Label2 = New System.Windows.Forms.Label With {.Name = "Label2", .Text = "不再询问时按本次的选择处理。", .Location = New System.Drawing.Point(16, 128), .AutoSize = True, .TabIndex = 4}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "确定", .DialogResult = DialogResult.OK, .Location = New System.Drawing.Point(226, 156), .Size = New System.Drawing.Size(75, 25), .TabIndex = 5}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.rdoCopy, Me.rdoNotCopy, Me.chkAuto, Me.Label2, Me.Button1})
        Me.AcceptButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(316, 194)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "CopyOptionsForm"
        Me.Text = "复制附件"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
