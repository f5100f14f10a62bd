' Wraps each column of a System.Data.DataTable in a DataCol, keyed by column name, all built once
' in the constructor. Lookups by name return Nothing for an unknown name instead of throwing.
' Enumeration yields the wrappers from the dictionary's values. ParentTable finds the project's
' table by the wrapped table's name, so it needs GlobalProperties.SystemReady, because DataTables
' is Nothing before that.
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

    Private _cols As Dictionary(Of String, DataCol)

#End Region

    Friend Sub New(ByVal dataTable As System.Data.DataTable)
        _dataTable = dataTable
        ' The dictionary uses the default string comparer, so lookups in Item are case-sensitive
        ' even under Option Compare Text.
        _cols = New Dictionary(Of String, DataCol)
        For Each c As System.Data.DataColumn In dataTable.Columns
            _cols.Add(c.ColumnName, New DataCol(c))
        Next
    End Sub

    ''' <summary>
    ''' The column of that name, or Nothing when the table has none.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As DataCol
        Get
            Dim col As DataCol = Nothing
            _cols.TryGetValue(name, col)
            Return col
        End Get
    End Property

    ''' <summary>
    ''' The project's data table these columns belong to.
    ''' </summary>
    Public ReadOnly Property ParentTable() As DataTable
        Get
            Return GlobalProperties.DataTables(_dataTable.TableName)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of DataCol) Implements IEnumerable(Of DataCol).GetEnumerator
        Return _cols.Values.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
