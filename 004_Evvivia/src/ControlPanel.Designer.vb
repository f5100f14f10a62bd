<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ControlPanel
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer

    Friend WithEvents FocusLabel As System.Windows.Forms.TextBox

End Class
