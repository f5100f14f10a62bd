Option Compare Text
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFTPSelectFolder
    Inherits System.Windows.Forms.Form

    'Windows Form 设计器所必需的
    Private components As System.ComponentModel.IContainer


    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbFTPPath As System.Windows.Forms.ComboBox

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "远程目录:", .Location = New System.Drawing.Point(12, 13), .AutoSize = True, .TabIndex = 0}
        Me.cmbFTPPath = New System.Windows.Forms.ComboBox With {.Name = "cmbFTPPath", .Location = New System.Drawing.Point(80, 10), .Size = New System.Drawing.Size(272, 21), .DropDownStyle = ComboBoxStyle.DropDownList, .TabIndex = 1}
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "C1FlexGrid1", .Location = New System.Drawing.Point(12, 40), .Size = New System.Drawing.Size(340, 250), .ReadOnly = True, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .TabIndex = 3}
        Me.TextBox1 = New System.Windows.Forms.TextBox With {.Name = "TextBox1", .Location = New System.Drawing.Point(12, 300), .Size = New System.Drawing.Size(340, 21), .ReadOnly = True, .TabIndex = 4}
        Me.btnOK = New System.Windows.Forms.Button With {.Name = "btnOK", .Text = "确定", .Location = New System.Drawing.Point(196, 330), .Size = New System.Drawing.Size(75, 25), .TabIndex = 5}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(277, 330), .Size = New System.Drawing.Size(75, 25), .TabIndex = 6}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.cmbFTPPath, Me.C1FlexGrid1, Me.TextBox1, Me.btnOK, Me.btnCancel})
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(364, 366)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "frmFTPSelectFolder"
        Me.Text = "选择远程目录"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
