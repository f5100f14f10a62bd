<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class CreatorForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCreator As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Text = "ODBC 连接字符串:", .Location = New System.Drawing.Point(12, 12), .AutoSize = True}
        Me.TextBox1 = New System.Windows.Forms.TextBox With {.Name = "TextBox1", .Location = New System.Drawing.Point(12, 34), .Size = New System.Drawing.Size(400, 60), .Multiline = True, .TabIndex = 0}
        Me.Label2 = New System.Windows.Forms.Label With {.Text = "{ProjectPath} 代表项目文件所在的文件夹。", .Location = New System.Drawing.Point(12, 100), .AutoSize = True}
        Me.btnCreator = New System.Windows.Forms.Button With {.Name = "btnCreator", .Text = "SQLite 文件...", .Location = New System.Drawing.Point(12, 128), .Width = 100, .TabIndex = 1}
        Me.btnTest = New System.Windows.Forms.Button With {.Name = "btnTest", .Text = "测试", .Location = New System.Drawing.Point(120, 128), .TabIndex = 2}
        Me.btnOK = New System.Windows.Forms.Button With {.Name = "btnOK", .Text = "确定", .Location = New System.Drawing.Point(252, 128), .TabIndex = 3, .DialogResult = DialogResult.OK}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(337, 128), .TabIndex = 4, .DialogResult = DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.TextBox1, Me.Label2, Me.btnCreator, Me.btnTest, Me.btnOK, Me.btnCancel})
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(425, 165)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "CreatorForm"
        Me.Text = "连接字符串"
        Me.ResumeLayout(False)
    End Sub
End Class
