<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class PixelPickerForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

End Class
