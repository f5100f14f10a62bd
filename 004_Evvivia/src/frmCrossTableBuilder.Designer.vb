Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Partial Class frmCrossTableBuilder
    Inherits System.Windows.Forms.Form

    Private components As IContainer

    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents TotalGrid As C1.Win.C1FlexGrid.C1FlexGrid

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnList As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnViewCode As System.Windows.Forms.Button
    Friend WithEvents txtCaption As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnEditExpression As System.Windows.Forms.Button
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HGroupGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents VGroupGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveUpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveDownMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkOrderByTotal As System.Windows.Forms.CheckBox
    Friend WithEvents chkHorizontalTotal As System.Windows.Forms.CheckBox
    Friend WithEvents chkVerticalTotal As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkHorizontalProportion As System.Windows.Forms.CheckBox
    Friend WithEvents chkVerticalProportion As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtHorizontalProportionCaption As System.Windows.Forms.TextBox
    Friend WithEvents txtVerticalProportionCaption As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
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
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "水平分组(行):", .Location = New System.Drawing.Point(12, 9), .AutoSize = True}
        Me.HGroupGrid = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "HGroupGrid", .Location = New System.Drawing.Point(12, 27), .Size = New System.Drawing.Size(420, 110), .ContextMenuStrip = Me.ContextMenuStrip1, .TabIndex = 0}
        Me.Label10 = New System.Windows.Forms.Label With {.Name = "Label10", .Text = "垂直分组(列):", .Location = New System.Drawing.Point(12, 143), .AutoSize = True}
        Me.VGroupGrid = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "VGroupGrid", .Location = New System.Drawing.Point(12, 161), .Size = New System.Drawing.Size(420, 110), .ContextMenuStrip = Me.ContextMenuStrip1, .TabIndex = 1}
        Me.Label2 = New System.Windows.Forms.Label With {.Name = "Label2", .Text = "统计列:", .Location = New System.Drawing.Point(12, 277), .AutoSize = True}
        Me.TotalGrid = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "TotalGrid", .Location = New System.Drawing.Point(12, 295), .Size = New System.Drawing.Size(420, 110), .ContextMenuStrip = Me.ContextMenuStrip1, .TabIndex = 2}
        Me.Label3 = New System.Windows.Forms.Label With {.Name = "Label3", .Text = "筛选条件:", .Location = New System.Drawing.Point(12, 418), .AutoSize = True}
        Me.txtFilter = New System.Windows.Forms.TextBox With {.Name = "txtFilter", .Location = New System.Drawing.Point(80, 415), .Size = New System.Drawing.Size(318, 21), .TabIndex = 3}
        Me.btnEditExpression = New System.Windows.Forms.Button With {.Name = "btnEditExpression", .Text = "...", .Location = New System.Drawing.Point(404, 414), .Size = New System.Drawing.Size(28, 23), .TabIndex = 4}
        Me.Label4 = New System.Windows.Forms.Label With {.Name = "Label4", .Text = "表名:", .Location = New System.Drawing.Point(12, 448), .AutoSize = True}
        Me.txtName = New System.Windows.Forms.TextBox With {.Name = "txtName", .Location = New System.Drawing.Point(80, 445), .Size = New System.Drawing.Size(130, 21), .TabIndex = 5}
        Me.Label5 = New System.Windows.Forms.Label With {.Name = "Label5", .Text = "标题:", .Location = New System.Drawing.Point(230, 448), .AutoSize = True}
        Me.txtCaption = New System.Windows.Forms.TextBox With {.Name = "txtCaption", .Location = New System.Drawing.Point(272, 445), .Size = New System.Drawing.Size(160, 21), .TabIndex = 6}
        Me.GroupBox1 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox1", .Text = "统计选项", .Location = New System.Drawing.Point(445, 21), .Size = New System.Drawing.Size(170, 305), .TabIndex = 7}
        Me.chkHorizontalTotal = New System.Windows.Forms.CheckBox With {.Name = "chkHorizontalTotal", .Text = "合计列", .Location = New System.Drawing.Point(12, 22), .AutoSize = True, .TabIndex = 0}
        Me.chkVerticalTotal = New System.Windows.Forms.CheckBox With {.Name = "chkVerticalTotal", .Text = "合计行", .Location = New System.Drawing.Point(12, 48), .AutoSize = True, .TabIndex = 1}
        Me.chkOrderByTotal = New System.Windows.Forms.CheckBox With {.Name = "chkOrderByTotal", .Text = "按合计排序", .Location = New System.Drawing.Point(12, 74), .AutoSize = True, .TabIndex = 2}
        Me.chkSubtotal = New System.Windows.Forms.CheckBox With {.Name = "chkSubtotal", .Text = "小计行", .Location = New System.Drawing.Point(12, 100), .AutoSize = True, .TabIndex = 3}
        Me.chkHorizontalProportion = New System.Windows.Forms.CheckBox With {.Name = "chkHorizontalProportion", .Text = "横向占比(列)", .Location = New System.Drawing.Point(12, 126), .AutoSize = True, .TabIndex = 4}
        Me.Label6 = New System.Windows.Forms.Label With {.Name = "Label6", .Text = "标题:", .Location = New System.Drawing.Point(30, 155), .AutoSize = True}
        Me.txtHorizontalProportionCaption = New System.Windows.Forms.TextBox With {.Name = "txtHorizontalProportionCaption", .Text = "占比", .Location = New System.Drawing.Point(72, 152), .Size = New System.Drawing.Size(85, 21), .TabIndex = 5}
        Me.chkVerticalProportion = New System.Windows.Forms.CheckBox With {.Name = "chkVerticalProportion", .Text = "纵向占比(行)", .Location = New System.Drawing.Point(12, 182), .AutoSize = True, .TabIndex = 6}
        Me.Label7 = New System.Windows.Forms.Label With {.Name = "Label7", .Text = "标题:", .Location = New System.Drawing.Point(30, 211), .AutoSize = True}
        Me.txtVerticalProportionCaption = New System.Windows.Forms.TextBox With {.Name = "txtVerticalProportionCaption", .Text = "占比", .Location = New System.Drawing.Point(72, 208), .Size = New System.Drawing.Size(85, 21), .TabIndex = 7}
        Me.Label8 = New System.Windows.Forms.Label With {.Name = "Label8", .Text = "小数位数:", .Location = New System.Drawing.Point(12, 245), .AutoSize = True}
        Me.Decimals = New System.Windows.Forms.NumericUpDown With {.Name = "Decimals", .Location = New System.Drawing.Point(85, 242), .Size = New System.Drawing.Size(60, 21), .Maximum = 10, .Value = 2, .TabIndex = 8}
        Me.chkFromServer = New System.Windows.Forms.CheckBox With {.Name = "chkFromServer", .Text = "服务器计算", .Location = New System.Drawing.Point(12, 274), .AutoSize = True, .TabIndex = 9}
        Me.GroupBox1.Controls.AddRange({Me.chkHorizontalTotal, Me.chkVerticalTotal, Me.chkOrderByTotal, Me.chkSubtotal, Me.chkHorizontalProportion, Me.Label6, Me.txtHorizontalProportionCaption,
                                        Me.chkVerticalProportion, Me.Label7, Me.txtVerticalProportionCaption, Me.Label8, Me.Decimals, Me.chkFromServer})
        Me.btnViewCode = New System.Windows.Forms.Button With {.Name = "btnViewCode", .Text = "查看代码", .Location = New System.Drawing.Point(12, 482), .Size = New System.Drawing.Size(75, 25), .TabIndex = 8}
        Me.btnSave = New System.Windows.Forms.Button With {.Name = "btnSave", .Text = "保存", .Location = New System.Drawing.Point(93, 482), .Size = New System.Drawing.Size(75, 25), .TabIndex = 9}
        Me.btnList = New System.Windows.Forms.Button With {.Name = "btnList", .Text = "已存统计", .Location = New System.Drawing.Point(174, 482), .Size = New System.Drawing.Size(75, 25), .TabIndex = 10}
        Me.btnOk = New System.Windows.Forms.Button With {.Name = "btnOk", .Text = "确定", .Location = New System.Drawing.Point(459, 482), .Size = New System.Drawing.Size(75, 25), .TabIndex = 11}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(540, 482), .Size = New System.Drawing.Size(75, 25), .DialogResult = DialogResult.Cancel, .TabIndex = 12}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.HGroupGrid, Me.Label10, Me.VGroupGrid, Me.Label2, Me.TotalGrid, Me.Label3, Me.txtFilter, Me.btnEditExpression, Me.Label4, Me.txtName,
                              Me.Label5, Me.txtCaption, Me.GroupBox1, Me.btnViewCode, Me.btnSave, Me.btnList, Me.btnOk, Me.btnCancel})
        Me.AcceptButton = Me.btnOk
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(627, 519)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "frmCrossTableBuilder"
        Me.Text = "交叉统计"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
