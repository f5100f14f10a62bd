<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExpressionBuilderForm2
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtExpression As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents ColumnList As System.Windows.Forms.ListBox
    Friend WithEvents FunctionList As System.Windows.Forms.ListBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Text = "表达式:", .Location = New System.Drawing.Point(20, 14), .AutoSize = True}
        Me.txtExpression = New System.Windows.Forms.TextBox With {.Name = "txtExpression", .Location = New System.Drawing.Point(20, 34), .Size = New System.Drawing.Size(546, 60), .Multiline = True, .TabIndex = 0}
        Me.ColumnList = New System.Windows.Forms.ListBox With {.Name = "ColumnList", .Location = New System.Drawing.Point(20, 100), .Size = New System.Drawing.Size(270, 84), .TabIndex = 1}
        Me.FunctionList = New System.Windows.Forms.ListBox With {.Name = "FunctionList", .Location = New System.Drawing.Point(296, 100), .Size = New System.Drawing.Size(270, 84), .TabIndex = 2}
        Me.Button3 = New System.Windows.Forms.Button With {.Name = "Button3", .Text = "+", .Location = New System.Drawing.Point(20, 190), .Size = New System.Drawing.Size(46, 25)}
        Me.Button4 = New System.Windows.Forms.Button With {.Name = "Button4", .Text = "-", .Location = New System.Drawing.Point(70, 190), .Size = New System.Drawing.Size(46, 25)}
        Me.Button5 = New System.Windows.Forms.Button With {.Name = "Button5", .Text = "*", .Location = New System.Drawing.Point(120, 190), .Size = New System.Drawing.Size(46, 25)}
        Me.Button6 = New System.Windows.Forms.Button With {.Name = "Button6", .Text = "/", .Location = New System.Drawing.Point(170, 190), .Size = New System.Drawing.Size(46, 25)}
        Me.Button7 = New System.Windows.Forms.Button With {.Name = "Button7", .Text = "%", .Location = New System.Drawing.Point(220, 190), .Size = New System.Drawing.Size(46, 25)}
        Me.Button8 = New System.Windows.Forms.Button With {.Name = "Button8", .Text = "=", .Location = New System.Drawing.Point(270, 190), .Size = New System.Drawing.Size(46, 25)}
        Me.Button9 = New System.Windows.Forms.Button With {.Name = "Button9", .Text = "<>", .Location = New System.Drawing.Point(320, 190), .Size = New System.Drawing.Size(46, 25)}
        Me.Button10 = New System.Windows.Forms.Button With {.Name = "Button10", .Text = "<", .Location = New System.Drawing.Point(370, 190), .Size = New System.Drawing.Size(46, 25)}
        Me.Button11 = New System.Windows.Forms.Button With {.Name = "Button11", .Text = ">", .Location = New System.Drawing.Point(420, 190), .Size = New System.Drawing.Size(46, 25)}
        Me.Button12 = New System.Windows.Forms.Button With {.Name = "Button12", .Text = "<=", .Location = New System.Drawing.Point(470, 190), .Size = New System.Drawing.Size(46, 25)}
        Me.Button13 = New System.Windows.Forms.Button With {.Name = "Button13", .Text = ">=", .Location = New System.Drawing.Point(520, 190), .Size = New System.Drawing.Size(46, 25)}
        Me.Button14 = New System.Windows.Forms.Button With {.Name = "Button14", .Text = "AND", .Location = New System.Drawing.Point(20, 220), .Size = New System.Drawing.Size(46, 25)}
        Me.Button15 = New System.Windows.Forms.Button With {.Name = "Button15", .Text = "OR", .Location = New System.Drawing.Point(70, 220), .Size = New System.Drawing.Size(46, 25)}
        Me.Button16 = New System.Windows.Forms.Button With {.Name = "Button16", .Text = "NOT", .Location = New System.Drawing.Point(120, 220), .Size = New System.Drawing.Size(46, 25)}
        Me.Button17 = New System.Windows.Forms.Button With {.Name = "Button17", .Text = "(", .Location = New System.Drawing.Point(170, 220), .Size = New System.Drawing.Size(46, 25)}
        Me.Button18 = New System.Windows.Forms.Button With {.Name = "Button18", .Text = ")", .Location = New System.Drawing.Point(220, 220), .Size = New System.Drawing.Size(46, 25)}
        Me.Button19 = New System.Windows.Forms.Button With {.Name = "Button19", .Text = "LIKE", .Location = New System.Drawing.Point(270, 220), .Size = New System.Drawing.Size(46, 25)}
        Me.Button20 = New System.Windows.Forms.Button With {.Name = "Button20", .Text = "IN", .Location = New System.Drawing.Point(320, 220), .Size = New System.Drawing.Size(46, 25)}
        Me.Button21 = New System.Windows.Forms.Button With {.Name = "Button21", .Text = "NULL", .Location = New System.Drawing.Point(370, 220), .Size = New System.Drawing.Size(46, 25)}
        Me.Button22 = New System.Windows.Forms.Button With {.Name = "Button22", .Text = "''", .Location = New System.Drawing.Point(420, 220), .Size = New System.Drawing.Size(46, 25)}
        Me.Button23 = New System.Windows.Forms.Button With {.Name = "Button23", .Text = "##", .Location = New System.Drawing.Point(470, 220), .Size = New System.Drawing.Size(46, 25)}
        Me.Button24 = New System.Windows.Forms.Button With {.Name = "Button24", .Text = "[]", .Location = New System.Drawing.Point(520, 220), .Size = New System.Drawing.Size(46, 25)}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "确定", .Location = New System.Drawing.Point(410, 256), .TabIndex = 3}
        Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "取消", .Location = New System.Drawing.Point(491, 256), .TabIndex = 4, .DialogResult = DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.txtExpression, Me.ColumnList, Me.FunctionList, Me.Button3, Me.Button4, Me.Button5, Me.Button6, Me.Button7, Me.Button8, Me.Button9, Me.Button10, Me.Button11, Me.Button12, Me.Button13, Me.Button14, Me.Button15, Me.Button16, Me.Button17, Me.Button18, Me.Button19, Me.Button20, Me.Button21, Me.Button22, Me.Button23, Me.Button24, Me.Button1, Me.Button2})
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(586, 292)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "ExpressionBuilderForm2"
        Me.Text = "表达式生成器"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
