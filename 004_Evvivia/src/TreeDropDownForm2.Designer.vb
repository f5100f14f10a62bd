Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TreeDropDownForm2
    Inherits C1.Win.C1Input.DropDownForm

    Private components As System.ComponentModel.IContainer
    Friend WithEvents tre As System.Windows.Forms.TreeView

End Class
