Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListDropDownForm
    Inherits C1.Win.C1Input.DropDownForm

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ListBox As System.Windows.Forms.ListBox

End Class
