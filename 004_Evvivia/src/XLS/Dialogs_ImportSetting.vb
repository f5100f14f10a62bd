Namespace XLS
Partial Public Class RowEnumerater
    Implements System.Collections.Generic.IEnumerator(Of Row)
    ''' <summary>
    ''' Holds the collection passed to the constructor, not a copy, so MoveNext reads its Count
    ''' again on each call.
    ''' </summary>
    Private m_rows As C1.C1Excel.XLRowCollection
    Private m_current As Integer
    Private m_disposedValue As Boolean = False ' To detect redundant calls
    ''' <summary>
    ''' -1 is the before-first position the IEnumerator contract requires, so Current has no row
    ''' until MoveNext advances.
    ''' </summary>
    Public Sub Reset() Implements System.Collections.IEnumerator.Reset
        m_current = -1
    End Sub

    Friend Sub New(ByVal list As C1.C1Excel.XLRowCollection)
        m_rows = list
        Reset()
    End Sub

    ''' <summary>
    ''' With three rows, calls return True at indexes 0, 1 and 2, then False at 3; later calls keep
    ''' raising m_current.
    ''' </summary>
    Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        m_current += 1
        Return m_current < m_rows.Count
    End Function

    Public ReadOnly Property Current() As Row Implements System.Collections.Generic.IEnumerator(Of Row).Current
        Get
            ' Builds a new Row wrapper on each read, so two reads at the same position give
            ' separate objects over the same XLRow.
            Return New Row() With {.XLRow = m_rows(m_current)}
        End Get
    End Property

    ''' <summary>
    ''' Private, so this non-generic Current is reached only through the IEnumerator interface; it
    ''' forwards to the generic Current.
    ''' </summary>
    Private ReadOnly Property Current1() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return Me.Current
        End Get
    End Property

    ''' <summary>
    ''' Only records the flag; the row collection stays referenced.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        m_disposedValue = True
    End Sub
End Class

Partial Public Class SheetEnumerator
    Implements System.Collections.Generic.IEnumerator(Of Sheet)
    ''' <summary>
    ''' Follows the same live-collection pattern as RowEnumerater, over the sheet collection.
    ''' </summary>
    Private m_sheets As C1.C1Excel.XLSheetCollection
    Private m_current As Integer
    Private m_disposedValue As Boolean = False ' To detect redundant calls
    ''' <summary>
    ''' -1 is the same before-first position as in RowEnumerater.Reset.
    ''' </summary>
    Public Sub Reset() Implements System.Collections.IEnumerator.Reset
        m_current = -1
    End Sub

    Friend Sub New(ByVal list As C1.C1Excel.XLSheetCollection)
        m_sheets = list
        Reset()
    End Sub

    ''' <summary>
    ''' Same bounds as RowEnumerater.MoveNext, checked against the sheet count.
    ''' </summary>
    Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        m_current += 1
        Return m_current < m_sheets.Count
    End Function

    Public ReadOnly Property Current() As Sheet Implements System.Collections.Generic.IEnumerator(Of Sheet).Current
        Get
            ' Wraps the sheet through the Sheet constructor, a new wrapper on each read, where
            ' RowEnumerater sets XLRow by an initializer.
            Return New Sheet(m_sheets(m_current))
        End Get
    End Property

    Private ReadOnly Property Current1() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return Me.Current
        End Get
    End Property

    Public Sub Dispose() Implements System.IDisposable.Dispose
        m_disposedValue = True
    End Sub
End Class
End Namespace
