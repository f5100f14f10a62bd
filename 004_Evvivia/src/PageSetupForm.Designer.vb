<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PageSetupForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbPaperSource As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbPaperSize As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBottomMargin As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTopMargin As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRightMargin As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLeftMargin As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoLandScape As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPaperHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPaperWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbPrinters As System.Windows.Forms.ComboBox

    Private Sub InitializeComponent()
        Dim at = Function(x As Integer, y As Integer) New System.Drawing.Point(x, y)
        Me.Label9 = New System.Windows.Forms.Label With {.Name = "Label9", .Text = "打印机：", .Location = at(12, 15), .AutoSize = True}
        Me.cmbPrinters = New System.Windows.Forms.ComboBox With {.Name = "cmbPrinters", .Location = at(90, 12), .Size = New System.Drawing.Size(250, 20), .DropDownStyle = ComboBoxStyle.DropDownList, .TabIndex = 0}
        Me.Label2 = New System.Windows.Forms.Label With {.Name = "Label2", .Text = "纸张大小：", .Location = at(10, 23), .AutoSize = True}
        Me.cmbPaperSize = New System.Windows.Forms.ComboBox With {.Name = "cmbPaperSize", .Location = at(88, 20), .Size = New System.Drawing.Size(230, 20), .DropDownStyle = ComboBoxStyle.DropDownList, .TabIndex = 0}
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "纸张来源：", .Location = at(10, 51), .AutoSize = True}
        Me.cmbPaperSource = New System.Windows.Forms.ComboBox With {.Name = "cmbPaperSource", .Location = at(88, 48), .Size = New System.Drawing.Size(230, 20), .DropDownStyle = ComboBoxStyle.DropDownList, .TabIndex = 1}
        Me.GroupBox8 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox8", .Text = "纸张", .Location = at(12, 42), .Size = New System.Drawing.Size(330, 80), .TabIndex = 1}
        Me.GroupBox8.Controls.AddRange({Me.Label2, Me.cmbPaperSize, Me.Label1, Me.cmbPaperSource})
        Me.Label3 = New System.Windows.Forms.Label With {.Name = "Label3", .Text = "宽(毫米)：", .Location = at(10, 23), .AutoSize = True}
        Me.txtPaperWidth = New System.Windows.Forms.TextBox With {.Name = "txtPaperWidth", .Location = at(88, 20), .Size = New System.Drawing.Size(60, 20), .TabIndex = 0}
        Me.Label4 = New System.Windows.Forms.Label With {.Name = "Label4", .Text = "高(毫米)：", .Location = at(168, 23), .AutoSize = True}
        Me.txtPaperHeight = New System.Windows.Forms.TextBox With {.Name = "txtPaperHeight", .Location = at(246, 20), .Size = New System.Drawing.Size(60, 20), .TabIndex = 1}
        Me.GroupBox1 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox1", .Text = "自定义纸张", .Location = at(12, 128), .Size = New System.Drawing.Size(330, 52), .TabIndex = 2}
        Me.GroupBox1.Controls.AddRange({Me.Label3, Me.txtPaperWidth, Me.Label4, Me.txtPaperHeight})
        Me.RadioButton1 = New System.Windows.Forms.RadioButton With {.Name = "RadioButton1", .Text = "纵向", .Location = at(12, 22), .AutoSize = True, .Checked = True, .TabIndex = 0}
        Me.rdoLandScape = New System.Windows.Forms.RadioButton With {.Name = "rdoLandScape", .Text = "横向", .Location = at(12, 48), .AutoSize = True, .TabIndex = 1}
        Me.GroupBox2 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox2", .Text = "方向", .Location = at(12, 186), .Size = New System.Drawing.Size(100, 80), .TabIndex = 3}
        Me.GroupBox2.Controls.AddRange({Me.RadioButton1, Me.rdoLandScape})
        Me.Label5 = New System.Windows.Forms.Label With {.Name = "Label5", .Text = "左：", .Location = at(10, 23), .AutoSize = True}
        Me.txtLeftMargin = New System.Windows.Forms.TextBox With {.Name = "txtLeftMargin", .Location = at(40, 20), .Size = New System.Drawing.Size(50, 20), .TabIndex = 0}
        Me.Label6 = New System.Windows.Forms.Label With {.Name = "Label6", .Text = "右：", .Location = at(110, 23), .AutoSize = True}
        Me.txtRightMargin = New System.Windows.Forms.TextBox With {.Name = "txtRightMargin", .Location = at(140, 20), .Size = New System.Drawing.Size(50, 20), .TabIndex = 1}
        Me.Label8 = New System.Windows.Forms.Label With {.Name = "Label8", .Text = "上：", .Location = at(10, 51), .AutoSize = True}
        Me.txtTopMargin = New System.Windows.Forms.TextBox With {.Name = "txtTopMargin", .Location = at(40, 48), .Size = New System.Drawing.Size(50, 20), .TabIndex = 2}
        Me.Label7 = New System.Windows.Forms.Label With {.Name = "Label7", .Text = "下：", .Location = at(110, 51), .AutoSize = True}
        Me.txtBottomMargin = New System.Windows.Forms.TextBox With {.Name = "txtBottomMargin", .Location = at(140, 48), .Size = New System.Drawing.Size(50, 20), .TabIndex = 3}
        Me.GroupBox3 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox3", .Text = "页边距(毫米)", .Location = at(122, 186), .Size = New System.Drawing.Size(220, 80), .TabIndex = 4}
        Me.GroupBox3.Controls.AddRange({Me.Label5, Me.txtLeftMargin, Me.Label6, Me.txtRightMargin, Me.Label8, Me.txtTopMargin, Me.Label7, Me.txtBottomMargin})
        Me.btnOK = New System.Windows.Forms.Button With {.Name = "btnOK", .Text = "确定", .Location = at(186, 278), .TabIndex = 5}
        Me.Button2 = New System.Windows.Forms.Button With {.Name = "Button2", .Text = "取消", .Location = at(267, 278), .TabIndex = 6, .DialogResult = DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.Label9, Me.cmbPrinters, Me.GroupBox8, Me.GroupBox1, Me.GroupBox2, Me.GroupBox3, Me.btnOK, Me.Button2})
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(354, 313)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "PageSetupForm"
        Me.Text = "页面设置"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
