<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ExportOptionsForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkVisibleOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveMergedRanges As System.Windows.Forms.CheckBox
    Friend WithEvents chkAsDisplayed As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents chkIncludeRowNumber As System.Windows.Forms.CheckBox

End Class
