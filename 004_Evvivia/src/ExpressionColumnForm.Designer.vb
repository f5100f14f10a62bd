<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExpressionColumnForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtExpression As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbDataType As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Length As System.Windows.Forms.NumericUpDown
    Friend WithEvents ExpressionEditor As System.Windows.Forms.Button
    Friend WithEvents Description As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCaption As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Text = "列名:", .Location = New System.Drawing.Point(20, 22), .AutoSize = True}
        Me.txtName = New System.Windows.Forms.TextBox With {.Name = "txtName", .Location = New System.Drawing.Point(80, 18), .Width = 260, .TabIndex = 0}
        Me.Label5 = New System.Windows.Forms.Label With {.Text = "标题:", .Location = New System.Drawing.Point(20, 56), .AutoSize = True}
        Me.txtCaption = New System.Windows.Forms.TextBox With {.Name = "txtCaption", .Location = New System.Drawing.Point(80, 52), .Width = 260, .TabIndex = 1}
        Me.Label2 = New System.Windows.Forms.Label With {.Text = "表达式:", .Location = New System.Drawing.Point(20, 90), .AutoSize = True}
        Me.txtExpression = New System.Windows.Forms.TextBox With {.Name = "txtExpression", .Location = New System.Drawing.Point(80, 86), .Size = New System.Drawing.Size(225, 60), .Multiline = True, .TabIndex = 2}
        Me.ExpressionEditor = New System.Windows.Forms.Button With {.Name = "ExpressionEditor", .Text = "...", .Location = New System.Drawing.Point(310, 86), .Size = New System.Drawing.Size(30, 23), .TabIndex = 3}
        Me.Label3 = New System.Windows.Forms.Label With {.Text = "类型:", .Location = New System.Drawing.Point(20, 162), .AutoSize = True}
        Me.cmbDataType = New System.Windows.Forms.ComboBox With {.Name = "cmbDataType", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(80, 158), .Width = 260, .TabIndex = 4}
        Me.Label4 = New System.Windows.Forms.Label With {.Text = "长度:", .Location = New System.Drawing.Point(20, 196), .AutoSize = True}
        Me.Length = New System.Windows.Forms.NumericUpDown With {.Name = "Length", .Location = New System.Drawing.Point(80, 192), .Width = 80, .Minimum = 1, .Maximum = 255, .Value = 16, .TabIndex = 5}
        Me.Label6 = New System.Windows.Forms.Label With {.Text = "说明:", .Location = New System.Drawing.Point(20, 228), .AutoSize = True}
        Me.Description = New System.Windows.Forms.Label With {.Name = "Description", .Location = New System.Drawing.Point(80, 228), .Size = New System.Drawing.Size(260, 36)}
        Me.btnOK = New System.Windows.Forms.Button With {.Name = "btnOK", .Text = "确定", .Location = New System.Drawing.Point(180, 272), .TabIndex = 6}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(265, 272), .TabIndex = 7, .DialogResult = DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.txtName, Me.Label5, Me.txtCaption, Me.Label2, Me.txtExpression, Me.ExpressionEditor, Me.Label3, Me.cmbDataType, Me.Label4, Me.Length, Me.Label6, Me.Description, Me.btnOK, Me.btnCancel})
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(360, 310)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "ExpressionColumnForm"
        Me.Text = "表达式列"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
