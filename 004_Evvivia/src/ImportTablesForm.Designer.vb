Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportTablesForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lstTables As System.Windows.Forms.ComboBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents dlg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents IgnorePrimaryKey As System.Windows.Forms.RadioButton
    Friend WithEvents SkipExistRow As System.Windows.Forms.RadioButton
    Friend WithEvents UpdateExistRow As System.Windows.Forms.RadioButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lstTables = New System.Windows.Forms.ComboBox
        Me.Grid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.IgnorePrimaryKey = New System.Windows.Forms.RadioButton
        Me.SkipExistRow = New System.Windows.Forms.RadioButton
        Me.UpdateExistRow = New System.Windows.Forms.RadioButton
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.dlg = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'lstTables
        '
        Me.lstTables.Location = New System.Drawing.Point(12, 12)
        Me.lstTables.Name = "lstTables"
        Me.lstTables.Size = New System.Drawing.Size(416, 20)
        Me.lstTables.TabIndex = 0
        Me.lstTables.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Grid
        '
        Me.Grid.Location = New System.Drawing.Point(12, 42)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(416, 270)
        Me.Grid.TabIndex = 1
        '
        'IgnorePrimaryKey
        '
        Me.IgnorePrimaryKey.Location = New System.Drawing.Point(12, 320)
        Me.IgnorePrimaryKey.Name = "IgnorePrimaryKey"
        Me.IgnorePrimaryKey.Size = New System.Drawing.Size(300, 20)
        Me.IgnorePrimaryKey.TabIndex = 2
        Me.IgnorePrimaryKey.Text = "忽略主键，全部追加(&A)"
        Me.IgnorePrimaryKey.Checked = True
        '
        'SkipExistRow
        '
        Me.SkipExistRow.Location = New System.Drawing.Point(12, 344)
        Me.SkipExistRow.Name = "SkipExistRow"
        Me.SkipExistRow.Size = New System.Drawing.Size(300, 20)
        Me.SkipExistRow.TabIndex = 3
        Me.SkipExistRow.Text = "跳过主键已存在的行(&S)"
        '
        'UpdateExistRow
        '
        Me.UpdateExistRow.Location = New System.Drawing.Point(12, 368)
        Me.UpdateExistRow.Name = "UpdateExistRow"
        Me.UpdateExistRow.Size = New System.Drawing.Size(300, 20)
        Me.UpdateExistRow.TabIndex = 4
        Me.UpdateExistRow.Text = "更新主键已存在的行(&U)"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(272, 388)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 25)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "导入(&I)"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(353, 388)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 25)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "取消"
        '
        'dlg
        '
        Me.dlg.Filter = "SQLite 数据库|*.db;*.db3;*.sqlite|所有文件|*.*"
        '
        'ImportTablesForm
        '
        Me.AcceptButton = Me.Button3
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(440, 420)
        Me.Controls.Add(Me.lstTables)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.IgnorePrimaryKey)
        Me.Controls.Add(Me.SkipExistRow)
        Me.Controls.Add(Me.UpdateExistRow)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImportTablesForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "导入到当前表"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
