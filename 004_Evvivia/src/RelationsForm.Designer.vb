<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RelationsForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lstRelations As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnRename As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstRelations = New System.Windows.Forms.ListBox With {.Name = "lstRelations", .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(260, 186), .TabIndex = 0}
        Me.btnAdd = New System.Windows.Forms.Button With {.Name = "btnAdd", .Text = "增加", .Location = New System.Drawing.Point(285, 12), .TabIndex = 1}
        Me.btnEdit = New System.Windows.Forms.Button With {.Name = "btnEdit", .Text = "修改", .Location = New System.Drawing.Point(285, 44), .TabIndex = 2}
        Me.btnDelete = New System.Windows.Forms.Button With {.Name = "btnDelete", .Text = "删除", .Location = New System.Drawing.Point(285, 76), .TabIndex = 3}
        Me.btnRename = New System.Windows.Forms.Button With {.Name = "btnRename", .Text = "重命名", .Location = New System.Drawing.Point(285, 108), .TabIndex = 4}
        Me.btnClose = New System.Windows.Forms.Button With {.Name = "btnClose", .Text = "关闭", .Location = New System.Drawing.Point(285, 175), .TabIndex = 5}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.lstRelations, Me.btnAdd, Me.btnEdit, Me.btnDelete, Me.btnRename, Me.btnClose})
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(372, 212)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "RelationsForm"
        Me.Text = "表间关系"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
