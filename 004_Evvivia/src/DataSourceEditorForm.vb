' Holds a DataTable, a DataView and a CurrencyManager whose events the class can handle.
Imports System.Data.Odbc
Friend Class DataSourceEditorForm


    Private _dataView As System.Data.DataView
    Private WithEvents dm As CurrencyManager

    Private _dataTable As DataTable
End Class
