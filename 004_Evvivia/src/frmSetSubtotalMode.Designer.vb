Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSetSubtotalMode
    Inherits System.Windows.Forms.Form

    Private components As IContainer

    Friend WithEvents SubtotalGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TreeVisible As System.Windows.Forms.CheckBox
    Friend WithEvents GroupAbove As System.Windows.Forms.CheckBox
    Friend WithEvents btnViewCode As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnList As System.Windows.Forms.Button
    Friend WithEvents chkSpill As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SubtotalGrid = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "SubtotalGrid", .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(470, 200), .TabIndex = 0}
        Me.Button4 = New System.Windows.Forms.Button With {.Name = "Button4", .Text = "增加", .Location = New System.Drawing.Point(495, 12), .Size = New System.Drawing.Size(75, 25), .TabIndex = 1}
        Me.Button5 = New System.Windows.Forms.Button With {.Name = "Button5", .Text = "删除", .Location = New System.Drawing.Point(495, 43), .Size = New System.Drawing.Size(75, 25), .TabIndex = 2}
        Me.Button6 = New System.Windows.Forms.Button With {.Name = "Button6", .Text = "上移", .Location = New System.Drawing.Point(495, 74), .Size = New System.Drawing.Size(75, 25), .TabIndex = 3}
        Me.Button7 = New System.Windows.Forms.Button With {.Name = "Button7", .Text = "下移", .Location = New System.Drawing.Point(495, 105), .Size = New System.Drawing.Size(75, 25), .TabIndex = 4}
        Me.Button8 = New System.Windows.Forms.Button With {.Name = "Button8", .Text = "清除", .Location = New System.Drawing.Point(495, 136), .Size = New System.Drawing.Size(75, 25), .TabIndex = 5}
        Me.GroupAbove = New System.Windows.Forms.CheckBox With {.Name = "GroupAbove", .Text = "汇总行在上", .Location = New System.Drawing.Point(12, 222), .AutoSize = True, .TabIndex = 6}
        Me.TreeVisible = New System.Windows.Forms.CheckBox With {.Name = "TreeVisible", .Text = "显示目录树", .Location = New System.Drawing.Point(130, 222), .AutoSize = True, .TabIndex = 7}
        Me.chkSpill = New System.Windows.Forms.CheckBox With {.Name = "chkSpill", .Text = "溢出显示", .Location = New System.Drawing.Point(248, 222), .AutoSize = True, .TabIndex = 8}
        Me.btnViewCode = New System.Windows.Forms.Button With {.Name = "btnViewCode", .Text = "查看代码", .Location = New System.Drawing.Point(12, 255), .Size = New System.Drawing.Size(75, 25), .TabIndex = 9}
        Me.btnSave = New System.Windows.Forms.Button With {.Name = "btnSave", .Text = "保存模式", .Location = New System.Drawing.Point(93, 255), .Size = New System.Drawing.Size(75, 25), .TabIndex = 10}
        Me.btnList = New System.Windows.Forms.Button With {.Name = "btnList", .Text = "已存模式", .Location = New System.Drawing.Point(174, 255), .Size = New System.Drawing.Size(75, 25), .TabIndex = 11}
        Me.btnApply = New System.Windows.Forms.Button With {.Name = "btnApply", .Text = "应用", .Location = New System.Drawing.Point(333, 255), .Size = New System.Drawing.Size(75, 25), .TabIndex = 12}
        Me.btnOk = New System.Windows.Forms.Button With {.Name = "btnOk", .Text = "确定", .Location = New System.Drawing.Point(414, 255), .Size = New System.Drawing.Size(75, 25), .TabIndex = 13}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(495, 255), .Size = New System.Drawing.Size(75, 25), .DialogResult = DialogResult.Cancel, .TabIndex = 14}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.SubtotalGrid, Me.Button4, Me.Button5, Me.Button6, Me.Button7, Me.Button8, Me.GroupAbove, Me.TreeVisible, Me.chkSpill, Me.btnViewCode, Me.btnSave, Me.btnList, Me.btnApply, Me.btnOk, Me.btnCancel})
        Me.AcceptButton = Me.btnOk
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(584, 292)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "frmSetSubtotalMode"
        Me.Text = "分类汇总"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
