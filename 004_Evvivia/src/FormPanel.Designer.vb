<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPanel
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PrintPropExtender1 As PrintRowsExtender
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
