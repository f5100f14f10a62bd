<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportOptionsForm2
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Tab As System.Windows.Forms.RadioButton
    Friend WithEvents Comma As System.Windows.Forms.RadioButton
    Friend WithEvents lstColumns As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents dlg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OnlySelected As System.Windows.Forms.CheckBox
    Friend WithEvents IncludeFixed As System.Windows.Forms.CheckBox
    Friend WithEvents Custom As System.Windows.Forms.RadioButton
    Friend WithEvents txtSeparator As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstColumns = New System.Windows.Forms.CheckedListBox
        Me.Tab = New System.Windows.Forms.RadioButton
        Me.Comma = New System.Windows.Forms.RadioButton
        Me.Custom = New System.Windows.Forms.RadioButton
        Me.txtSeparator = New System.Windows.Forms.TextBox
        Me.OnlySelected = New System.Windows.Forms.CheckBox
        Me.IncludeFixed = New System.Windows.Forms.CheckBox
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
        Me.lstColumns.Size = New System.Drawing.Size(276, 240)
        Me.lstColumns.TabIndex = 1
        Me.lstColumns.CheckOnClick = True
        '
        'Tab
        '
        Me.Tab.Location = New System.Drawing.Point(12, 278)
        Me.Tab.Name = "Tab"
        Me.Tab.Size = New System.Drawing.Size(70, 20)
        Me.Tab.TabIndex = 2
        Me.Tab.Text = "制表符"
        Me.Tab.Checked = True
        '
        'Comma
        '
        Me.Comma.Location = New System.Drawing.Point(88, 278)
        Me.Comma.Name = "Comma"
        Me.Comma.Size = New System.Drawing.Size(60, 20)
        Me.Comma.TabIndex = 3
        Me.Comma.Text = "逗号"
        '
        'Custom
        '
        Me.Custom.Location = New System.Drawing.Point(154, 278)
        Me.Custom.Name = "Custom"
        Me.Custom.Size = New System.Drawing.Size(60, 20)
        Me.Custom.TabIndex = 4
        Me.Custom.Text = "其他:"
        '
        'txtSeparator
        '
        Me.txtSeparator.Location = New System.Drawing.Point(216, 277)
        Me.txtSeparator.Name = "txtSeparator"
        Me.txtSeparator.Size = New System.Drawing.Size(40, 21)
        Me.txtSeparator.TabIndex = 5
        '
        'OnlySelected
        '
        Me.OnlySelected.Location = New System.Drawing.Point(12, 305)
        Me.OnlySelected.Name = "OnlySelected"
        Me.OnlySelected.Size = New System.Drawing.Size(240, 20)
        Me.OnlySelected.TabIndex = 6
        Me.OnlySelected.Text = "只导出选定的行(&S)"
        '
        'IncludeFixed
        '
        Me.IncludeFixed.Location = New System.Drawing.Point(12, 330)
        Me.IncludeFixed.Name = "IncludeFixed"
        Me.IncludeFixed.Size = New System.Drawing.Size(240, 20)
        Me.IncludeFixed.TabIndex = 7
        Me.IncludeFixed.Text = "包含列标题(&H)"
        Me.IncludeFixed.Checked = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(132, 370)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 25)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = "导出(&E)"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(213, 370)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 25)
        Me.Button3.TabIndex = 9
        Me.Button3.Text = "取消"
        '
        'dlg
        '
        Me.dlg.Filter = "文本文件|*.txt;*.csv|所有文件|*.*"
        Me.dlg.DefaultExt = "txt"
        '
        'ExportOptionsForm2
        '
        Me.AcceptButton = Me.Button2
        Me.CancelButton = Me.Button3
        Me.ClientSize = New System.Drawing.Size(300, 410)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstColumns)
        Me.Controls.Add(Me.Tab)
        Me.Controls.Add(Me.Comma)
        Me.Controls.Add(Me.Custom)
        Me.Controls.Add(Me.txtSeparator)
        Me.Controls.Add(Me.OnlySelected)
        Me.Controls.Add(Me.IncludeFixed)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExportOptionsForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "导出到文本文件"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
