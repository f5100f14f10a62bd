Option Compare Text
''' <summary>
''' Cross-table group definition: name, new name, date grouping and pattern.
''' </summary>
Public Class CrossGroupOn
    Private _Name As String
    Private _NewName As String
    Private _DateGroup As DateGroupEnum
    Private _pattern As String

    ''' <summary>
    ''' A group of the cross table's columns on the column's values (or the part of its dates).
    ''' </summary>
    Public Sub New(ByVal name As String, Optional ByVal dateGroup As DateGroupEnum = DateGroupEnum.None)
        _Name = name
        _DateGroup = dateGroup
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return _Name
        End Get
    End Property

    Public ReadOnly Property DateGroup() As DateGroupEnum
        Get
            Return _DateGroup
        End Get
    End Property

    Friend Function Value(ByVal row As System.Data.DataRow) As Object
        Return GroupOn.DateValue(row(_Name), _DateGroup)
    End Function

End Class
