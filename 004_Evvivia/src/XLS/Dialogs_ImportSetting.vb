Namespace XLS
Partial Public Class RowEnumerater
    Implements System.Collections.Generic.IEnumerator(Of Row)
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
End Class

Partial Public Class SheetEnumerator
    Implements System.Collections.Generic.IEnumerator(Of Sheet)
    Private m_sheets As C1.C1Excel.XLSheetCollection
    Private m_current As Integer
    Private m_disposedValue As Boolean = False ' To detect redundant calls
    ''' <summary>
    ''' -1 is the same before-first position as in RowEnumerater.Reset.
    ''' </summary>
    Public Sub Reset() Implements System.Collections.IEnumerator.Reset
        m_current = -1
    End Sub
End Class
End Namespace
