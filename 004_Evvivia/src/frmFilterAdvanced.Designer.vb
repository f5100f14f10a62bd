Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmFilterAdvanced
    Inherits System.Windows.Forms.Form

    Private components As IContainer

    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnList As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "C1FlexGrid1", .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(400, 200), .TabIndex = 0}
        Me.C1FlexGrid1.Cols.Fixed = 0
        Me.ListBox1 = New System.Windows.Forms.ListBox With {.Name = "ListBox1", .IntegralHeight = False, .Location = New System.Drawing.Point(12, 222), .Size = New System.Drawing.Size(400, 90), .TabIndex = 1}
        Me.btnOK = New System.Windows.Forms.Button With {.Name = "btnOK", .Text = "筛选", .Location = New System.Drawing.Point(422, 12), .Size = New System.Drawing.Size(80, 25), .TabIndex = 2}
        Me.btnDelete = New System.Windows.Forms.Button With {.Name = "btnDelete", .Text = "删除条件", .Location = New System.Drawing.Point(422, 47), .Size = New System.Drawing.Size(80, 25), .TabIndex = 3}
        Me.btnClear = New System.Windows.Forms.Button With {.Name = "btnClear", .Text = "清空条件", .Location = New System.Drawing.Point(422, 82), .Size = New System.Drawing.Size(80, 25), .TabIndex = 4}
        Me.btnSave = New System.Windows.Forms.Button With {.Name = "btnSave", .Text = "保存筛选", .Location = New System.Drawing.Point(422, 117), .Size = New System.Drawing.Size(80, 25), .TabIndex = 5}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "取消", .Location = New System.Drawing.Point(422, 187), .Size = New System.Drawing.Size(80, 25), .TabIndex = 6, .DialogResult = System.Windows.Forms.DialogResult.Cancel}
        Me.btnList = New System.Windows.Forms.Button With {.Name = "btnList", .Text = "使用所选", .Location = New System.Drawing.Point(422, 222), .Size = New System.Drawing.Size(80, 25), .TabIndex = 7}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.C1FlexGrid1, Me.ListBox1, Me.btnOK, Me.btnDelete, Me.btnClear, Me.btnSave, Me.Button1, Me.btnList})
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(514, 324)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmFilterAdvanced"
        Me.Text = "高级筛选"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
