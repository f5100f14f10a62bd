<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColumnEditorForm
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer


    Friend WithEvents TypeList As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Description As System.Windows.Forms.Label

    Friend WithEvents lblLenght As System.Windows.Forms.Label
    Friend WithEvents Length As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCaption As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label With {.Text = "列名:", .Location = New System.Drawing.Point(20, 22), .AutoSize = True}
        Me.txtName = New System.Windows.Forms.TextBox With {.Name = "txtName", .Location = New System.Drawing.Point(80, 18), .Width = 220, .TabIndex = 0}
        Me.Label3 = New System.Windows.Forms.Label With {.Text = "标题:", .Location = New System.Drawing.Point(20, 56), .AutoSize = True}
        Me.txtCaption = New System.Windows.Forms.TextBox With {.Name = "txtCaption", .Location = New System.Drawing.Point(80, 52), .Width = 220, .TabIndex = 1}
        Me.Label1 = New System.Windows.Forms.Label With {.Text = "类型:", .Location = New System.Drawing.Point(20, 90), .AutoSize = True}
        Me.TypeList = New System.Windows.Forms.ComboBox With {.Name = "TypeList", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(80, 86), .Width = 220, .TabIndex = 2}
        Me.lblLenght = New System.Windows.Forms.Label With {.Text = "长度:", .Location = New System.Drawing.Point(20, 124), .AutoSize = True}
        Me.Length = New System.Windows.Forms.NumericUpDown With {.Name = "Length", .Location = New System.Drawing.Point(80, 120), .Width = 80, .Minimum = 1, .Maximum = 255, .Value = 16, .TabIndex = 3}
        Me.Label4 = New System.Windows.Forms.Label With {.Text = "说明:", .Location = New System.Drawing.Point(20, 158), .AutoSize = True}
        Me.Description = New System.Windows.Forms.Label With {.Name = "Description", .Location = New System.Drawing.Point(80, 158), .Size = New System.Drawing.Size(220, 36)}
        Me.Label5 = New System.Windows.Forms.Label With {.Text = "更改类型时，不能转换的数据将丢失。", .Location = New System.Drawing.Point(20, 200), .AutoSize = True}
        Me.Button1 = New System.Windows.Forms.Button With {.Name = "Button1", .Text = "确定", .Location = New System.Drawing.Point(140, 230), .TabIndex = 4}
        Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "取消", .Location = New System.Drawing.Point(225, 230), .TabIndex = 5}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label2, Me.txtName, Me.Label3, Me.txtCaption, Me.Label1, Me.TypeList, Me.lblLenght, Me.Length, Me.Label4, Me.Description, Me.Label5, Me.Button1, Me.Button2})
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(320, 270)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "ColumnEditorForm"
        Me.Text = "数据列"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
