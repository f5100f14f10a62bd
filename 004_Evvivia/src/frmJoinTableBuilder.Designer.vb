<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJoinTableBuilder
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbDataSource As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grdColumns As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents grdTables As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtOrder As System.Windows.Forms.TextBox
    Friend WithEvents chkDistinct As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTop As System.Windows.Forms.TextBox
    Friend WithEvents chkSysColumns As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim P = Function(x As Integer, y As Integer) New System.Drawing.Point(x, y)
        Me.Label2 = New System.Windows.Forms.Label With {.Text = "数据源:", .Location = P(10, 14), .AutoSize = True}
        Me.cmbDataSource = New System.Windows.Forms.ComboBox With {.Name = "cmbDataSource", .Location = P(80, 10), .Width = 200, .DropDownStyle = ComboBoxStyle.DropDownList, .TabIndex = 0}
        Me.Label3 = New System.Windows.Forms.Label With {.Text = "表 (第一行为基础表，其余为连接的表):", .Location = P(10, 42), .AutoSize = True}
        Me.grdTables = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "grdTables", .Location = P(10, 62), .Size = New System.Drawing.Size(560, 120), .TabIndex = 1}
        Me.Label5 = New System.Windows.Forms.Label With {.Text = "列 (表.列 和标题；为空时取全部列):", .Location = P(10, 190), .AutoSize = True}
        Me.grdColumns = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "grdColumns", .Location = P(10, 210), .Size = New System.Drawing.Size(560, 120), .TabIndex = 2}
        Me.chkSysColumns = New System.Windows.Forms.CheckBox With {.Name = "chkSysColumns", .Text = "包括系统列", .Location = P(10, 336), .AutoSize = True, .TabIndex = 3}
        Me.chkDistinct = New System.Windows.Forms.CheckBox With {.Name = "chkDistinct", .Text = "去掉重复行", .Location = P(130, 336), .AutoSize = True, .TabIndex = 4}
        Me.Label4 = New System.Windows.Forms.Label With {.Text = "前 N 行:", .Location = P(260, 340), .AutoSize = True}
        Me.txtTop = New System.Windows.Forms.TextBox With {.Name = "txtTop", .Location = P(330, 336), .Width = 80, .TabIndex = 5}
        Me.Label1 = New System.Windows.Forms.Label With {.Text = "条件:" & vbLf & vbLf & "排序:", .Location = P(10, 370), .AutoSize = True}
        Me.txtFilter = New System.Windows.Forms.TextBox With {.Name = "txtFilter", .Location = P(80, 366), .Width = 490, .TabIndex = 6}
        Me.txtOrder = New System.Windows.Forms.TextBox With {.Name = "txtOrder", .Location = P(80, 396), .Width = 490, .TabIndex = 7}
        Me.btnPreview = New System.Windows.Forms.Button With {.Name = "btnPreview", .Text = "预览", .Location = P(10, 432), .TabIndex = 8}
        Me.btnOK = New System.Windows.Forms.Button With {.Name = "btnOK", .Text = "确定", .Location = P(410, 432), .TabIndex = 9}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = P(495, 432), .TabIndex = 10, .DialogResult = DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label2, Me.cmbDataSource, Me.Label3, Me.grdTables, Me.Label5, Me.grdColumns, Me.chkSysColumns, Me.chkDistinct, Me.Label4, Me.txtTop,
                              Me.Label1, Me.txtFilter, Me.txtOrder, Me.btnPreview, Me.btnOK, Me.btnCancel})
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(582, 466)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "frmJoinTableBuilder"
        Me.Text = "内部查询"
        Me.ResumeLayout(False)
    End Sub
End Class
