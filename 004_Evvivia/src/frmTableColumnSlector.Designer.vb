<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTableColumnSlector
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Location = New System.Drawing.Point(8, 8)
        Me.TextBox1.Size = New System.Drawing.Size(304, 23)
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.TabStop = False
        Me.TextBox1.TabIndex = 0
        Me.CheckedListBox1.Location = New System.Drawing.Point(8, 38)
        Me.CheckedListBox1.Size = New System.Drawing.Size(304, 280)
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.TabIndex = 1
        Me.Button1.Location = New System.Drawing.Point(136, 328)
        Me.Button1.Size = New System.Drawing.Size(84, 28)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "确定"
        Me.Button2.Location = New System.Drawing.Point(228, 328)
        Me.Button2.Size = New System.Drawing.Size(84, 28)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "取消"
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(320, 366)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmTableColumnSlector"
        Me.Text = "设置函数字段"
        Me.ResumeLayout(False)
    End Sub
End Class
