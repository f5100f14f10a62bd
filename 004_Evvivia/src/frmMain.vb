Option Compare Text
Imports C1.Win.C1Ribbon
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Partial Friend Class frmMain
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    Friend _activeControl As Control
    Friend _isReady As Boolean
    Friend _dataTable As DataTable
    ''' <summary>
    ''' Defaults to 0, a valid index, not -1, before assignment.
    ''' </summary>
    Friend _selectedIndex As Integer
    ''' <summary>
    ''' Declared without WithEvents, so Handles clauses cannot bind these dock areas.
    ''' </summary>
    Friend _leftDockArea As C1CommandDock
    Friend TopDockArea As C1CommandDock
    Friend _bottomDockArea As C1CommandDock
    Friend WithEvents BottomDockTab As C1.Win.C1Command.C1DockingTab
    Friend WithEvents LeftDockTab As C1.Win.C1Command.C1DockingTab
    Friend WithEvents TopDockTab As C1.Win.C1Command.C1DockingTab
    ''' <summary>
    ''' Defaults to DateTime.MinValue rather than Nothing when unset.
    ''' </summary>
    Friend FirstTime As DateTime

    Private _state As Integer
    Private _rowCount As Long
    Private _busy As Boolean
    Friend ToolTip2 As System.Windows.Forms.ToolTip
    Private WithEvents US As VisualStyleClass
    ''' <summary>
    ''' The ribbon and the status bar as GlobalProperties hands them to user code.
    ''' </summary>
    Friend RibbonMenuStrip1 As RibbonMenuStrip
    Friend StatusMenuStrip1 As New RibbonMenu.StatusBar

    ''' <summary>
    ''' Puts a child table ("Parent.Child") in a page of the bottom dock area, under the main pages.
    ''' </summary>
    Friend Sub AddChildTable(ByVal t As Table)
        If BottomDockTab Is Nothing Then
            BottomDockTab = New C1.Win.C1Command.C1DockingTab With {.Name = "BottomDockTab", .Dock = DockStyle.Fill}
            _bottomDockArea = New C1CommandDock With {.Name = "BottomDockArea", .Dock = DockStyle.Bottom, .Height = 200}
            _bottomDockArea.Controls.Add(BottomDockTab)
            Controls.Add(_bottomDockArea)
            Controls.SetChildIndex(_bottomDockArea, 0)
            MainPages.BringToFront()
        End If
        BottomDockTab.TabPages.Add(New ChildTableTabPage(t))
        MainPages_SelectedIndexChanged(MainPages, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The bottom dock area shows the child tables of the selected main page's table, and only
    ''' while it has some.
    ''' </summary>
    Private Sub MainPages_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MainPages.SelectedIndexChanged
        If BottomDockTab Is Nothing Then Return
        Dim main As String = If(MainPages.SelectedTab Is Nothing, "", MainPages.SelectedTab.Name)
        Dim shown As List(Of ChildTableTabPage) = BottomDockTab.TabPages.Cast(Of ChildTableTabPage)().Where(Function(p) p.Table._parent._name = main).ToList()
        For Each p As ChildTableTabPage In BottomDockTab.TabPages
            p.TabVisible = shown.Contains(p)
        Next
        If shown.Count > 0 AndAlso Not shown.Contains(BottomDockTab.SelectedTab) Then BottomDockTab.SelectedTab = shown(0)
        _bottomDockArea.Visible = shown.Count > 0
    End Sub

End Class
