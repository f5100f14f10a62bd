Option Compare Text

Partial Friend Class ADOXColumnEnumerator
    Implements IEnumerator(Of ADOXColumn)

    ''' <summary>
    ''' The array is kept by reference and never copied, so later changes to its elements show
    ''' through the enumerator.
    ''' </summary>
    Private _rows As System.Data.DataRow()
    ''' <summary>
    ''' -1 places the cursor before the first row, so Current read before the first MoveNext indexes
    ''' -1 and throws.
    ''' </summary>
    Private _index As Integer = -1

    Public Sub New(ByVal rows As System.Data.DataRow())
        _rows = rows
    End Sub

    Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
        ' The index advances before the test: with 3 rows, calls return True at 0, 1 and 2, then
        ' False at 3, and an empty array gives False at once.
        _index += 1
        Return _index < _rows.Length
    End Function

    Public ReadOnly Property Current() As ADOXColumn Implements IEnumerator(Of ADOXColumn).Current
        Get
            ' Every read wraps the current row in a new ADOXColumn, so two reads of Current give
            ' two distinct objects over the same row.
            Return New ADOXColumn(_rows(_index))
        End Get
    End Property

    ''' <summary>
    ''' Non-generic callers get the same object as the typed Current.
    ''' </summary>
    Private ReadOnly Property Current1() As Object Implements IEnumerator.Current
        Get
            Return Me.Current
        End Get
    End Property

    Public Sub Reset() Implements IEnumerator.Reset
        _index = -1
    End Sub

    ''' <summary>
    ''' No resources are held, so there is nothing to release.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class

Partial Friend Class ADOXTableEnumerator
    Implements IEnumerator(Of ADOXDataTable)

    Private _rows As System.Data.DataRow()
    Private _index As Integer = -1

    Public Sub New(ByVal rows As System.Data.DataRow())
        _rows = rows
    End Sub

    Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
        _index += 1
        Return _index < _rows.Length
    End Function

    Public ReadOnly Property Current() As ADOXDataTable Implements IEnumerator(Of ADOXDataTable).Current
        Get
            ' Same pattern as the column enumerator, wrapping each row in a new ADOXDataTable on
            ' every read.
            Return New ADOXDataTable(_rows(_index))
        End Get
    End Property

    Private ReadOnly Property Current1() As Object Implements IEnumerator.Current
        Get
            Return Me.Current
        End Get
    End Property

    Public Sub Reset() Implements IEnumerator.Reset
        _index = -1
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class
