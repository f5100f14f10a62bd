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
End Class
