''' <summary>
''' Implemented by controls that can be printed with their form (ControlPropertyBase reads these).
''' </summary>
Public Interface IPrintable
    Property Printable As Boolean
    Property NewPage As Boolean
End Interface

''' <summary>
''' A tree node as the node property sheets see it.
''' </summary>
Friend Class SimpleNode
    Public Property Name As String
    Public Property Text As String
End Class

''' <summary>
''' What FoxSMSControl reaches the running application through: whether it has stopped, and its
''' open forms by name.
''' </summary>
Public Class FoxApplicationHolder
    Public Property IsStoped As Boolean

    Public ReadOnly Property Forms(ByVal name As String) As Form
        Get
            Return Application.OpenForms(name)
        End Get
    End Property
End Class

''' <summary>
''' A column shown as a button; Row treats its cells apart from data cells.
''' </summary>
Public Class ButtonCol
    Inherits Col
End Class

Public Class UserFunctions
End Class

Public Class DataViewBindingSource
    Inherits BindingSource
End Class

Public Class NameChangedEventArgs
    Inherits EventArgs
End Class

Public Class ObjectCellFormatEventArgs
    Inherits EventArgs
End Class

Public Delegate Function CallBack(ByVal hWnd As IntPtr, ByVal lParam As Integer) As Boolean

Public Delegate Sub ResizeEventHandler(ByVal sender As Object, ByVal e As EventArgs)

' Types of private or friend fields, with no member used yet.
Friend Class GridAppearance
End Class

Friend Class RelationTableInfo
End Class

Friend Class ChartSettings
End Class

Friend Class RecordGridSettings
End Class

Friend Class GridContext
End Class

Friend Class PageState
End Class

Friend Class TreeState
End Class

Friend Class TableLayout
End Class

Friend Class UndoInfoListClass
End Class

Friend Class CellUndo
End Class

Friend Class PropertyHolder
End Class

Friend Class ContainerHolder
End Class

''' <summary>
''' The tab order number shown on a control of the form designer while Tab顺序 is on.
''' </summary>
Friend Class TabIndexBox
    Inherits System.Windows.Forms.Label

    Friend Sub New()
        Me.Size = New Size(20, 14)
        Me.TextAlign = ContentAlignment.MiddleCenter
        Me.BackColor = Color.Navy
        Me.ForeColor = Color.White
    End Sub
End Class

Friend Class PainterHost
End Class

Friend Class WebBrowserHost
End Class

Friend Class DragState
End Class

Friend Class MobileCard
End Class

Friend Class MobileEmail
End Class

Friend Class MobilePhone
End Class

Friend Class MobileSMS
End Class

Friend Class MobileText
End Class

Friend Class MobileURL
End Class
