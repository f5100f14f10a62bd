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

    ''' <summary>
    ''' Puts the dock areas on the page and lets the table's grid fill the space they leave.
    ''' </summary>
    Private Sub UpdateLayout()
        Me.SuspendLayout()
        For Each area As C1DockArea In {_topDockArea, _bottomDockArea, _leftDockArea, _rightDockArea}
            If area IsNot Nothing AndAlso area.Parent IsNot Me Then Me.Controls.Add(area)
        Next
        If Table IsNot Nothing AndAlso Table.Grid IsNot Nothing Then
            Table.Grid.Dock = DockStyle.Fill
            If Table.Grid.Parent IsNot Me Then Me.Controls.Add(Table.Grid)
            Table.Grid.BringToFront()
        End If
        Me.ResumeLayout()
    End Sub

End Class
