<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class UserLoginForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPassWord As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstUsers As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents logtip As System.Windows.Forms.Label
    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Text = "用户:", .Location = New System.Drawing.Point(20, 22), .AutoSize = True}
        Me.lstUsers = New System.Windows.Forms.ComboBox With {.Name = "lstUsers", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(80, 18), .Width = 180}
        Me.Label2 = New System.Windows.Forms.Label With {.Text = "密码:", .Location = New System.Drawing.Point(20, 58), .AutoSize = True}
        Me.txtPassWord = New System.Windows.Forms.TextBox With {.Name = "txtPassWord", .UseSystemPasswordChar = True, .Location = New System.Drawing.Point(80, 54), .Width = 180}
        Me.logtip = New System.Windows.Forms.Label With {.Name = "logtip", .ForeColor = System.Drawing.Color.Red, .Location = New System.Drawing.Point(20, 90), .Width = 240}
        Me.btnOK = New System.Windows.Forms.Button With {.Name = "btnOK", .Text = "确定", .Location = New System.Drawing.Point(100, 118)}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(185, 118), .DialogResult = DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.lstUsers, Me.Label2, Me.txtPassWord, Me.logtip, Me.btnOK, Me.btnCancel})
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(290, 160)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "UserLoginForm"
        Me.Text = "用户登录"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class

