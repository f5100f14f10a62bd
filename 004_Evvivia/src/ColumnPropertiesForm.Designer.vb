<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColumnPropertiesForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmbDataType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblLenght As System.Windows.Forms.Label
    Friend WithEvents Length As System.Windows.Forms.NumericUpDown
    Friend WithEvents Description As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCaption As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label With {.Text = "列名:", .Location = New System.Drawing.Point(20, 22), .AutoSize = True}
        Me.txtName = New System.Windows.Forms.TextBox With {.Name = "txtName", .Location = New System.Drawing.Point(80, 18), .Width = 220, .TabIndex = 0}
        Me.Label3 = New System.Windows.Forms.Label With {.Text = "标题:", .Location = New System.Drawing.Point(20, 56), .AutoSize = True}
        Me.txtCaption = New System.Windows.Forms.TextBox With {.Name = "txtCaption", .Location = New System.Drawing.Point(80, 52), .Width = 220, .TabIndex = 1}
        Me.Label2 = New System.Windows.Forms.Label With {.Text = "类型:", .Location = New System.Drawing.Point(20, 90), .AutoSize = True}
        Me.cmbDataType = New System.Windows.Forms.ComboBox With {.Name = "cmbDataType", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(80, 86), .Width = 220, .TabIndex = 2}
        Me.lblLenght = New System.Windows.Forms.Label With {.Text = "长度:", .Location = New System.Drawing.Point(20, 124), .AutoSize = True}
        Me.Length = New System.Windows.Forms.NumericUpDown With {.Name = "Length", .Location = New System.Drawing.Point(80, 120), .Width = 80, .Minimum = 1, .Maximum = 255, .Value = 16, .TabIndex = 3}
        Me.Label5 = New System.Windows.Forms.Label With {.Text = "说明:", .Location = New System.Drawing.Point(20, 158), .AutoSize = True}
        Me.Description = New System.Windows.Forms.Label With {.Name = "Description", .Location = New System.Drawing.Point(80, 158), .Size = New System.Drawing.Size(220, 36)}
        Me.Label6 = New System.Windows.Forms.Label With {.Text = "更改类型时，不能转换的数据将丢失。", .Location = New System.Drawing.Point(20, 200), .AutoSize = True}
        Me.btnOK = New System.Windows.Forms.Button With {.Name = "btnOK", .Text = "确定", .Location = New System.Drawing.Point(140, 230), .TabIndex = 4}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(225, 230), .TabIndex = 5, .DialogResult = DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label1, Me.txtName, Me.Label3, Me.txtCaption, Me.Label2, Me.cmbDataType, Me.lblLenght, Me.Length, Me.Label5, Me.Description, Me.Label6, Me.btnOK, Me.btnCancel})
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(320, 270)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "ColumnPropertiesForm"
        Me.Text = "列属性"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
