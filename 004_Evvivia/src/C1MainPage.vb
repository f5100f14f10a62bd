Option Compare Text
Partial Friend Class C1MainPage
    Inherits C1.Win.C1Command.C1DockingTabPage

    Friend WithEvents Table As Table
    Friend WithEvents Tabs As C1DockingTab
    ''' <summary>
    ''' One dock area per page edge: left, right, bottom and top.
    ''' </summary>
    Private _leftDockArea As C1DockArea
    Private _rightDockArea As C1DockArea
    Private _bottomDockArea As C1DockArea
    Private _topDockArea As C1DockArea
    Private WithEvents US As VisualStyleClass

    ''' <summary>
    ''' Does nothing beyond calling UpdateLayout.
    ''' </summary>
    Private Sub RefreshLayout()
        UpdateLayout()
    End Sub

End Class
