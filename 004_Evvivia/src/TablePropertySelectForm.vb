''' <summary>
''' Dialog for choosing a table property, with a single combo box.
''' </summary>
Public Class TablePropertySelectForm
    Dim currentTable As Table
    Dim propertyType As ExtendTablePropertyTypeEnum
    Dim propertyName As String

End Class
