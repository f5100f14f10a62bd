<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TableRelationForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbParentTable As System.Windows.Forms.ComboBox
    Friend WithEvents cmbChildTable As System.Windows.Forms.ComboBox
    Friend WithEvents grdCols As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents CascateUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents CascateDelete As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmRelationTable As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label3 = New System.Windows.Forms.Label With {.Text = "关系名:", .Location = New System.Drawing.Point(20, 22), .AutoSize = True}
        Me.cmRelationTable = New System.Windows.Forms.ComboBox With {.Name = "cmRelationTable", .Location = New System.Drawing.Point(90, 18), .Width = 250, .TabIndex = 0}
        Me.Label1 = New System.Windows.Forms.Label With {.Text = "父表:", .Location = New System.Drawing.Point(20, 56), .AutoSize = True}
        Me.cmbParentTable = New System.Windows.Forms.ComboBox With {.Name = "cmbParentTable", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(90, 52), .Width = 250, .TabIndex = 1}
        Me.Label2 = New System.Windows.Forms.Label With {.Text = "子表:", .Location = New System.Drawing.Point(20, 90), .AutoSize = True}
        Me.cmbChildTable = New System.Windows.Forms.ComboBox With {.Name = "cmbChildTable", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(90, 86), .Width = 250, .TabIndex = 2}
        Me.grdCols = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "grdCols", .Location = New System.Drawing.Point(20, 120), .Size = New System.Drawing.Size(320, 60), .TabIndex = 3}
        Me.CascateUpdate = New System.Windows.Forms.CheckBox With {.Name = "CascateUpdate", .Text = "级联更新", .Location = New System.Drawing.Point(20, 190), .AutoSize = True, .TabIndex = 4}
        Me.CascateDelete = New System.Windows.Forms.CheckBox With {.Name = "CascateDelete", .Text = "级联删除", .Location = New System.Drawing.Point(140, 190), .AutoSize = True, .TabIndex = 5}
        Me.btnAccept = New System.Windows.Forms.Button With {.Name = "btnAccept", .Text = "确定", .Location = New System.Drawing.Point(180, 222), .TabIndex = 6}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(265, 222), .TabIndex = 7, .DialogResult = DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label3, Me.cmRelationTable, Me.Label1, Me.cmbParentTable, Me.Label2, Me.cmbChildTable, Me.grdCols, Me.CascateUpdate, Me.CascateDelete, Me.btnAccept, Me.btnCancel})
        Me.AcceptButton = Me.btnAccept
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(360, 260)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "TableRelationForm"
        Me.Text = "表间关系"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
