' Keeps DataTables keyed by name, matched without regard to case, and offers them by name, by
' position or through For Each; only code in the same assembly can add or remove entries.
Option Compare Text

Public Class DataTableCollection
    Implements IEnumerable(Of DataTable)

    Private _tables As Dictionary(Of String, DataTable)
    Private _allowEdit As Boolean

    ''' <summary>
    ''' An empty collection; names are looked up ignoring case (user code writes both Users and users).
    ''' </summary>
    Friend Sub New()
        _tables = New Dictionary(Of String, DataTable)(StringComparer.OrdinalIgnoreCase)
    End Sub

    Friend Sub Add(ByVal table As DataTable)
        ' The key is the name at the time of adding; a second table whose name differs only in
        ' case throws ArgumentException.
        _tables.Add(table.Name, table)
    End Sub

    Friend Sub Remove(ByVal name As String)
        _tables.Remove(name)
    End Sub

    Default Public ReadOnly Property Item(ByVal name As String) As DataTable
        Get
            Return _tables(name)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As DataTable
        Get
            ' ElementAt walks the values from the start on each call, and the position order is
            ' the dictionary's, which removals can disturb.
            Return _tables.Values.ElementAt(index)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return _tables.Count
        End Get
    End Property

    Public Property AllowEdit() As Boolean
        Get
            Return _allowEdit
        End Get
        Set(ByVal value As Boolean)
            _allowEdit = value
        End Set
    End Property

    Public Function GetEnumerator() As IEnumerator(Of DataTable) Implements IEnumerable(Of DataTable).GetEnumerator
        Return _tables.Values.GetEnumerator()
    End Function

    Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
