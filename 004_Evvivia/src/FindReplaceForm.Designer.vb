<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FindReplaceForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ContentFind As System.Windows.Forms.ComboBox
    Friend WithEvents FindNext As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ColList As System.Windows.Forms.ComboBox
    Friend WithEvents CaseSensitive As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MatchMode As System.Windows.Forms.ComboBox
    Friend WithEvents cmdReplace As System.Windows.Forms.Button
    Friend WithEvents ContentReplace As System.Windows.Forms.ComboBox
    Friend WithEvents ReplaceMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdReplaceAll As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "查找内容:", .Location = New System.Drawing.Point(12, 16), .Size = New System.Drawing.Size(75, 18)}
        Me.ContentFind = New System.Windows.Forms.ComboBox With {.Name = "ContentFind", .Location = New System.Drawing.Point(90, 12), .Size = New System.Drawing.Size(220, 21), .TabIndex = 0}
        Me.Label4 = New System.Windows.Forms.Label With {.Name = "Label4", .Text = "替换为:", .Location = New System.Drawing.Point(12, 46), .Size = New System.Drawing.Size(75, 18)}
        Me.ContentReplace = New System.Windows.Forms.ComboBox With {.Name = "ContentReplace", .Location = New System.Drawing.Point(90, 42), .Size = New System.Drawing.Size(220, 21), .TabIndex = 1}
        Me.Label2 = New System.Windows.Forms.Label With {.Name = "Label2", .Text = "查找范围:", .Location = New System.Drawing.Point(12, 76), .Size = New System.Drawing.Size(75, 18)}
        Me.ColList = New System.Windows.Forms.ComboBox With {.Name = "ColList", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(90, 72), .Size = New System.Drawing.Size(220, 21), .TabIndex = 2}
        Me.Label3 = New System.Windows.Forms.Label With {.Name = "Label3", .Text = "匹配方式:", .Location = New System.Drawing.Point(12, 106), .Size = New System.Drawing.Size(75, 18)}
        Me.MatchMode = New System.Windows.Forms.ComboBox With {.Name = "MatchMode", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(90, 102), .Size = New System.Drawing.Size(220, 21), .TabIndex = 3}
        Me.MatchMode.Items.AddRange({"包含", "等于", "开头是"})
        Me.Label5 = New System.Windows.Forms.Label With {.Name = "Label5", .Text = "替换方式:", .Location = New System.Drawing.Point(12, 136), .Size = New System.Drawing.Size(75, 18)}
        Me.ReplaceMode = New System.Windows.Forms.ComboBox With {.Name = "ReplaceMode", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(90, 132), .Size = New System.Drawing.Size(220, 21), .TabIndex = 4}
        Me.ReplaceMode.Items.AddRange({"替换查找内容", "替换整个单元格"})
        Me.CaseSensitive = New System.Windows.Forms.CheckBox With {.Name = "CaseSensitive", .Text = "区分大小写", .Location = New System.Drawing.Point(90, 162), .Size = New System.Drawing.Size(150, 22), .TabIndex = 5}
        Me.FindNext = New System.Windows.Forms.Button With {.Name = "FindNext", .Text = "查找下一个", .Location = New System.Drawing.Point(322, 11), .Size = New System.Drawing.Size(90, 25), .TabIndex = 6}
        Me.cmdReplace = New System.Windows.Forms.Button With {.Name = "cmdReplace", .Text = "替换", .Location = New System.Drawing.Point(322, 41), .Size = New System.Drawing.Size(90, 25), .TabIndex = 7}
        Me.cmdReplaceAll = New System.Windows.Forms.Button With {.Name = "cmdReplaceAll", .Text = "全部替换", .Location = New System.Drawing.Point(322, 71), .Size = New System.Drawing.Size(90, 25), .TabIndex = 8}
        Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "关闭", .Location = New System.Drawing.Point(322, 101), .Size = New System.Drawing.Size(90, 25), .TabIndex = 9, .DialogResult = System.Windows.Forms.DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.ContentFind, Me.Label4, Me.ContentReplace, Me.Label2, Me.ColList, Me.Label3, Me.MatchMode, Me.Label5, Me.ReplaceMode, Me.CaseSensitive, Me.FindNext, Me.cmdReplace, Me.cmdReplaceAll, Me.Button2})
        Me.AcceptButton = Me.FindNext
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(424, 196)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "FindReplaceForm"
        Me.Text = "查找和替换"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
