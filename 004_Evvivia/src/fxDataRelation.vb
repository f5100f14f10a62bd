Option Compare Text

Partial Friend Class fxDataRelation
    Inherits System.Data.DataRelation

    ''' <summary>
    ''' Write-only: the value can be set but not read back through this property.
    ''' </summary>
    Public WriteOnly Property RelationPath() As RelationPathEnum
        Set(ByVal value As RelationPathEnum)
            relationPathValue = value
        End Set
    End Property

End Class
