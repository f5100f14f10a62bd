<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportColumnsForm2
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents OnlySelected As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstColumns As System.Windows.Forms.CheckedListBox
    Friend WithEvents dlg As System.Windows.Forms.SaveFileDialog

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstColumns = New System.Windows.Forms.CheckedListBox
        Me.OnlySelected = New System.Windows.Forms.CheckBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.dlg = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "选择导出列(&C):"
        '
        'lstColumns
        '
        Me.lstColumns.Location = New System.Drawing.Point(12, 30)
        Me.lstColumns.Name = "lstColumns"
        Me.lstColumns.Size = New System.Drawing.Size(276, 260)
        Me.lstColumns.TabIndex = 1
        Me.lstColumns.CheckOnClick = True
        '
        'OnlySelected
        '
        Me.OnlySelected.Location = New System.Drawing.Point(12, 298)
        Me.OnlySelected.Name = "OnlySelected"
        Me.OnlySelected.Size = New System.Drawing.Size(240, 20)
        Me.OnlySelected.TabIndex = 2
        Me.OnlySelected.Text = "只导出选定的行(&S)"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(132, 325)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 25)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "导出(&E)"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(213, 325)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 25)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "取消"
        '
        'dlg
        '
        Me.dlg.Filter = "Excel 文件|*.xlsx;*.xls"
        Me.dlg.DefaultExt = "xlsx"
        '
        'ExportColumnsForm2
        '
        Me.AcceptButton = Me.Button2
        Me.CancelButton = Me.Button3
        Me.ClientSize = New System.Drawing.Size(300, 360)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstColumns)
        Me.Controls.Add(Me.OnlySelected)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExportColumnsForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "导出到 Excel"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
