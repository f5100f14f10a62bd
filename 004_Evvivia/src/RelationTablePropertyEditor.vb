Imports System.ComponentModel

''' <summary>
''' As a StringConverter, it lets the property grid convert and list string values for the property:
''' the project's data tables, the table a form's grid shows.
''' </summary>
Friend Class RelationTablePropertyEditor
    Inherits NameListConverter

    Public Sub New()
    End Sub

    Protected Overrides Function Names(ByVal context As ITypeDescriptorContext) As String()
        Return DataTableNames()
    End Function

End Class
