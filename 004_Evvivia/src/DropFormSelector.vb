Imports System.ComponentModel

''' <summary>
''' As a StringConverter, it lets the property grid convert and list string values for the property.
''' </summary>
Friend Class DropFormSelector
    Inherits StringConverter

    Public Sub New()
    End Sub

End Class
