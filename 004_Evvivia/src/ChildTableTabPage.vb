Option Compare Text

Partial Friend Class ChildTableTabPage
    Inherits C1.Win.C1Command.C1DockingTabPage

    ''' <summary>
    ''' Declared WithEvents so this page can handle events that Table raises.
    ''' </summary>
    Friend WithEvents Table As Table

    ''' <summary>
    ''' Reloads the page only by calling FillData.
    ''' </summary>
    Private Sub RefreshData()
        Me.FillData()
    End Sub
End Class
