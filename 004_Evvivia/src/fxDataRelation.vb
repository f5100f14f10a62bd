' A DataRelation between one parent column and one child column that also stores a
' RelationPathEnum. The property that sets the path is write-only, and the value is kept in
' relationPathValue.
Option Compare Text

Partial Friend Class fxDataRelation
    Inherits System.Data.DataRelation

    Private relationPathValue As RelationPathEnum

    Public Sub New(ByVal relationName As String, ByVal parentColumn As System.Data.DataColumn, ByVal childColumn As System.Data.DataColumn)
        MyBase.New(relationName, parentColumn, childColumn)
    End Sub

    Public WriteOnly Property RelationPath() As RelationPathEnum
        Set(ByVal value As RelationPathEnum)
            relationPathValue = value
        End Set
    End Property

End Class
