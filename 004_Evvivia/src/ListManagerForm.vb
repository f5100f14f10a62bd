''' <summary>
''' Dialog for managing named lists: rename and delete, via its buttons.
''' </summary>
Public Class ListManagerForm
    Dim listTable As DataTable
    Dim listView As DataView
    Dim listManager As CurrencyManager

    Dim currentTable As Table
    Dim propertyType As ExtendTablePropertyTypeEnum

End Class
