' Declares a data view, an event-raising currency manager and a source table.
Option Compare Text

Public Class ItemListForm2

    Private groupView As DataView
    Private WithEvents dm As CurrencyManager
    Private originalTable As DataTable

End Class
