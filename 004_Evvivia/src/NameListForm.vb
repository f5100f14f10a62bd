Option Compare Text
''' <summary>
''' The list box and the rename, delete, ok and cancel buttons are declared in the designer partial
''' class.
''' </summary>
Friend Class NameListForm
    Private dtGroup As System.Data.DataTable
    Private dv As System.Data.DataView
    Private cm As CurrencyManager
    Private dt As Table
End Class
