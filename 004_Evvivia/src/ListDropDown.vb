' State of a C1DropDownControl subclass: a WithEvents list box, its drop-down form, the text
' value, drop-down sizes and flags.
Option Compare Text
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Friend Class ListDropDown
    Inherits C1DropDownControl
    Private _allowEditValue As Boolean
    Private _dropDownWidth As Integer
    Private _dropDownHeight As Integer
    Private _maxDropDownItems As Integer
    Private _columnWidth As Integer
    Private WithEvents ListBox As System.Windows.Forms.ListBox
    Dim _dropForm As ListDropDownForm
    Dim _value As String
    Dim _isDroppedDown As Boolean
End Class
