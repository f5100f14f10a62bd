<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserEditForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPassword1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbGroups As System.Windows.Forms.ComboBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbRoles As RoleComboBox
    Friend WithEvents btnTag As System.Windows.Forms.Button
    Friend WithEvents txtTag As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPassword1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPassword2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbGroups = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbRoles = New RoleComboBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label With {.Name = "Label7", .Text = "附加数据:", .Location = New System.Drawing.Point(16, 190), .Size = New System.Drawing.Size(80, 20)}
        Me.txtTag = New System.Windows.Forms.TextBox With {.Name = "txtTag", .Location = New System.Drawing.Point(100, 186), .Size = New System.Drawing.Size(166, 23), .TabIndex = 5}
        Me.btnTag = New System.Windows.Forms.Button With {.Name = "btnTag", .Text = "...", .Location = New System.Drawing.Point(270, 185), .Size = New System.Drawing.Size(30, 25), .TabIndex = 6}
        Me.Label2 = New System.Windows.Forms.Label With {.Name = "Label2", .Text = "附加数据由代码的 User.Tag 读取。", .Location = New System.Drawing.Point(100, 214), .AutoSize = True}
        Me.SuspendLayout()
        Dim labels As System.Windows.Forms.Label() = {Me.Label1, Me.Label3, Me.Label4, Me.Label5, Me.Label6}
        Dim boxes As System.Windows.Forms.Control() = {Me.txtName, Me.txtPassword1, Me.txtPassword2, Me.cmbGroups, Me.cmbRoles}
        Dim captions As String() = {"用户名:", "密码:", "确认密码:", "用户组:", "用户类型:"}
        Dim names As String() = {"txtName", "txtPassword1", "txtPassword2", "cmbGroups", "cmbRoles"}
        For i As Integer = 0 To labels.Length - 1
            labels(i).Name = "Label" & {1, 3, 4, 5, 6}(i)
            labels(i).Text = captions(i)
            labels(i).Location = New System.Drawing.Point(16, 20 + i * 34)
            labels(i).Size = New System.Drawing.Size(80, 20)
            boxes(i).Name = names(i)
            boxes(i).Location = New System.Drawing.Point(100, 16 + i * 34)
            boxes(i).Size = New System.Drawing.Size(200, 23)
            boxes(i).TabIndex = i
        Next
        Me.txtPassword1.UseSystemPasswordChar = True
        Me.txtPassword2.UseSystemPasswordChar = True
        Me.cmbRoles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRoles.Items.AddRange(New Object() {"普通用户", "管理员", "开发者"})
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Text = "确定"
        Me.btnOk.Location = New System.Drawing.Point(134, 240)
        Me.btnOk.Size = New System.Drawing.Size(80, 26)
        Me.btnOk.TabIndex = 7
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.Location = New System.Drawing.Point(220, 240)
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Controls.AddRange(labels)
        Me.Controls.AddRange(boxes)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label7, Me.txtTag, Me.btnTag, Me.Label2, Me.btnOk, Me.btnCancel})
        Me.AcceptButton = Me.btnOk
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(320, 280)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "UserEditForm"
        Me.Text = "用户"
        Me.ResumeLayout(False)
    End Sub
End Class
