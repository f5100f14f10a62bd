Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridOptionsForm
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

  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents chkSort As System.Windows.Forms.CheckBox
  Friend WithEvents ChkColPosition As System.Windows.Forms.CheckBox
  Friend WithEvents chkFilter As System.Windows.Forms.CheckBox
  Friend WithEvents ChkPrintInfo As System.Windows.Forms.CheckBox
  Friend WithEvents ChkColVisible As System.Windows.Forms.CheckBox
  Friend WithEvents chkColWidth As System.Windows.Forms.CheckBox
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
  Friend WithEvents chkMerge As System.Windows.Forms.CheckBox
  Friend WithEvents chkSubtotal As System.Windows.Forms.CheckBox
  Friend WithEvents chkRowHeight As System.Windows.Forms.CheckBox

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "视图名称:", .Location = New System.Drawing.Point(15, 18), .AutoSize = True, .TabIndex = 0}
    Me.ComboBox1 = New System.Windows.Forms.ComboBox With {.Name = "ComboBox1", .Location = New System.Drawing.Point(90, 14), .Width = 200, .TabIndex = 1}
    Me.GroupBox1 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox1", .Text = "保存的设置", .Location = New System.Drawing.Point(15, 48), .Size = New System.Drawing.Size(275, 130), .TabIndex = 2}
    Me.chkSort = New System.Windows.Forms.CheckBox With {.Name = "chkSort", .Text = "排序", .Checked = True, .Location = New System.Drawing.Point(15, 22), .AutoSize = True, .TabIndex = 0}
    Me.chkFilter = New System.Windows.Forms.CheckBox With {.Name = "chkFilter", .Text = "筛选", .Checked = True, .Location = New System.Drawing.Point(100, 22), .AutoSize = True, .TabIndex = 1}
    Me.ChkColPosition = New System.Windows.Forms.CheckBox With {.Name = "ChkColPosition", .Text = "列位置", .Checked = True, .Location = New System.Drawing.Point(185, 22), .AutoSize = True, .TabIndex = 2}
    Me.chkColWidth = New System.Windows.Forms.CheckBox With {.Name = "chkColWidth", .Text = "列宽", .Checked = True, .Location = New System.Drawing.Point(15, 50), .AutoSize = True, .TabIndex = 3}
    Me.ChkColVisible = New System.Windows.Forms.CheckBox With {.Name = "ChkColVisible", .Text = "隐藏列", .Checked = True, .Location = New System.Drawing.Point(100, 50), .AutoSize = True, .TabIndex = 4}
    Me.chkRowHeight = New System.Windows.Forms.CheckBox With {.Name = "chkRowHeight", .Text = "行高", .Checked = True, .Location = New System.Drawing.Point(185, 50), .AutoSize = True, .TabIndex = 5}
    Me.chkMerge = New System.Windows.Forms.CheckBox With {.Name = "chkMerge", .Text = "合并", .Checked = True, .Location = New System.Drawing.Point(15, 78), .AutoSize = True, .TabIndex = 6}
    Me.chkSubtotal = New System.Windows.Forms.CheckBox With {.Name = "chkSubtotal", .Text = "分类汇总", .Checked = True, .Location = New System.Drawing.Point(100, 78), .AutoSize = True, .TabIndex = 7}
    Me.ChkPrintInfo = New System.Windows.Forms.CheckBox With {.Name = "ChkPrintInfo", .Text = "打印设置", .Checked = True, .Location = New System.Drawing.Point(185, 78), .AutoSize = True, .TabIndex = 8}
    Me.GroupBox1.Controls.AddRange({Me.chkSort, Me.chkFilter, Me.ChkColPosition, Me.chkColWidth, Me.ChkColVisible, Me.chkRowHeight, Me.chkMerge, Me.chkSubtotal, Me.ChkPrintInfo})
    Me.btnOK = New System.Windows.Forms.Button With {.Name = "btnOK", .Text = "确定", .Location = New System.Drawing.Point(135, 190), .Size = New System.Drawing.Size(75, 25), .TabIndex = 3}
    Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(215, 190), .Size = New System.Drawing.Size(75, 25), .DialogResult = DialogResult.Cancel, .TabIndex = 4}
    Me.SuspendLayout()
    Me.Controls.AddRange({Me.Label1, Me.ComboBox1, Me.GroupBox1, Me.btnOK, Me.btnCancel})
    Me.AcceptButton = Me.btnOK
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(305, 228)
    Me.FormBorderStyle = FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.StartPosition = FormStartPosition.CenterParent
    Me.Name = "GridOptionsForm"
    Me.Text = "保存视图"
    Me.ResumeLayout(False)
    Me.PerformLayout()
  End Sub
End Class
