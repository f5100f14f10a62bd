''' <summary>
''' Position of a property in the property grid; PropertySorter sorts by it, then by name.
''' </summary>
<AttributeUsage(AttributeTargets.Property)> _
Public Class PropertyOrderAttribute
    Inherits Attribute

    Public ReadOnly Property Order As Double

    Public Sub New(ByVal order As Double)
        Me.Order = order
    End Sub
End Class

''' <summary>
''' Number of the help topic for a class or property.
''' </summary>
<AttributeUsage(AttributeTargets.Class Or AttributeTargets.Property)> _
Public Class HelpIDAttribute
    Inherits Attribute

    Public ReadOnly Property HelpID As String

    Public Sub New(ByVal helpID As String)
        Me.HelpID = helpID
    End Sub
End Class

''' <summary>
''' Marks a property that holds event script text (an EventString edited with CodeEditor).
''' </summary>
<AttributeUsage(AttributeTargets.Property)> _
Public Class IsEventPropertyAttribute
    Inherits Attribute

    Public ReadOnly Property IsEventProperty As Boolean

    Public Sub New(ByVal isEventProperty As Boolean)
        Me.IsEventProperty = isEventProperty
    End Sub
End Class

''' <summary>
''' Marks a property that only the designer sets.
''' </summary>
<AttributeUsage(AttributeTargets.Property)> _
Public Class OnlyForDesignerAttribute
    Inherits Attribute

    Public ReadOnly Property OnlyForDesigner As Boolean

    Public Sub New(ByVal onlyForDesigner As Boolean)
        Me.OnlyForDesigner = onlyForDesigner
    End Sub
End Class

''' <summary>
''' Names the group ("Control", "Project", "RibbonButton" ...) a class's event code belongs to.
''' </summary>
<AttributeUsage(AttributeTargets.Class)> _
Public Class CodeCategoryAttribute
    Inherits Attribute

    Public ReadOnly Property Category As String

    Public Sub New(ByVal category As String)
        Me.Category = category
    End Sub
End Class

''' <summary>
''' File dialog filter ("Excel文件(*.xls)|*.xls") for a file-name property.
''' </summary>
<AttributeUsage(AttributeTargets.Property)> _
Public Class FileFilterAttribute
    Inherits Attribute

    Public ReadOnly Property Filter As String

    Public Sub New(ByVal filter As String)
        Me.Filter = filter
    End Sub
End Class
