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


End Class
