' Wraps C1.Win.C1Ribbon controls in plain classes of the RibbonMenu namespace. Each class holds
' its native control in a Friend field, so only code in this assembly can reach the native
' control. SplitButton, ComboBox, MenuButton, ToolBar, ToggleGroup and Group expose a
' RibbonItemCollection through a read-only Items property. They also have a default indexer that
' finds a child by name, so callers can write container("name"). Option Compare Text makes those
' string comparisons case-insensitive. Group does not inherit RibbonItem, and it reads its Name
' from the native group it was built with.
Option Compare Text

Namespace RibbonMenu
Public Class ToggleButton
    Inherits RibbonItem
    ''' <summary>
    ''' The native toggle button behind this wrapper. It is Friend, so handlers outside the assembly
    ''' work only with the wrapper's own properties.
    ''' </summary>
    Friend RibbonToggleButton As C1.Win.C1Ribbon.RibbonToggleButton
    Public Property Text() As String
    Public Property Pressed() As Boolean
    Public Property ShortcutKeys() As System.Windows.Forms.Keys
    Public Property GroupName() As String
End Class

Public Class CheckBox
    Inherits RibbonItem
    Friend RibbonCheckBox As C1.Win.C1Ribbon.RibbonCheckBox
    Public Property Checked() As Boolean
    Public Property ShortcutKeys() As System.Windows.Forms.Keys
    Public Property Text() As String
End Class

Public Class Button
    Inherits RibbonItem
    Friend RibbonButton As C1.Win.C1Ribbon.RibbonButton
    Public Property Text() As String
    Public Property ShortcutKeys() As System.Windows.Forms.Keys
End Class

Public Class ColorPicker
    Inherits RibbonItem
    Friend RibbonColorPicker As C1.Win.C1Ribbon.RibbonColorPicker
    Public Property Text() As String
    Public Property Color() As System.Drawing.Color
End Class

Public Class SplitButton
    Inherits RibbonItem
    Friend RibbonSplitButton As C1.Win.C1Ribbon.RibbonSplitButton
    Public Property Text() As String
    ''' <summary>
    ''' Scans Items in order and returns the first child that is a RibbonItem with a matching Name.
    ''' Under Option Compare Text, "Save" finds a child named "save". Entries that are not
    ''' RibbonItem are skipped. When two children share a name, the earlier one wins. No match
    ''' returns Nothing, so callers must check the result before casting it.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As Object
        Get
            For Each menu As Object In Items
                If TypeOf (menu) Is RibbonItem AndAlso CType(menu, RibbonItem).Name = name Then
                    Return menu
                End If
            Next
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Backing field for Items. The property hands out this collection object itself, so callers
    ''' can add or remove children through it but cannot replace it.
    ''' </summary>
    Private Items_ As RibbonItemCollection
    Public ReadOnly Property Items() As RibbonItemCollection
        Get
            Return Items_
        End Get
    End Property
End Class

Public Class Label
    Inherits RibbonItem
    Friend RibbonLabel As C1.Win.C1Ribbon.RibbonLabel
    Public Property Text() As String
End Class

Public Class TextBox
    Inherits RibbonItem
    Friend RibbonTextBox As C1.Win.C1Ribbon.RibbonTextBox

    ''' <summary>
    ''' Friend, so only this assembly creates TextBox wrappers. The same native text box is stored
    ''' twice: in the typed RibbonTextBox field and in _nativeItem.
    ''' </summary>
    Friend Sub New(ByVal edit As C1.Win.C1Ribbon.RibbonTextBox)
        RibbonTextBox = edit
        _nativeItem = edit
    End Sub
    Public Property Text() As String
    Public Property Label() As String
    Public Property TextAreaWidth() As Integer

End Class

Public Class DatePicker
    Inherits RibbonItem
    Friend RibbonDatePicker As C1.Win.C1Ribbon.RibbonDatePicker
    Public Property value() As Object
    Public Property Label() As String
    Public Property TextAreaWidth() As Integer
    ''' <summary>
    ''' Read live from the native date picker rather than from the value property, so
    ''' RibbonDatePicker must be set before this is read.
    ''' </summary>
    Public ReadOnly Property ValueIsNull() As Boolean
        Get
            Return RibbonDatePicker.ValueIsNull
        End Get
    End Property
End Class

Public Class NumericBox
    Inherits RibbonItem
    Friend RibbonNumericBox As C1.Win.C1Ribbon.RibbonNumericBox
    Public Property Minimum() As Decimal
    Public Property Maximum() As Decimal
    Public Property value() As Object
    Public Property Increment() As Decimal
    Public Property Label() As String
    Public Property TextAreaWidth() As Integer
    ''' <summary>
    ''' Like DatePicker.ValueIsNull, this reads the native numeric box directly, so RibbonNumericBox
    ''' must be set first.
    ''' </summary>
    Public ReadOnly Property ValueIsNull() As Boolean
        Get
            Return RibbonNumericBox.ValueIsNull
        End Get
    End Property
End Class

Public Class ProgressBar
    Inherits RibbonItem
    Friend RibbonProgressBar As C1.Win.C1Ribbon.RibbonProgressBar
    Public Property Minimum() As Integer
    Public Property Maximum() As Integer
    Public Property value() As Integer
    Public Property Width() As Integer
    Public Property Height() As Integer
End Class
Public Class FontComboBox
    Inherits RibbonItem
    Friend RibbonFontComboBox As C1.Win.C1Ribbon.RibbonFontComboBox
    Public Property Text() As String
    Public Property Label() As String
    Public Property TextAreaWidth() As Integer
    Public ReadOnly Property MenuItems() As RibbonItemCollection
        Get
            Return MenuItems_
        End Get
    End Property
    ''' <summary>
    ''' Backing field for MenuItems. FontComboBox has no name indexer, so children here are reached
    ''' only by walking this collection.
    ''' </summary>
    Private MenuItems_ As RibbonItemCollection


End Class
Public Class ComboBox
    Inherits RibbonItem
    Friend RibbonComboBox As C1.Win.C1Ribbon.RibbonComboBox
    Public Property Text() As String
    Public Property Label() As String
    Public Property TextAreaWidth() As Integer

    ''' <summary>
    ''' The same first-match, case-insensitive name lookup as SplitButton's indexer. It searches
    ''' Items only, never MenuItems.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As Object
        Get
            For Each menu As Object In Items
                If TypeOf (menu) Is RibbonItem AndAlso CType(menu, RibbonItem).Name = name Then
                    Return menu
                End If
            Next
            Return Nothing
        End Get
    End Property
    Private Items_ As RibbonItemCollection
    Public ReadOnly Property Items() As RibbonItemCollection
        Get
            Return Items_
        End Get
    End Property
    ''' <summary>
    ''' ComboBox keeps two separate collections. A child that is only in MenuItems is not found by
    ''' the default indexer.
    ''' </summary>
    Public ReadOnly Property MenuItems() As RibbonItemCollection
        Get
            Return MenuItems_
        End Get
    End Property
    Private MenuItems_ As RibbonItemCollection
