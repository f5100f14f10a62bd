' A checked list box that ties its checks to one joined text. Setting Value splits the text by
' Separator and checks each item whose ValueMember value is among the parts. Reading Value joins
' the stored list back with the same separator, and SelectedValue2 swaps that list directly.
Option Compare Text
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Friend Class CheckedListBoxEx
    Inherits System.Windows.Forms.CheckedListBox

    Dim _readonly As BooleanEnum
    Dim _Separator As String
    Dim _selectedvalueList As List(Of String)

    Public Property [ReadOnly]() As BooleanEnum
        Get
            Return Me._readonly
        End Get
        Set(ByVal value As BooleanEnum)
            Me._readonly = value
        End Set
    End Property

    Public Property Separator() As String
        Get
            Return Me._Separator
        End Get
        Set(ByVal value As String)
            Me._Separator = value
        End Set
    End Property

    Public Property Value() As String
        Get
            If Me._selectedvalueList Is Nothing Then
                Return ""
            End If
            ' Gives an empty string until Value or SelectedValue2 is set; otherwise the list in
            ' stored order, so {"a","b"} with ";" gives "a;b".
            Return String.Join(Me._Separator, Me._selectedvalueList.ToArray())
        End Get
        Set(ByVal value As String)
            Me._selectedvalueList = New List(Of String)
            If value IsNot Nothing AndAlso value <> "" Then
                ' Empty parts are dropped, so with separator ";" the text "a;;b" stores just a and
                ' b.
                Dim arr As String() = value.Split(New String() {Me._Separator}, StringSplitOptions.RemoveEmptyEntries)
                Me._selectedvalueList.AddRange(arr)
            End If
            Dim s1 As String
            For i As Integer = 0 To Me.Items.Count - 1
                s1 = CStr(Me.FilterItemOnProperty(Me.Items(i), Me.ValueMember))
                ' Items not in the list get unchecked; List.Contains compares exactly, not by
                ' Option Compare Text.
                Me.SetItemChecked(i, Me._selectedvalueList.Contains(s1))
            Next
        End Set
    End Property

    Public Property SelectedValue2() As Object
        Get
            Return Me._selectedvalueList
        End Get
        Set(ByVal value As Object)
            Me._selectedvalueList = value
        End Set
    End Property
End Class
