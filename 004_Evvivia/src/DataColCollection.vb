Option Compare Text

Imports System.Collections.Generic
Imports System.Data
''' <summary>
''' 列对象集合
''' </summary>
''' <remarks></remarks>
Partial Public Class DataColCollection
    Implements IEnumerable(Of DataCol)

#Region "SetProperty，RecordsetChanged"

    Private _dataTable As System.Data.DataTable

    ''' <summary>
    ''' Keyed by column name. Option Compare Text does not make these dictionary keys
    ''' case-insensitive.
    ''' </summary>
    Private _cols As Dictionary(Of String, DataCol)

#End Region

    Friend Sub New(ByVal dataTable As System.Data.DataTable)
        _dataTable = dataTable
        _cols = New Dictionary(Of String, DataCol)
        For Each c As System.Data.DataColumn In dataTable.Columns
            _cols.Add(c.ColumnName, New DataCol(c))
        Next
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of DataCol) Implements IEnumerable(Of DataCol).GetEnumerator
        Return _cols.Values.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
