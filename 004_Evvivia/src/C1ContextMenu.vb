Option Compare Text
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Docking
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Command
Imports Evvivia.Command
Public Class C1ContextMenu
    Inherits C1.Win.C1Command.C1ContextMenu
    ''' <summary>
    ''' Held WithEvents so that this menu can handle StyleChanged from the shared style object.
    ''' </summary>
    Private WithEvents US As VisualStyleClass
End Class
