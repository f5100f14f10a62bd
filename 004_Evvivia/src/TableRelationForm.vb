''' <summary>
''' Dialog linking parent and child table columns, with cascading update and delete options.
''' </summary>
Friend Class TableRelationForm
    Dim drData As System.Data.DataRow
End Class
