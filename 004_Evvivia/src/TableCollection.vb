''' <summary>
''' 表格集合
''' </summary>
''' <remarks></remarks>
Partial Public Class TableCollection
    Implements IEnumerable(Of Table)

    ''' <summary>
    ''' Tables are stored by string key, so each key maps to at most one table.
    ''' </summary>
    Private Codes As Dictionary(Of String, Table)

    Public Function GetEnumerator() As IEnumerator(Of Table) Implements IEnumerable(Of Table).GetEnumerator
        Return Codes.Values.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
