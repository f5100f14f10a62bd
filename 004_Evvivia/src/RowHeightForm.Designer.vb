Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RowHeightForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkSameHeight As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents EnterRowHeight As System.Windows.Forms.RadioButton
    Friend WithEvents AutoRowHeight As System.Windows.Forms.RadioButton
    Friend WithEvents txtRowHeight As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "设置的行:", .Location = New System.Drawing.Point(20, 15), .AutoSize = True, .TabIndex = 0}
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox With {.Name = "CheckedListBox1", .CheckOnClick = True, .Location = New System.Drawing.Point(20, 35), .Size = New System.Drawing.Size(110, 44), .TabIndex = 1}
        Me.Label2 = New System.Windows.Forms.Label With {.Name = "Label2", .Text = "行高:", .Location = New System.Drawing.Point(150, 15), .AutoSize = True, .TabIndex = 2}
        Me.EnterRowHeight = New System.Windows.Forms.RadioButton With {.Name = "EnterRowHeight", .Text = "指定行高", .Checked = True, .Location = New System.Drawing.Point(150, 35), .AutoSize = True, .TabIndex = 3}
        Me.txtRowHeight = New System.Windows.Forms.TextBox With {.Name = "txtRowHeight", .Location = New System.Drawing.Point(240, 34), .Width = 60, .TabIndex = 4}
        Me.AutoRowHeight = New System.Windows.Forms.RadioButton With {.Name = "AutoRowHeight", .Text = "自动行高", .Location = New System.Drawing.Point(150, 62), .AutoSize = True, .TabIndex = 5}
        Me.chkSameHeight = New System.Windows.Forms.CheckBox With {.Name = "chkSameHeight", .Text = "数据行同高", .Location = New System.Drawing.Point(170, 86), .AutoSize = True, .TabIndex = 6}
        Me.btnOK = New System.Windows.Forms.Button With {.Name = "btnOK", .Text = "确定", .Location = New System.Drawing.Point(150, 120), .Size = New System.Drawing.Size(70, 25), .TabIndex = 7}
        Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "取消", .Location = New System.Drawing.Point(230, 120), .Size = New System.Drawing.Size(70, 25), .DialogResult = DialogResult.Cancel, .TabIndex = 8}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.CheckedListBox1, Me.Label2, Me.EnterRowHeight, Me.txtRowHeight, Me.AutoRowHeight, Me.chkSameHeight, Me.btnOK, Me.Button2})
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(320, 160)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "RowHeightForm"
        Me.Text = "行高"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
