Option Compare Text
''' <summary>
''' The option check boxes, combo box and buttons are declared in the designer partial class.
''' </summary>
Friend Class GridOptionsForm
  Private dt As Table
End Class
