' Provides an extender component that adds five properties to WinForms controls: MinRows, MaxRows,
' Printable, NewPage and PrintRowNumber. Each property has its own Hashtable field to hold its
' values. CanExtend accepts any object that is a Control, so the properties are offered on every
' control.
Option Compare Text

<System.ComponentModel.ProvideProperty("MinRows", GetType(System.Windows.Forms.Control)),
 System.ComponentModel.ProvideProperty("Printable", GetType(System.Windows.Forms.Control)),
 System.ComponentModel.ProvideProperty("NewPage", GetType(System.Windows.Forms.Control)),
 System.ComponentModel.ProvideProperty("MaxRows", GetType(System.Windows.Forms.Control)),
 System.ComponentModel.ProvideProperty("PrintRowNumber", GetType(System.Windows.Forms.Control))>
Partial Friend Class PrintRowsExtender
    Inherits System.ComponentModel.Component
    Implements System.ComponentModel.IExtenderProvider

    Private printableValues As Hashtable
    Private newPageValues As Hashtable
    Private printRowNumberValues As Hashtable
    Private minRowsValues As Hashtable
    Private maxRowsValues As Hashtable

    Public Function CanExtend(ByVal extendee As Object) As Boolean Implements System.ComponentModel.IExtenderProvider.CanExtend
        Return TypeOf extendee Is System.Windows.Forms.Control
    End Function

End Class