End Class
Public Class MenuButton
    Inherits RibbonItem
    Friend RibbonMenu As C1.Win.C1Ribbon.RibbonMenu
    Public Property Text() As String
    ''' <summary>
    ''' The same first-match lookup by name over Items, returning Nothing when no RibbonItem child
    ''' matches.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As Object
        Get
            For Each menu As Object In Items
                If TypeOf (menu) Is RibbonItem AndAlso CType(menu, RibbonItem).Name = name Then
                    Return menu
                End If
            Next
            Return Nothing
        End Get
    End Property
    Private Items_ As RibbonItemCollection
    Public ReadOnly Property Items() As RibbonItemCollection
        Get
            Return Items_
        End Get
    End Property
    Public Property ArrowVisible() As Boolean
End Class

Public Class ToolBar
    Inherits RibbonItem
    Friend RibbonToolBar As C1.Win.C1Ribbon.RibbonToolBar

    ''' <summary>
    ''' The same lookup by name as the other containers. A name shared by two children returns the
    ''' one listed first.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As Object
        Get
            For Each menu As Object In Items
                If TypeOf (menu) Is RibbonItem AndAlso CType(menu, RibbonItem).Name = name Then
                    Return menu
                End If
            Next
            Return Nothing
        End Get
    End Property
    Private Items_ As RibbonItemCollection
    Public ReadOnly Property Items() As RibbonItemCollection
        Get
            Return Items_
        End Get
    End Property

End Class

Public Class ToggleGroup
    Inherits RibbonItem

    Friend RibbonToggleGroup As C1.Win.C1Ribbon.RibbonToggleGroup

    ''' <summary>
    ''' The same case-insensitive first-match lookup by name over Items.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As Object
        Get
            For Each menu As Object In Items
                If TypeOf (menu) Is RibbonItem AndAlso CType(menu, RibbonItem).Name = name Then
                    Return menu
                End If
            Next
            Return Nothing
        End Get
    End Property

    Private Items_ As RibbonItemCollection
    Public ReadOnly Property Items() As RibbonItemCollection
        Get
            Return Items_
        End Get

    End Property
    Public Property AllowAllButtonsUp() As Boolean

End Class
''' <summary>
''' Does not inherit RibbonItem. It is built only through its Friend constructor and keeps the
''' native group it was given.
''' </summary>
Public Class Group

    Friend RibbonGroup As C1.Win.C1Ribbon.RibbonGroup

    Friend Sub New(ByVal group As C1.Win.C1Ribbon.RibbonGroup)
        RibbonGroup = group
    End Sub
    ''' <summary>
    ''' Read-only and read from the native group on every call, so the wrapper needs a non-Nothing
    ''' group. It follows any rename of that group.
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return RibbonGroup.Name


        End Get
    End Property
    Public Property Text() As String

    Public Property Enabled() As Boolean

    Public Property Image() As Image

    Public Property ToolTip() As String

    ''' <summary>
    ''' 获取或设置Group是否可见
    ''' </summary>
    Public Property Visible() As Boolean

    ''' <summary>
    ''' The same first-match name lookup. Under Option Compare Text, "Print" and "PRINT" find the
    ''' same child.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As Object
        Get
            For Each menu As Object In Items
                If TypeOf (menu) Is RibbonItem AndAlso CType(menu, RibbonItem).Name = name Then
                    Return menu
                End If
            Next
            Return Nothing
        End Get
    End Property
    Private Items_ As RibbonItemCollection
    Public ReadOnly Property Items() As RibbonItemCollection
        Get
            Return Items_
        End Get
    End Property

End Class
End Namespace
