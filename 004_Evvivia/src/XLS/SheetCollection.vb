' Expose a workbook's C1Excel sheets as Sheet wrappers, found by position or by name, with each
' lookup making a new Sheet. Enumeration first builds a list of wrappers for all sheets, so sheets
' added or removed during a loop do not change which ones it visits.
Option Compare Text
Imports C1.C1Excel
Namespace XLS
Public Class SheetCollection
    Implements IEnumerable(Of Sheet)
    Private Sheets As XLSheetCollection

    Friend Sub New(ByVal sheets As XLSheetCollection)
        Me.Sheets = sheets
    End Sub

    Default Public ReadOnly Property Item(ByVal I As Integer) As Sheet
        Get
            Return New Sheet(Sheets(I))
        End Get
    End Property

    ''' <summary>
    ''' Lookup by name uses C1Excel's own indexer, so its rules on letter case and on names that do
    ''' not exist apply.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal N As String) As Sheet
        Get
            Return New Sheet(Sheets(N))
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return Sheets.Count
        End Get
    End Property


    ''' <summary>
    ''' Passes straight through to C1Excel's selected-sheet index.
    ''' </summary>
    Public Property SelectedIndex() As Integer
        Get
            Return Sheets.SelectedIndex
        End Get
        Set(ByVal Value As Integer)
            Me.Sheets.SelectedIndex = Value
        End Set
    End Property

    Public Overloads Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of Sheet) Implements System.Collections.Generic.IEnumerable(Of Sheet).GetEnumerator
        Dim list As New List(Of Sheet)
        Dim o As Integer
        For o = 0 To Sheets.Count - 1
            list.Add(New Sheet(Sheets(o)))
        Next o
        Return list.GetEnumerator

    End Function

    Private Function System_Collections_IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.GetEnumerator()
    End Function
End Class
End Namespace
