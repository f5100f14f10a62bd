<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportOptionsForm2
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Tab As System.Windows.Forms.RadioButton
    Friend WithEvents Comma As System.Windows.Forms.RadioButton
    Friend WithEvents lstColumns As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents dlg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OnlySelected As System.Windows.Forms.CheckBox
    Friend WithEvents IncludeFixed As System.Windows.Forms.CheckBox
    Friend WithEvents Custom As System.Windows.Forms.RadioButton
    Friend WithEvents txtSeparator As System.Windows.Forms.TextBox
End Class
