''' <summary>
''' Name checking and the project's register of data relations (DataRelationCollection reads it).
''' </summary>
Friend Module General
    ''' <summary>
    ''' The relations of the project, by key ("D" + relation name) and in order.
    ''' </summary>
    Friend ReadOnly DataTable As New RelationRegister

    ''' <summary>
    ''' Trims the name and turns every character that is not a letter, digit or underscore into "_".
    ''' </summary>
    Friend Function ValidateName(ByVal name As String) As String
        Dim chars() As Char = If(name, "").Trim().ToCharArray()
        For i As Integer = 0 To chars.Length - 1
            If Not (Char.IsLetterOrDigit(chars(i)) OrElse chars(i) = "_"c) Then chars(i) = "_"c
        Next
        Return New String(chars)
    End Function
End Module

Friend Class RelationRegister
    Friend ReadOnly DataNameTable As New Dictionary(Of String, Relation)(StringComparer.OrdinalIgnoreCase)
    Friend ReadOnly DataRelations As New RelationList
End Class

Friend Class RelationList
    Inherits List(Of Relation)

    ''' <summary>
    ''' A copy of the list as it is now.
    ''' </summary>
    Friend Function GetRelationList() As List(Of Relation)
        Return New List(Of Relation)(Me)
    End Function
End Class
