Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSetMergeMode
    Inherits System.Windows.Forms.Form

    Private components As IContainer

    Friend WithEvents cmdAccept As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Free As System.Windows.Forms.RadioButton
    Friend WithEvents Standard As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NotMerge As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnViewCode As System.Windows.Forms.Button
    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "勾选要合并的列:", .Location = New System.Drawing.Point(12, 10), .AutoSize = True, .TabIndex = 0}
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "C1FlexGrid1", .Location = New System.Drawing.Point(12, 30), .Size = New System.Drawing.Size(230, 260), .TabIndex = 1}
        Me.GroupBox2 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox2", .Text = "合并方式", .Location = New System.Drawing.Point(255, 24), .Size = New System.Drawing.Size(150, 105), .TabIndex = 2}
        Me.Free = New System.Windows.Forms.RadioButton With {.Name = "Free", .Text = "自由合并", .Location = New System.Drawing.Point(15, 22), .AutoSize = True, .TabIndex = 0}
        Me.Standard = New System.Windows.Forms.RadioButton With {.Name = "Standard", .Text = "标准合并", .Location = New System.Drawing.Point(15, 48), .AutoSize = True, .TabIndex = 1}
        Me.NotMerge = New System.Windows.Forms.RadioButton With {.Name = "NotMerge", .Text = "不合并", .Location = New System.Drawing.Point(15, 74), .AutoSize = True, .TabIndex = 2}
        Me.GroupBox2.Controls.AddRange({Me.Free, Me.Standard, Me.NotMerge})
        Me.Label2 = New System.Windows.Forms.Label With {.Name = "Label2", .Text = "自由合并: 各列相同的值各自合并。" & vbCrLf & "标准合并: 一列只在左边合并列" & vbCrLf & "已合并的范围内合并。", .Location = New System.Drawing.Point(255, 138), .Size = New System.Drawing.Size(160, 60), .TabIndex = 3}
        Me.btnViewCode = New System.Windows.Forms.Button With {.Name = "btnViewCode", .Text = "查看代码", .Location = New System.Drawing.Point(255, 201), .Size = New System.Drawing.Size(75, 25), .TabIndex = 4}
        Me.cmdAccept = New System.Windows.Forms.Button With {.Name = "cmdAccept", .Text = "确定", .Location = New System.Drawing.Point(255, 233), .Size = New System.Drawing.Size(75, 25), .TabIndex = 5}
        Me.cmdCancel = New System.Windows.Forms.Button With {.Name = "cmdCancel", .Text = "取消", .Location = New System.Drawing.Point(255, 265), .Size = New System.Drawing.Size(75, 25), .TabIndex = 6}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.C1FlexGrid1, Me.GroupBox2, Me.Label2, Me.btnViewCode, Me.cmdAccept, Me.cmdCancel})
        Me.AcceptButton = Me.cmdAccept
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(420, 302)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "frmSetMergeMode"
        Me.Text = "合并"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
