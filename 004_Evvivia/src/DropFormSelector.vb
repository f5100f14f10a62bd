Imports System.ComponentModel

''' <summary>
''' As a StringConverter, it lets the property grid convert and list string values for the property.
''' </summary>
Friend Class DropFormSelector
    Inherits StringConverter

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The grid lists the project's forms to choose the drop-down form from.
    ''' </summary>
    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Return New StandardValuesCollection(If(GlobalProperties.Forms, Enumerable.Empty(Of WinForm.Form)()).Select(Function(f) f.Name).OrderBy(Function(n) n).ToArray())
    End Function

End Class
