Option Compare Text
Imports C1.Win.C1Ribbon
Imports Evvivia.RibbonMenu

Partial Friend Class RibbonItemsForm

    Private ds As DataSet
    Private dr As DataRow
    Friend DataTable As System.Data.DataTable
    Private dv As DataView

    Private ribbonItemType As RibbonItemTypeEnum
    Private ribbonPane As RibbonPaneEnum

    ''' <summary>
    ''' WithEvents moves Handles-based handlers onto each new manager assigned here.
    ''' </summary>
    Dim WithEvents cm As CurrencyManager

    ' True when the form is opened as the dialog of a property-grid editor.
    Private fromEditor As Boolean

    Friend Sub New(ByVal fromEditor As Boolean)
        Me.fromEditor = fromEditor
    End Sub

End Class
