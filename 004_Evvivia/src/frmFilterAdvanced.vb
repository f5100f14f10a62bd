Partial Friend Class frmFilterAdvanced

    Private currentTable As Table
    ''' <summary>
    ''' A DataView filters and sorts without changing the underlying table's rows.
    ''' </summary>
    Private tableView As DataView
    Private bindingManager As CurrencyManager
    Private conditionTable As DataTable

End Class
