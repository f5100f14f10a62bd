Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewTableForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCaption As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Text = "表名:", .Location = New System.Drawing.Point(20, 22), .AutoSize = True}
        Me.txtName = New System.Windows.Forms.TextBox With {.Name = "txtName", .Location = New System.Drawing.Point(80, 18), .Width = 200, .TabIndex = 0}
        Me.Label2 = New System.Windows.Forms.Label With {.Text = "标题:", .Location = New System.Drawing.Point(20, 58), .AutoSize = True}
        Me.txtCaption = New System.Windows.Forms.TextBox With {.Name = "txtCaption", .Location = New System.Drawing.Point(80, 54), .Width = 200, .TabIndex = 1}
        Me.Label3 = New System.Windows.Forms.Label With {.Text = "标题为空时与表名相同。", .Location = New System.Drawing.Point(20, 90), .AutoSize = True}
        Me.btnAccept = New System.Windows.Forms.Button With {.Name = "btnAccept", .Text = "确定", .Location = New System.Drawing.Point(120, 120), .TabIndex = 2}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(205, 120), .TabIndex = 3, .DialogResult = DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.txtName, Me.Label2, Me.txtCaption, Me.Label3, Me.btnAccept, Me.btnCancel})
        Me.AcceptButton = Me.btnAccept
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "NewTableForm"
        Me.Text = "新建数据表"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
