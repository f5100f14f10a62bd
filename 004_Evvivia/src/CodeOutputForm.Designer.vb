<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class CodeOutputForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents MyCodeEditor21 As CodeHelpPanel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button

    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.MyCodeEditor21 = New CodeHelpPanel()
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.SplitContainer1.Location = New System.Drawing.Point(8, 8)
        Me.SplitContainer1.Size = New System.Drawing.Size(624, 400)
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.SplitterDistance = 200
        Me.SplitContainer1.TabIndex = 0
        Me.MyCodeEditor21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MyCodeEditor21.TabIndex = 0
        Me.txtOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOutput.Multiline = True
        Me.txtOutput.ReadOnly = True
        Me.txtOutput.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOutput.TabIndex = 1
        Me.SplitContainer1.Panel1.Controls.Add(Me.MyCodeEditor21)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtOutput)
        Me.Button1.Location = New System.Drawing.Point(8, 418)
        Me.Button1.Size = New System.Drawing.Size(84, 28)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "执行"
        Me.Button2.Location = New System.Drawing.Point(100, 418)
        Me.Button2.Size = New System.Drawing.Size(84, 28)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "清除代码"
        Me.Button3.Location = New System.Drawing.Point(192, 418)
        Me.Button3.Size = New System.Drawing.Size(84, 28)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "清除输出"
        Me.Button4.Location = New System.Drawing.Point(548, 418)
        Me.Button4.Size = New System.Drawing.Size(84, 28)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "关闭"
        Me.ClientSize = New System.Drawing.Size(640, 456)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button4)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "命令窗口"
        Me.ResumeLayout(False)
    End Sub
End Class
