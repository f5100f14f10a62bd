<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DockSettingsForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbDockArea As System.Windows.Forms.ComboBox
    Friend WithEvents chkTitle As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents chkAutoOpen As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoHide As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowCaption As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowClose As System.Windows.Forms.CheckBox

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "停靠位置：", .Location = New System.Drawing.Point(12, 15), .AutoSize = True}
        Me.cmbDockArea = New System.Windows.Forms.ComboBox With {.Name = "cmbDockArea", .Location = New System.Drawing.Point(84, 12), .Size = New System.Drawing.Size(150, 20), .DropDownStyle = ComboBoxStyle.DropDownList, .TabIndex = 0}
        Me.chkTitle = New System.Windows.Forms.CheckBox With {.Name = "chkTitle", .Text = "显示标签", .Location = New System.Drawing.Point(14, 44), .AutoSize = True, .TabIndex = 1}
        Me.chkShowCaption = New System.Windows.Forms.CheckBox With {.Name = "chkShowCaption", .Text = "标签显示标题", .Location = New System.Drawing.Point(124, 44), .AutoSize = True, .TabIndex = 2}
        Me.chkAutoOpen = New System.Windows.Forms.CheckBox With {.Name = "chkAutoOpen", .Text = "自动打开", .Location = New System.Drawing.Point(14, 70), .AutoSize = True, .TabIndex = 3}
        Me.chkAutoHide = New System.Windows.Forms.CheckBox With {.Name = "chkAutoHide", .Text = "自动隐藏", .Location = New System.Drawing.Point(124, 70), .AutoSize = True, .TabIndex = 4}
        Me.chkAllowClose = New System.Windows.Forms.CheckBox With {.Name = "chkAllowClose", .Text = "允许关闭", .Location = New System.Drawing.Point(14, 96), .AutoSize = True, .TabIndex = 5}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "确定", .Location = New System.Drawing.Point(78, 128), .TabIndex = 6}
        Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "取消", .Location = New System.Drawing.Point(159, 128), .TabIndex = 7, .DialogResult = DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.cmbDockArea, Me.chkTitle, Me.chkShowCaption, Me.chkAutoOpen, Me.chkAutoHide, Me.chkAllowClose, Me.Button1, Me.Button2})
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(246, 163)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "DockSettingsForm"
        Me.Text = "停靠"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
