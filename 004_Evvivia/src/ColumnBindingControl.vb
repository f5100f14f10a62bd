Option Compare Text

Friend Class ColumnBindingControl
    Inherits ReadOnlyTextBox

    Friend _autoRefresh As Boolean
    ''' <summary>
    ''' Declared WithEvents so this read-only box can handle its Binding's events.
    ''' </summary>
    Private WithEvents bd As Binding
    Private _table As Table
End Class
