Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TableImportForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents dlg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lstTables As System.Windows.Forms.ComboBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Button1 = New System.Windows.Forms.Button
        Me.lstTables = New System.Windows.Forms.ComboBox
        Me.Grid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.dlg = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 25)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "选择数据库(&B)..."
        '
        'lstTables
        '
        Me.lstTables.Location = New System.Drawing.Point(118, 12)
        Me.lstTables.Name = "lstTables"
        Me.lstTables.Size = New System.Drawing.Size(310, 20)
        Me.lstTables.TabIndex = 1
        Me.lstTables.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Grid
        '
        Me.Grid.Location = New System.Drawing.Point(12, 42)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(416, 300)
        Me.Grid.TabIndex = 2
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(272, 352)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 25)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "下一步(&N)"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(353, 352)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 25)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "取消"
        '
        'dlg
        '
        Me.dlg.Filter = "SQLite 数据库|*.db;*.db3;*.sqlite|所有文件|*.*"
        '
        'TableImportForm
        '
        Me.AcceptButton = Me.Button3
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(440, 390)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lstTables)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TableImportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "导入数据库"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
