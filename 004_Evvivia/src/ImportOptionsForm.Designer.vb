Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportOptionsForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtSeparator As System.Windows.Forms.TextBox
    Friend WithEvents Custom As System.Windows.Forms.RadioButton
    Friend WithEvents Comma As System.Windows.Forms.RadioButton
    Friend WithEvents Tab As System.Windows.Forms.RadioButton
    Friend WithEvents dlg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents IgnorePrimaryKey As System.Windows.Forms.RadioButton
    Friend WithEvents SkipExistRow As System.Windows.Forms.RadioButton
    Friend WithEvents UpdateExistRow As System.Windows.Forms.RadioButton
End Class
