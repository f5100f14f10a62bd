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

    ''' <summary>
    ''' An empty collection; names are looked up ignoring case.
    ''' </summary>
    Friend Sub New()
        Codes = New Dictionary(Of String, Table)(StringComparer.OrdinalIgnoreCase)
    End Sub

    Friend Sub Add(ByVal table As Table)
        Codes.Add(table._name, table)
    End Sub

    Friend Sub Remove(ByVal name As String)
        Codes.Remove(name)
    End Sub

    ''' <summary>
    ''' The table of that name; Nothing when there is none.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As Table
        Get
            Dim t As Table = Nothing
            Codes.TryGetValue(name, t)
            Return t
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return Codes.Count
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of Table) Implements IEnumerable(Of Table).GetEnumerator
        Return Codes.Values.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
