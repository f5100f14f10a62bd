Option Compare Text
Partial Public Class ConnectionCollection
    Implements IEnumerable(Of Connection)

    ''' <summary>
    ''' Connections are kept in the order they were added; because Add is Friend, only this assembly
    ''' can fill the list.
    ''' </summary>
    Private _connections As New List(Of Connection)

    Friend Sub Add(ByVal connection As Connection)
        _connections.Add(connection)
    End Sub

    ''' <summary>
    ''' Each call passes the list itself to a new ConnectionEnumerater, and the non-generic
    ''' GetEnumerator1 routes here too.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator(Of Connection) Implements IEnumerable(Of Connection).GetEnumerator
        Return New ConnectionEnumerater(_connections)
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
