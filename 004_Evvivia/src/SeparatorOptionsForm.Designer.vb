Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SeparatorOptionsForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents txtSeparator As System.Windows.Forms.TextBox
    Friend WithEvents Custom As System.Windows.Forms.RadioButton
    Friend WithEvents Comma As System.Windows.Forms.RadioButton
    Friend WithEvents Tab As System.Windows.Forms.RadioButton
    Friend WithEvents Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents dlg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FirstRowIsFixed As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
