<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGroupTableBuilder
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents btnEditExpression As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCaption As System.Windows.Forms.TextBox
    Friend WithEvents btnViewCode As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnList As System.Windows.Forms.Button
    Friend WithEvents TotalGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveUpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveDownMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents InsertMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkVerticalTotal As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupProportion As System.Windows.Forms.CheckBox
    Friend WithEvents ChkGrandProportion As System.Windows.Forms.CheckBox
    Friend WithEvents chkCircleGrowth As System.Windows.Forms.CheckBox
    Friend WithEvents chkSamePeriodGrowth As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Decimals As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkFromServer As System.Windows.Forms.CheckBox
    Friend WithEvents chkSubtotal As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.InsertMenuItem = New System.Windows.Forms.ToolStripMenuItem With {.Name = "InsertMenuItem", .Text = "插入"}
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem With {.Name = "DeleteMenuItem", .Text = "删除"}
        Me.MoveUpMenuItem = New System.Windows.Forms.ToolStripMenuItem With {.Name = "MoveUpMenuItem", .Text = "上移"}
        Me.MoveDownMenuItem = New System.Windows.Forms.ToolStripMenuItem With {.Name = "MoveDownMenuItem", .Text = "下移"}
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components) With {.Name = "ContextMenuStrip1"}
        Me.ContextMenuStrip1.Items.AddRange({Me.InsertMenuItem, Me.DeleteMenuItem, Me.MoveUpMenuItem, Me.MoveDownMenuItem})
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "分组列:", .Location = New System.Drawing.Point(12, 9), .AutoSize = True}
        Me.GroupGrid = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "GroupGrid", .Location = New System.Drawing.Point(12, 27), .Size = New System.Drawing.Size(420, 130), .ContextMenuStrip = Me.ContextMenuStrip1, .TabIndex = 0}
        Me.Label2 = New System.Windows.Forms.Label With {.Name = "Label2", .Text = "统计列:", .Location = New System.Drawing.Point(12, 165), .AutoSize = True}
        Me.TotalGrid = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "TotalGrid", .Location = New System.Drawing.Point(12, 183), .Size = New System.Drawing.Size(420, 130), .ContextMenuStrip = Me.ContextMenuStrip1, .TabIndex = 1}
        Me.Label3 = New System.Windows.Forms.Label With {.Name = "Label3", .Text = "筛选条件:", .Location = New System.Drawing.Point(12, 326), .AutoSize = True}
        Me.txtFilter = New System.Windows.Forms.TextBox With {.Name = "txtFilter", .Location = New System.Drawing.Point(80, 323), .Size = New System.Drawing.Size(318, 21), .TabIndex = 2}
        Me.btnEditExpression = New System.Windows.Forms.Button With {.Name = "btnEditExpression", .Text = "...", .Location = New System.Drawing.Point(404, 322), .Size = New System.Drawing.Size(28, 23), .TabIndex = 3}
        Me.Label4 = New System.Windows.Forms.Label With {.Name = "Label4", .Text = "表名:", .Location = New System.Drawing.Point(12, 356), .AutoSize = True}
        Me.txtName = New System.Windows.Forms.TextBox With {.Name = "txtName", .Location = New System.Drawing.Point(80, 353), .Size = New System.Drawing.Size(130, 21), .TabIndex = 4}
        Me.Label5 = New System.Windows.Forms.Label With {.Name = "Label5", .Text = "标题:", .Location = New System.Drawing.Point(230, 356), .AutoSize = True}
        Me.txtCaption = New System.Windows.Forms.TextBox With {.Name = "txtCaption", .Location = New System.Drawing.Point(272, 353), .Size = New System.Drawing.Size(160, 21), .TabIndex = 5}
        Me.GroupBox1 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox1", .Text = "统计选项", .Location = New System.Drawing.Point(445, 21), .Size = New System.Drawing.Size(170, 250), .TabIndex = 6}
        Me.chkVerticalTotal = New System.Windows.Forms.CheckBox With {.Name = "chkVerticalTotal", .Text = "合计行", .Location = New System.Drawing.Point(12, 22), .AutoSize = True, .TabIndex = 0}
        Me.chkSubtotal = New System.Windows.Forms.CheckBox With {.Name = "chkSubtotal", .Text = "小计行", .Location = New System.Drawing.Point(12, 48), .AutoSize = True, .TabIndex = 1}
        Me.ChkGrandProportion = New System.Windows.Forms.CheckBox With {.Name = "ChkGrandProportion", .Text = "占比", .Location = New System.Drawing.Point(12, 74), .AutoSize = True, .TabIndex = 2}
        Me.chkGroupProportion = New System.Windows.Forms.CheckBox With {.Name = "chkGroupProportion", .Text = "组内占比", .Location = New System.Drawing.Point(12, 100), .AutoSize = True, .TabIndex = 3}
        Me.chkCircleGrowth = New System.Windows.Forms.CheckBox With {.Name = "chkCircleGrowth", .Text = "环比增长", .Location = New System.Drawing.Point(12, 126), .AutoSize = True, .TabIndex = 4}
        Me.chkSamePeriodGrowth = New System.Windows.Forms.CheckBox With {.Name = "chkSamePeriodGrowth", .Text = "同比增长", .Location = New System.Drawing.Point(12, 152), .AutoSize = True, .TabIndex = 5}
        Me.Label6 = New System.Windows.Forms.Label With {.Name = "Label6", .Text = "小数位数:", .Location = New System.Drawing.Point(12, 183), .AutoSize = True}
        Me.Decimals = New System.Windows.Forms.NumericUpDown With {.Name = "Decimals", .Location = New System.Drawing.Point(85, 180), .Size = New System.Drawing.Size(60, 21), .Maximum = 10, .Value = 2, .TabIndex = 6}
        Me.chkFromServer = New System.Windows.Forms.CheckBox With {.Name = "chkFromServer", .Text = "服务器计算", .Location = New System.Drawing.Point(12, 214), .AutoSize = True, .TabIndex = 7}
        Me.GroupBox1.Controls.AddRange({Me.chkVerticalTotal, Me.chkSubtotal, Me.ChkGrandProportion, Me.chkGroupProportion, Me.chkCircleGrowth, Me.chkSamePeriodGrowth, Me.Label6, Me.Decimals, Me.chkFromServer})
        Me.btnViewCode = New System.Windows.Forms.Button With {.Name = "btnViewCode", .Text = "查看代码", .Location = New System.Drawing.Point(12, 390), .Size = New System.Drawing.Size(75, 25), .TabIndex = 7}
        Me.btnSave = New System.Windows.Forms.Button With {.Name = "btnSave", .Text = "保存", .Location = New System.Drawing.Point(93, 390), .Size = New System.Drawing.Size(75, 25), .TabIndex = 8}
        Me.btnList = New System.Windows.Forms.Button With {.Name = "btnList", .Text = "已存统计", .Location = New System.Drawing.Point(174, 390), .Size = New System.Drawing.Size(75, 25), .TabIndex = 9}
        Me.btnOk = New System.Windows.Forms.Button With {.Name = "btnOk", .Text = "确定", .Location = New System.Drawing.Point(459, 390), .Size = New System.Drawing.Size(75, 25), .TabIndex = 10}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(540, 390), .Size = New System.Drawing.Size(75, 25), .DialogResult = DialogResult.Cancel, .TabIndex = 11}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.GroupGrid, Me.Label2, Me.TotalGrid, Me.Label3, Me.txtFilter, Me.btnEditExpression, Me.Label4, Me.txtName, Me.Label5, Me.txtCaption, Me.GroupBox1,
                              Me.btnViewCode, Me.btnSave, Me.btnList, Me.btnOk, Me.btnCancel})
        Me.AcceptButton = Me.btnOk
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(627, 427)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "frmGroupTableBuilder"
        Me.Text = "分组统计"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
