' Separator item built on RibbonButton3. It declares LargeImage, SmallImage and TextImageRelation
' as write-only, Browsable(False) and OnlyForDesigner, with setters that keep nothing.
Option Compare Text
Imports System.ComponentModel
<CodeCategoryAttribute("RibbonSeparator"), HelpID("1120")> _
Friend Class RibbonSeparatorItem
    Inherits RibbonButton3

    <OnlyForDesigner(True), Browsable(False)> _
    Public WriteOnly Property LargeImage() As String
        Set(ByVal Value As String)

        End Set
    End Property

    <OnlyForDesigner(True), Browsable(False)> _
    Public WriteOnly Property SmallImage() As String
        Set(ByVal Value As String)

        End Set
    End Property

    ''' <summary>
    ''' Takes a TextImageRelationEnum but, like the two image properties, stores nothing.
    ''' </summary>
    <OnlyForDesigner(True), Browsable(False)> _
    Public WriteOnly Property TextImageRelation() As TextImageRelationEnum
        Set(ByVal Value As TextImageRelationEnum)

        End Set
    End Property
End Class
