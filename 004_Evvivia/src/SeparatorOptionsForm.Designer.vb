Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SeparatorOptionsForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents txtSeparator As System.Windows.Forms.TextBox
    Friend WithEvents Custom As System.Windows.Forms.RadioButton
    Friend WithEvents Comma As System.Windows.Forms.RadioButton
    Friend WithEvents Tab As System.Windows.Forms.RadioButton
    Friend WithEvents Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents dlg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FirstRowIsFixed As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Button3 = New System.Windows.Forms.Button
        Me.Tab = New System.Windows.Forms.RadioButton
        Me.Comma = New System.Windows.Forms.RadioButton
        Me.Custom = New System.Windows.Forms.RadioButton
        Me.txtSeparator = New System.Windows.Forms.TextBox
        Me.FirstRowIsFixed = New System.Windows.Forms.CheckBox
        Me.Grid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.dlg = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 10)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 25)
        Me.Button3.TabIndex = 0
        Me.Button3.Text = "选择文件(&B)..."
        '
        'Tab
        '
        Me.Tab.Location = New System.Drawing.Point(12, 45)
        Me.Tab.Name = "Tab"
        Me.Tab.Size = New System.Drawing.Size(70, 20)
        Me.Tab.TabIndex = 1
        Me.Tab.Text = "制表符"
        Me.Tab.Checked = True
        '
        'Comma
        '
        Me.Comma.Location = New System.Drawing.Point(88, 45)
        Me.Comma.Name = "Comma"
        Me.Comma.Size = New System.Drawing.Size(60, 20)
        Me.Comma.TabIndex = 2
        Me.Comma.Text = "逗号"
        '
        'Custom
        '
        Me.Custom.Location = New System.Drawing.Point(154, 45)
        Me.Custom.Name = "Custom"
        Me.Custom.Size = New System.Drawing.Size(60, 20)
        Me.Custom.TabIndex = 3
        Me.Custom.Text = "其他:"
        '
        'txtSeparator
        '
        Me.txtSeparator.Location = New System.Drawing.Point(216, 44)
        Me.txtSeparator.Name = "txtSeparator"
        Me.txtSeparator.Size = New System.Drawing.Size(40, 21)
        Me.txtSeparator.TabIndex = 4
        '
        'FirstRowIsFixed
        '
        Me.FirstRowIsFixed.Location = New System.Drawing.Point(276, 45)
        Me.FirstRowIsFixed.Name = "FirstRowIsFixed"
        Me.FirstRowIsFixed.Size = New System.Drawing.Size(190, 20)
        Me.FirstRowIsFixed.TabIndex = 5
        Me.FirstRowIsFixed.Text = "第一行为列名(&H)"
        Me.FirstRowIsFixed.Checked = True
        '
        'Grid
        '
        Me.Grid.Location = New System.Drawing.Point(12, 75)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(456, 290)
        Me.Grid.TabIndex = 6
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(312, 380)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 25)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "下一步(&N)"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(393, 380)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 25)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = "取消"
        '
        'dlg
        '
        Me.dlg.Filter = "Excel 文件|*.xls;*.xlsx|文本文件|*.txt;*.csv|所有文件|*.*"
        '
        'SeparatorOptionsForm
        '
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(480, 420)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Tab)
        Me.Controls.Add(Me.Comma)
        Me.Controls.Add(Me.Custom)
        Me.Controls.Add(Me.txtSeparator)
        Me.Controls.Add(Me.FirstRowIsFixed)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SeparatorOptionsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "导入 Excel 或文本文件"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
