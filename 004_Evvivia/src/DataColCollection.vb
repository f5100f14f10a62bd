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

End Class
